namespace MIROZO.OpenNURBS {
using System;
using System.Runtime.InteropServices;

#pragma warning disable 1591

public partial class OnGeometry : OnObject, IOnGeometry
{
    /// <summary>
    /// Shadows the base OnObject pointers; SetPointers and SetNativePointers keep both levels in
    /// step.
    /// </summary>
    internal unsafe ON_Geometry* m_ptr; // C++ instance pointer
    internal unsafe ON_Geometry* m_cptr;   // const C++ instance pointer

    protected OnGeometry(ValueType s) : base(s) { }

    internal unsafe OnGeometry(ON_Geometry* ptr, object owner) : base((ON_Object*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    internal unsafe OnGeometry(ON_Geometry* ptr, bool handleDelete, object owner) : base((ON_Object*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }

    internal unsafe void SetPointers(ON_Geometry* cptr, ON_Geometry* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
      base.m_cptr = (ON_Object*)cptr;
      base.m_ptr = (ON_Object*)ptr;
    }

    /// <summary>
    /// For internal use only!
    /// Can be used by derived wrapper classes to set the
    /// m_ptr and m_cptr values.  Can only be called once.  Generally,
    /// this is to support constructors of derived classes that create
    /// new C++ instances.
    /// </summary>
    /// <param name="ptr">
    /// The pointer to a C++ instance that has been newly allocated.
    /// </param>
    /// <param name="bConstOnly">
    /// If true, m_cptr is set, but m_ptr is left null.
    /// </param>
    /// <returns>
    /// True if the pointers were set, false if they were not.
    /// </returns>
    [return:MarshalAs(UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
    {
      if( null!=m_cptr || null!=m_ptr)
        return false;
      if( IntPtr.Zero==ptr )
        return false;
      m_cptr = (ON_Geometry*)ptr.ToPointer();
      if( !bConstOnly )
        m_ptr = (ON_Geometry*)ptr.ToPointer();
      // The base class repeats the once-only check on its own fields, and its result is ignored
      // here.
      base.SetNativePointers(ptr, bConstOnly);
      return true;
    }

    /// <summary>
    /// Returns null for a zero pointer. A const wrapper never deletes, so
    /// doDelete is ignored when isConst is true.
    /// </summary>
    public static OnGeometry WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, Object owner)
    {
      if( IntPtr.Zero==ptr )
        return null;
      unsafe{
        if( isConst )
          return new OnGeometry((ON_Geometry*)ptr.ToPointer(), owner);
      }
      unsafe{        
        return new OnGeometry((ON_Geometry*)ptr.ToPointer(), doDelete, owner);
      }
    }
    public static OnGeometry WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
    {
      if( IntPtr.Zero==ptr )
        return null;
      unsafe{
        if( isConst )
          return new OnGeometry((ON_Geometry*)ptr.ToPointer(),null);
      }
      unsafe{        
        return new OnGeometry((ON_Geometry*)ptr.ToPointer(), doDelete, null);
      }
    }

  /// <summary>
  /// Clears only this level's pointers; the base class handles its own fields in Dispose.
  /// </summary>
  unsafe void ClearPointers()
  {    m_ptr = null;
    m_cptr = null;
  }

    /// <summary>
    /// Virtual function returns the bounding box of object.
    /// </summary>
    /// <param name="bbox_min">
    /// output: updated to minimum corner of 3d bounding box
    /// </param>
    /// <param name="bbox_max">
    /// output: updated to maximum corner of 3d bounding box
    /// </param>
    /// <returns>true if successful.</returns>
    [return:MarshalAs(UnmanagedType.U1)]
    public virtual unsafe bool GetBoundingBox(ref On3dPoint bbox_min, ref On3dPoint bbox_max)
    {
      // Passes the native storage of the caller's points, so the results are written into those
      // objects in place.
      ON_3dPoint* pmin = bbox_min.m_ptr;
      ON_3dPoint* pmax = bbox_max.m_ptr;
      // Non-growing overload: the incoming values of bbox_min and bbox_max are overwritten, not
      // united.
      return ( 1==OnGeometryBase_GetBoundingBox_0(m_cptr, pmin, pmax, 0 ) );
    }

    /// <summary>
    /// Virtual function returns the bounding box of object.
    /// </summary>
    /// <param name="bbox_min">
    /// output: updated to minimum corner of 3d bounding box
    /// </param>
    /// <param name="bbox_max">
    /// output: updated to maximum corner of 3d bounding box
    /// </param>
    /// <param name="bGrowBox">
    /// If bGrowBox is false, then the returned bounding box
    /// is the bounding box of the object.  If bGrowBox is
    /// true, the returned bounding box is the union of the input
    /// bounding box and the object's bounding box.
    /// </param>
    /// <returns>true if successful.</returns>
    [return:MarshalAs(UnmanagedType.U1)]
    public virtual unsafe bool GetBoundingBox(ref On3dPoint bbox_min, ref On3dPoint bbox_max, int bGrowBox)
    {
      ON_3dPoint* pmin = bbox_min.m_ptr;
      ON_3dPoint* pmax = bbox_max.m_ptr;
      // A nonzero bGrowBox unites the result with the incoming box, so the box must already be set
      // or empty before the call.
      return ( 1==OnGeometryBase_GetBoundingBox_0(m_cptr, pmin, pmax, bGrowBox ) );
    }

    /// <summary>
    /// Virtual function returns the bounding box of object.
    /// </summary>
    /// <param name="bbox">
    /// output: updated to the 3d bounding box
    /// </param>
    /// <returns>true if successful.</returns>
    [return:MarshalAs(UnmanagedType.U1)]
    public virtual unsafe bool GetBoundingBox(ref OnBoundingBox bbox)
    {
      ON_BoundingBox* pbox = bbox.m_ptr;
      return ( 1==OnGeometryBase_GetBoundingBox_1(m_cptr, pbox, 0 ) );
    }

    /// <summary>
    /// Virtual function returns the bounding box of object.
    /// </summary>
    /// <param name="bbox">
    /// output: updated to the 3d bounding box
    /// </param>
    /// <param name="bGrowBox">
    /// If bGrowBox is false, then the returned bounding box
    /// is the bounding box of the object.  If bGrowBox is
    /// true, the returned bounding box is the union of the input
    /// bounding box and the object's bounding box.
    /// </param>
    /// <returns>true if successful.</returns>
    [return:MarshalAs(UnmanagedType.U1)]
    public virtual unsafe bool GetBoundingBox(ref OnBoundingBox bbox, int bGrowBox)
    {
      ON_BoundingBox* pbox = bbox.m_ptr;
      return ( 1==OnGeometryBase_GetBoundingBox_1(m_cptr, pbox, bGrowBox ) );
    }

    /// <summary>
    /// Rotates the object geometry.
    /// </summary>
    /// <param name="rotation_angle">
    /// angle of rotation in radians.
    /// </param>
    /// <param name="rotation_axis">
    /// vector axis of rotation.
    /// </param>
    /// <param name="rotation_center">
    /// center of rotation.
    /// </param>
    /// <returns>true if the object's geometry was modified.</returns>
    [return:MarshalAs(UnmanagedType.U1)]
    public unsafe bool Rotate(double rotation_angle, IOn3dVector rotation_axis, IOn3dPoint rotation_center)
    {
      // Mutators need the writable pointer; const wrappers throw here before the native call.
      ON_Geometry* ptr = m_ptr;
      if( null==ptr )
        throw new ConstException("OnGeometry", "Rotate");
      double angle = rotation_angle;
      // The casts throw InvalidCastException for interface implementations other than On3dVector
      // and On3dPoint.
      ON_3dVector* axis = ((On3dVector)rotation_axis).m_cptr;
      ON_3dPoint* center = ((On3dPoint)rotation_center).constPointer;
      return ( 1==OnGeometryBase_Rotate_0(ptr,angle,axis,center));
    }

    /// <summary>
    /// Rotates the object geometry.
    /// </summary>
    /// <param name="sin_angle">
    /// sine of rotation angle.
    /// </param>
    /// <param name="cos_angle">
    /// cosine of rotation angle.
    /// </param>
    /// <param name="rotation_axis">
    /// vector axis of rotation.
    /// </param>
    /// <param name="rotation_center">
    /// center of rotation.
    /// </param>
    /// <returns>true if the object's geometry was modified.</returns>
    [return:MarshalAs(UnmanagedType.U1)]
    public unsafe bool Rotate(double sin_angle, double cos_angle, IOn3dVector rotation_axis, IOn3dPoint rotation_center)
    {
      ON_Geometry* ptr = m_ptr;
      if( null==ptr )
        throw new ConstException("OnGeometry", "Rotate");
      double sinValue = sin_angle;
      double cosValue = cos_angle;
      ON_3dVector* axis = ((On3dVector)rotation_axis).m_cptr;
      ON_3dPoint* center = ((On3dPoint)rotation_center).constPointer;
      return ( 1==OnGeometryBase_Rotate_1(ptr,sinValue,cosValue,axis,center));
    }

    /// <summary>
    /// Translates the object geometry.
    /// </summary>
    /// <param name="translation_vector">
    /// translation vector.
    /// </param>
    /// <returns>true if the object's geometry was modified.</returns>
    [return:MarshalAs(UnmanagedType.U1)]
    public unsafe bool Translate(IOn3dVector translation_vector)
    {
      ON_Geometry* ptr = m_ptr;
      if( null==ptr )
        throw new ConstException("OnGeometry", "Translate");
      ON_3dVector* vector = ((On3dVector)translation_vector).m_cptr;
      return ( 1==OnGeometryBase_Translate(ptr,vector));
    }

    /// <summary>
    /// Scales the object geometry.
    /// </summary>
    /// <param name="scale_factor">
    /// scale factor.
    /// </param>
    /// <returns>true if the object's geometry was modified.</returns>
    [return:MarshalAs(UnmanagedType.U1)]
    public unsafe bool Scale(double scale_factor)
    {
      ON_Geometry* ptr = m_ptr;
      if( null==ptr )
        throw new ConstException("OnGeometry", "Scale");
      double factor = scale_factor;
      return ( 1==OnGeometryBase_Scale_0(ptr,factor));
    }

    /// <summary>
    /// The copy is a new native object owned by the returned wrapper, which deletes it on dispose.
    /// </summary>
    public unsafe OnGeometry Duplicate()
    {
      ON_Geometry* rc = OnGeometry_Duplicate(m_cptr);
      if( null==rc )
        return null;
      return new OnGeometry(rc, true, null);
    }

    /// <summary>
    /// Casts from OnObject to OnGeometry.
    /// </summary>
    /// <param name="from">The OnObject to cast</param>
    /// <returns>A OnGeometry or null if the cast is invalid.</returns>
    public static unsafe OnGeometry Cast(OnObject from)
    {
      // Uses the writable pointer, so a const source yields null. The result shares native memory
      // with from and keeps from as its owner.
      ON_Geometry* rc = OnObject_to_OnGeometry( from.m_ptr );
      if( IntPtr.Zero==new IntPtr(rc))
        return null;
      return new OnGeometry(rc, false, from);
    }

    /// <summary>
    /// Casts from const IOnObject to const IOnGeometry.
    /// </summary>
    /// <param name="from">The OnObject to cast</param>
    /// <returns>A OnGeometry const reference or null if the cast is invalid.</returns>
    public static unsafe IOnGeometry ConstCast(IOnObject from)
    {
      // Keeps from as the owner so the source object is not collected while the const view is
      // still in use.
      ON_Geometry* rc = geometry_cast( ((OnObject)from).m_cptr );
      if( IntPtr.Zero==new IntPtr(rc))
        return null;
      return new OnGeometry(rc, from);
    }

    protected override void Dispose( [MarshalAs(UnmanagedType.U1)] bool disposing )
    {
      if(disposing)
          try {
            // Pointers are cleared before base disposal so this wrapper is not left holding a
            // dangling address, even if the base throws.
            ClearPointers();
          }
          finally {
            base.Dispose(true);
          }
      else
          base.Dispose(false);
    }

  public unsafe OnBoundingBox BoundingBox()
  {
    OnBoundingBox rc = new OnBoundingBox();
    Module1.ON_Geometry_BoundingBox(m_cptr, rc.m_ptr);
    return rc;
  }

  public unsafe bool GetBoundingBox(ref ValueTypes.BoundingBox bbox, bool bGrowBox)
  {
    return Module1.ON_Geometry_GetBoundingBox(m_cptr, ref bbox, bGrowBox);
  }

  public unsafe int Dimension()
  {
    return Module1.ON_Geometry_Dimension(m_cptr);
  }

  public unsafe bool GetTightBoundingBox(ref OnBoundingBox tight_bbox)
  {
    return Module1.ON_Geometry_GetTightBoundingBox(m_cptr, tight_bbox.m_ptr);
  }

  public unsafe bool GetTightBoundingBox(ref OnBoundingBox tight_bbox, int bGrowBox)
  {
    return Module1.ON_Geometry_GetTightBoundingBox(m_cptr, tight_bbox.m_ptr, bGrowBox);
  }

  public unsafe bool GetTightBoundingBox(ref ValueTypes.BoundingBox tight_bbox, bool grow_box, ValueTypes.Xform xform)
  {
    return Module1.ON_Geometry_GetTightBoundingBox(m_cptr, ref tight_bbox, grow_box, xform);
  }

  public unsafe bool GetTightBoundingBox(ref OnBoundingBox tight_bbox, int bGrowBox, IOnXform xform)
  {
    return Module1.ON_Geometry_GetTightBoundingBox(m_cptr, tight_bbox.m_ptr, bGrowBox, xform == null ? null : ((OnXform)xform).m_cptr);
  }

  public unsafe bool IsDeformable()
  {
    return Module1.ON_Geometry_IsDeformable(m_cptr);
  }

  public unsafe bool IsMorphable()
  {
    return Module1.ON_Geometry_IsMorphable(m_cptr);
  }

  public unsafe bool HasBrepForm()
  {
    return Module1.ON_Geometry_HasBrepForm(m_cptr);
  }

  public unsafe OnBrep BrepForm()
  {
    ON_Brep* p = Module1.ON_Geometry_BrepForm(m_cptr);
    return p == null ? null : new OnBrep(p, true, null);
  }

  public unsafe OnBrep BrepForm(OnBrep brep)
  {
    ON_Brep* p = Module1.ON_Geometry_BrepForm(m_cptr, brep == null ? null : brep.m_ptr);
    return p == null ? null : brep != null && p == brep.m_ptr ? brep : new OnBrep(p, true, null);
  }

  public unsafe OnCOMPONENT_INDEX ComponentIndex()
  {
    OnCOMPONENT_INDEX rc = new OnCOMPONENT_INDEX();
    Module1.ON_Geometry_ComponentIndex(m_cptr, rc.m_ptr);
    return rc;
  }

  public unsafe bool EvaluatePoint(IOnObjRef objref, ref On3dPoint point)
  {
    return Module1.ON_Geometry_EvaluatePoint(m_cptr, objref == null ? null : ((OnObjRef)objref).m_cptr, point.m_ptr);
  }
}

#pragma warning restore 1591
}
