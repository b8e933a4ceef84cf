/*
 * Exposes a native ON_SumSurface through a managed wrapper derived from OnSurface. Fields are read
 * at fixed byte offsets: the two curves at 16 and 20, the base point at 24 and the bounding box at
 * 48. Create overloads build the surface from two curves or from a curve and an extrusion vector.
 * Read-only wrappers have a null m_ptr, so mutators throw ConstException; SetPointers and
 * SetNativePointers keep the hidden base-class pointers in step.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
#pragma warning disable 1591
#region OnSumSurface
public partial class OnSumSurface : OnSurface, IOnSumSurface
{
  unsafe internal ON_SumSurface* m_ptr;
  unsafe internal ON_SumSurface* m_cptr;

  internal unsafe OnSumSurface(ON_SumSurface* ptr, object owner) : base((ON_Surface*)ptr, owner)
  {
    m_cptr = ptr;
    m_ptr = null;
  }

  internal unsafe OnSumSurface(ON_SumSurface* ptr, bool handleDelete, object owner) : base((ON_Surface*)ptr, handleDelete, owner)
  {
    m_ptr = ptr;
    m_cptr = ptr;
  }

  /// <summary>
  /// If the assignments throw, breturn stays false and the base part is disposed in the finally
  /// block.
  /// </summary>
  unsafe protected OnSumSurface(System.ValueType s) : base(s) { bool breturn=false; try { m_ptr = null; m_cptr = null; breturn=true; } finally { if(!breturn) base.Dispose(true); } }

  unsafe internal void SetPointers(ON_SumSurface* cptr, ON_SumSurface* ptr)
  {
    m_cptr = cptr; m_ptr = ptr;
    base.m_cptr=(ON_Surface*)cptr; base.m_ptr=(ON_Surface*)ptr;
    ((OnGeometry)this).m_cptr=(ON_Geometry*)cptr; ((OnGeometry)this).m_ptr=(ON_Geometry*)ptr;
    ((OnObject)this).m_cptr=(ON_Object*)cptr; ((OnObject)this).m_ptr=(ON_Object*)ptr;
  }

  [return:MarshalAs(UnmanagedType.U1)]
  unsafe protected bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
  {
    if( m_cptr==null && m_ptr==null && ptr!=IntPtr.Zero)
    {
      m_cptr=(ON_SumSurface*)ptr.ToPointer();
      if(!bConstOnly) 
        m_ptr=(ON_SumSurface*)ptr.ToPointer();
      base.SetNativePointers(ptr, bConstOnly);
      return true;
    }
    return false;
  }

  unsafe public static OnSumSurface WrapNativePointer( IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner )
  {
    if( IntPtr.Zero==ptr) return null;
    if (isConst)
        return new OnSumSurface((ON_SumSurface*)ptr.ToPointer(), owner);
    return new OnSumSurface((ON_SumSurface*)ptr.ToPointer(), doDelete, owner);
  }
  unsafe public static OnSumSurface WrapNativePointer( IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete )
  {
    if( IntPtr.Zero==ptr) return null;
    if (isConst)
        return new OnSumSurface((ON_SumSurface*)ptr.ToPointer(), null);
    return new OnSumSurface((ON_SumSurface*)ptr.ToPointer(), doDelete, null);
  }

  unsafe void Defaults() { m_ptr = null; m_cptr = null; }

#region IOnSumSurface
  [System.Runtime.CompilerServices.IndexerName("m_curve")]
  unsafe public IOnCurve this[int index]
  {
    // this[]:Get
    get
    {
    unsafe
    {
      // Casting to uint sends negative indices to the default branch too, so -1 becomes 4294967295
      // and throws IndexOutOfRangeException like 2 does.
      switch( (uint)index)
      {
        case 0:
        {
      // The two curve handles are 4 bytes apart at offsets 16 and 20.
      ON_Curve* p = Handles.Ptr<ON_Curve>(*(int*)((byte*)m_cptr + 16+4*0)); if (p == null) return null;
    
      // Both curve slots return read-only wrappers owned by this surface, even when the surface
      // itself is writable.
      return new OnCurve(p, this);
        }

        case 1:
        {
      ON_Curve* p = Handles.Ptr<ON_Curve>(*(int*)((byte*)m_cptr + 16+4*1)); if (p == null) return null;
    
      return new OnCurve(p, this);
        }

        default: throw new IndexOutOfRangeException();
      }
    }
    }
  }

  unsafe IOn3dVector IOnSumSurface.m_basepoint
  {
    get
    {
    
      return new On3dVector((ON_3dVector*)((byte*)m_cptr + 24), this);
    }
  }

  unsafe public On3dVector m_basepoint
  {
    get
    {
    ON_SumSurface* ptr=m_ptr;
      // The base point is three doubles from offset 24, so the bounding box starts at 48.
      if (ptr == null) return new On3dVector((ON_3dVector*)((byte*)m_cptr + 24), this);
    
      return new On3dVector((ON_3dVector*)((byte*)ptr + 24), false, this);
    }
  }

  unsafe IOnBoundingBox IOnSumSurface.m_bbox
  {
    get
    {
    
      return new OnBoundingBox((ON_BoundingBox*)((byte*)m_cptr + 48), this);
    }
  }

  unsafe public OnBoundingBox m_bbox
  {
    get
    {
    ON_SumSurface* ptr=m_ptr;
      if (ptr == null) return new OnBoundingBox((ON_BoundingBox*)((byte*)m_cptr + 48), this);
    
      return new OnBoundingBox((ON_BoundingBox*)((byte*)ptr + 48), false, this);
    }
  }
#endregion



  unsafe public static new OnSumSurface New(IOnSumSurface rev_surface)
  {
    return new OnSumSurface(NativeMethods.ON_SumSurface_New(((OnSumSurface)rev_surface).m_cptr), true, null);
  }

  unsafe public static new OnSumSurface New()
  {
    return new OnSumSurface(NativeMethods.ON_SumSurface_New(), true, null);
  }

  [return:MarshalAs(UnmanagedType.U1)]
  unsafe public bool Create(OnCurve pCurve, OnCurve pPathCurve)
  {
ON_SumSurface* p=m_ptr;
      if (p == null) throw new ConstException("OnSumSurface", "Create");
    ON_Curve* pcurve_CurvePtrParam = null,
              ppathcurve_CurvePtrParam = null;
    // The curve wrappers' delete flags are cleared before the native call, even if it fails, so
    // disposing those wrappers later won't free the curves passed in here. Their write pointers
    // are used, which are null for read-only curve wrappers.
    if( pCurve!=null ){ pCurve.m_bDoDelete=false;pcurve_CurvePtrParam = pCurve.m_ptr;}
    if( pPathCurve!=null ){ pPathCurve.m_bDoDelete=false;ppathcurve_CurvePtrParam = pPathCurve.m_ptr;}
    return 1 == NativeMethods.ON_SumSurface_Create_SWIG_9( p,  pcurve_CurvePtrParam,  ppathcurve_CurvePtrParam);
  }

  [return:MarshalAs(UnmanagedType.U1)]
  unsafe public bool Create(IOnCurve curve, IOnCurve path_curve)
  {
    ON_SumSurface* ptr=m_ptr;
      if (ptr == null) throw new ConstException("OnSumSurface", "Create");
    // Both arguments must be non-null OnCurve instances; the cast throws otherwise. Only read
    // pointers are passed, and the callers' ownership flags stay unchanged.
    ON_Curve* m = ((OnCurve)curve).m_cptr;
    ON_Curve* n = ((OnCurve)path_curve).m_cptr;
    return 1 == NativeMethods.ON_SumSurface_Create_SWIG_10(ptr, m, n);
  }

  [return:MarshalAs(UnmanagedType.U1)]
  unsafe public bool Create(OnCurve pCurve, IOn3dVector extrusion_vector)
  {
ON_SumSurface* p=m_ptr;
      if (p == null) throw new ConstException("OnSumSurface", "Create");
    ON_Curve* pcurve_CurvePtrParam = null;
    if( pCurve!=null ){pcurve_CurvePtrParam = pCurve.m_ptr; pCurve.m_bDoDelete=false;}
    // The vector is dereferenced and passed by value, so the native call gets a copy of its three
    // components.
    ON_3dVector* extrusionvector_3dVector = ((On3dVector)extrusion_vector).m_cptr;
    return 1 == NativeMethods.ON_SumSurface_Create_SWIG_11( p,  pcurve_CurvePtrParam,  *extrusionvector_3dVector);
  }

  [return:MarshalAs(UnmanagedType.U1)]
  unsafe public bool Create(IOnCurve curve, IOn3dVector extrusion_vector)
  {
    ON_SumSurface* ptr=m_ptr;
      if (ptr == null) throw new ConstException("OnSumSurface", "Create");
    ON_Curve* m = ((OnCurve)curve).m_cptr;
    ON_3dVector* b = ((On3dVector)extrusion_vector).m_cptr;
    return 1 == NativeMethods.ON_SumSurface_Create_SWIG_12(ptr, m, *b);
  }

  unsafe public void Destroy()
  {
    ON_SumSurface* ptr=m_ptr;
      if (ptr == null) throw new ConstException("OnSumSurface", "Destroy");
    
    NativeMethods.ON_SumSurface_Destroy(ptr);
  }

  unsafe public void EmergencyDestroy()
  {
    ON_SumSurface* ptr=m_ptr;
      if (ptr == null) throw new ConstException("OnSumSurface", "EmergencyDestroy");
    
    // Like Destroy, this works only on a writable wrapper and does not change the wrapper's own
    // pointers or delete flag.
    NativeMethods.ON_SumSurface_EmergencyDestroy(ptr);
  }

  unsafe public OnSumSurface Duplicate()
  {
  ON_SumSurface* rc=NativeMethods.ON_SumSurface_Duplicate(m_cptr);
      if (rc == null) return null;
    return new OnSumSurface(rc, true, null);
  }

  /// <summary>
  ///  Static casting method that will convert an OnObject to the
  ///  OnSumSurface-derived type.
  /// </summary>

  unsafe public static new OnSumSurface Cast(OnObject from)
  {
    // The cast reads from's write pointer; the result never deletes what it wraps and keeps from
    // referenced as its owner.
    ON_SumSurface* rc=NativeMethods.ON_SumSurface_Cast_SWIG_0(from.m_ptr);
      if (rc == null) return null;

    return new OnSumSurface(rc, false, from);
  }

  unsafe public static new IOnSumSurface ConstCast(IOnObject from)
  {
    ON_SumSurface* rc=NativeMethods.ON_SumSurface_ConstCast(((OnObject)from).m_cptr);
      if (rc == null) return null;

    return  new OnSumSurface(rc, from);
  }

  protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
  { 
    // Clearing this level's pointers sits in try so the base disposal in finally runs regardless.
    if (disposing)
    {
      try
      {
        Defaults();
      }
      finally
      {
        base.Dispose(true);
      }
    }
    else
      base.Dispose(false);
  }

  public unsafe int Dimension()
  {
    return NativeMethods.ON_SumSurface_Dimension(m_cptr);
  }

  public unsafe bool IsDeformable()
  {
    // Unlike the int-returning calls above, this native method's result is returned directly as a
    // bool.
    return NativeMethods.ON_SumSurface_IsDeformable(m_cptr);
  }
}
#endregion
}
