/*
 * Wraps a native ON_BrepRegion behind two pointers: m_cptr for reads and m_ptr for writes. A null
 * m_ptr marks a read-only wrapper, and on such a wrapper the setters throw ConstException.
 * Wrappers come from the constructors, WrapNativePointer, Cast, ConstCast or Duplicate, and the
 * base OnObject receives the same pointers. Scalar data members are read and written directly at
 * fixed byte offsets inside the native object, while geometry queries go through Module1 calls on
 * m_cptr. Brep, RegionTopology, FaceSide and RegionBoundaryBrep wrap their results with
 * handleDelete false and this region as owner.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// OnBrepRegion wrapper class
  /// </summary>
  public partial class OnBrepRegion : MIROZO.OpenNURBS.OnObject, MIROZO.OpenNURBS.IOnBrepRegion
  {
    /// <summary>
    /// Writable native pointer; null on a read-only wrapper, and every setter checks it before
    /// writing.
    /// </summary>
    internal unsafe ON_BrepRegion* m_ptr;
    /// <summary>
    /// Read pointer used by every getter and native query; both constructors set it.
    /// </summary>
    internal unsafe ON_BrepRegion* m_cptr;

    /// <summary>
    /// Read-only wrapper: only m_cptr is set, so setters throw, and FaceSideIndices and m_bbox hand
    /// out their read-only forms.
    /// </summary>
    internal unsafe OnBrepRegion(ON_BrepRegion* ptr, object owner) : base((ON_Object*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    /// <summary>
    /// Writable wrapper; handleDelete is passed on to the OnObject constructor together with the
    /// owner.
    /// </summary>
    internal unsafe OnBrepRegion(ON_BrepRegion* ptr, bool handleDelete, object owner) : base((ON_Object*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }
    /// <summary>
    /// Replaces the pointers both here and in the base class, so the typed and untyped views point
    /// at the same object.
    /// </summary>
    internal unsafe void SetPointers( ON_BrepRegion* cptr, ON_BrepRegion* ptr )
    {
      m_cptr = cptr;
      m_ptr  = ptr;

      base.m_cptr = (ON_Object*)cptr;
      base.m_ptr  = (ON_Object*)ptr;
    }
    #region protected member functions
    [return: MarshalAs(UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
    {
      // Succeeds only on a wrapper that holds no pointers yet and only for a non-zero ptr;
      // otherwise it returns false and changes nothing. With bConstOnly set, m_ptr stays null and
      // the wrapper remains read-only.
      if (0 == (Int32)m_cptr && 0 == (Int32)m_ptr && ptr != IntPtr.Zero)
      {
        m_cptr = (ON_BrepRegion*)ptr.ToPointer();
        if(!bConstOnly)
          m_ptr = (ON_BrepRegion*)ptr.ToPointer();
        // The base class receives the same pointer and flag, so its own pointers match these.
        base.SetNativePointers(ptr, bConstOnly);
        return true;
      }
      return false;
    }
    #endregion

    /// <summary>
    /// Wraps the OnBrepRegion at ptr, or returns null if ptr is zero
    /// </summary>
    public static unsafe OnBrepRegion WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
      {
        return null;
      }
      // A const wrapper gets no writable pointer and never deletes the native object, so doDelete
      // is ignored in that case.
      if (isConst)
        return new OnBrepRegion((ON_BrepRegion*)ptr.ToPointer(), owner);
      return new OnBrepRegion((ON_BrepRegion*)ptr.ToPointer(),  doDelete, owner);
    }

    /// <summary>
    /// Wraps the OnBrepRegion at ptr, or returns null if ptr is zero
    /// </summary>
    public static unsafe OnBrepRegion WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
    {
      if (ptr == IntPtr.Zero)
      {
        return null;
      }
      // Same as the overload above, but with no owner object.
      if (isConst)
        return new OnBrepRegion((ON_BrepRegion*)ptr.ToPointer(), null);
      return new OnBrepRegion( (ON_BrepRegion*)ptr.ToPointer(),  doDelete, null);
    }
    #region other constructors
    #endregion

    /// <summary>
    /// Nulls only this class's pointers; the base pointers are left to OnObject's Dispose.
    /// </summary>
    private unsafe void ClearNativePointers()
    {
      m_ptr = (ON_BrepRegion*)0;
      m_cptr = (ON_BrepRegion*)0;
    }
    #region data members
    public unsafe int m_region_index
    {
      get
      {
        // Reads the int at byte offset 24 through m_cptr, so this also works on read-only
        // wrappers.
        return *(Int32*)((byte*)m_cptr + 24);
      }
      set
      {
        // Writes go through m_ptr; a read-only wrapper throws ConstException instead of writing.
        ON_BrepRegion* ptr = m_ptr;
        if (0 == (Int32)ptr)
          throw new ConstException("OnBrepRegion", "property_m_region_index");
        *(Int32*)((byte*)ptr + 24) =  value;
      }
    }

    public unsafe OnBrep Brep()
    {
      ON_Brep* tempThis = (ON_Brep*)Module1.ON_BrepRegion_Brep((ON_BrepRegion*)m_cptr);
      if (0 == (Int32)tempThis)
        return null;
      return new OnBrep(tempThis, false, this);
    }

    public unsafe OnBrepRegionTopology RegionTopology()
    {
      ON_BrepRegionTopology* tempThis = (ON_BrepRegionTopology*)Module1.ON_BrepRegion_RegionTopology((ON_BrepRegion*)m_cptr);
      if (0 == (Int32)tempThis)
        return null;
      return new OnBrepRegionTopology(tempThis, false, this);
    }

    public unsafe OnBrepFaceSide FaceSide([In] int fsi)
    {
      ON_BrepFaceSide* tempThis = (ON_BrepFaceSide*)Module1.ON_BrepRegion_FaceSide((ON_BrepRegion*)m_cptr, fsi);
      if (0 == (Int32)tempThis)
        return null;
      return new OnBrepFaceSide(tempThis, false, this);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool IsFinite()
    {
      return Module1.ON_BrepRegion_IsFinite((ON_BrepRegion*)m_cptr);
    }

    public unsafe IOnBoundingBox BoundingBox()
    {
      ON_BoundingBox* tempRet = Module1.ON_BrepRegion_BoundingBox((ON_BrepRegion*)m_cptr);
      return new OnBoundingBox(tempRet, this);
    }

    unsafe IArrayint MIROZO.OpenNURBS.IOnBrepRegion.FaceSideIndices
    {
      get
      {
        // The interface view always wraps the int array at byte offset 28 through m_cptr, so it
        // gives the read-only form even on a writable wrapper.
        return new Arrayint((IntArrayNative*)((byte*)m_cptr + 28), this);
      }
    }
    public unsafe Arrayint FaceSideIndices
    {
      get
      {
        // When m_ptr exists, the result is a writable Arrayint with handleDelete false, and the
        // region remains its owner. Otherwise the result falls back to the read-only form.
        ON_BrepRegion* ptr = m_ptr;
        if (0 == (Int32)ptr)
          return new Arrayint((IntArrayNative*)((byte*)m_cptr + 28), this);
        return new Arrayint((IntArrayNative*)((byte*)ptr + 28), false, this);
      }
    }

    public unsafe int m_type
    {
      get
      {
        // Same offset-based access as m_region_index, at byte offset 44.
        return *(Int32*)((byte*)m_cptr + 44);
      }
      set
      {
        ON_BrepRegion* ptr = m_ptr;
        if (0 == (Int32)ptr)
          throw new ConstException("OnBrepRegion", "property_m_type");
        *(Int32*)((byte*)ptr + 44) =  value;
      }
    }

    unsafe MIROZO.OpenNURBS.IOnBoundingBox MIROZO.OpenNURBS.IOnBrepRegion.m_bbox
    {
      get
      {
        // The interface view wraps the bounding box at byte offset 48 through m_cptr only.
        return new OnBoundingBox((ON_BoundingBox*)((byte*)m_cptr + 48), this);
      }
    }
    public unsafe OnBoundingBox m_bbox
    {
      get
      {
        ON_BrepRegion* ptr = m_ptr;
        // Gives a writable box wrapper with handleDelete false when m_ptr exists, otherwise the
        // read-only one.
        if (0 == (Int32)ptr)
          return new OnBoundingBox((ON_BoundingBox*)((byte*)m_cptr + 48), this);
        return new OnBoundingBox((ON_BoundingBox*)((byte*)ptr + 48), false, this);
      }
    }
    #endregion
    #region public member functions

    public unsafe OnBrep RegionBoundaryBrep(OnBrep brep)
    {
      ON_Brep* pTempBrep = (ON_Brep*)0;
      OnBrep pTempsharedBrep;
      if (null != brep)
      {
        pTempsharedBrep = new OnBrep(Module1.ON_Brep_New_Copy((ON_Brep*)((OnBrep)brep).constNativePtr), true, null);
      }
      else
        pTempsharedBrep = null;
      if (null != pTempsharedBrep)
      {
        pTempBrep = brep.m_ptr;
      }
      // Returns null when the native call yields no brep; otherwise the result is wrapped without
      // delete responsibility and owned by this region.
      ON_Brep* tempThis = (ON_Brep*)Module1.ON_BrepRegion_RegionBoundaryBrep((ON_BrepRegion*)m_cptr, pTempBrep);
      if (0 == (Int32)tempThis)
        return null;
      return new OnBrep(tempThis, false, this);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, double rel_tol, double abs_tol)
    {
      // Only the writable native pointer of mp is passed; the ref parameter itself is never
      // reassigned here.
      ON_MassProperties* pInMp0 = mp.m_ptr;
      bool result = Module1.ON_BrepRegion_AreaMassProperties((ON_BrepRegion*)m_cptr, pInMp0, bArea, bFirstMoments, bSecondMoments, bProductMoments, rel_tol, abs_tol);
      return(result);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, On3dPoint base_point, double rel_tol, double abs_tol)
    {
      ON_MassProperties* pInMp1 = mp.m_ptr;
      // base_point is passed by value to the native call, so only its read-only pointer is needed.
      ON_3dPoint* pInBase_point3 = base_point.constPointer;
      // base_point is passed by value to the native call, so only its read-only pointer is needed.
      bool result = Module1.ON_BrepRegion_VolumeMassProperties((ON_BrepRegion*)m_cptr, pInMp1, bVolume, bFirstMoments, bSecondMoments, bProductMoments, *pInBase_point3, rel_tol, abs_tol);
      return(result);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool IsPointInside( IOn3dPoint P, double tolerance, [MarshalAs(UnmanagedType.U1)] bool bStrictlyInside)
    {
      // P must really be an On3dPoint; any other IOn3dPoint implementation makes this cast throw
      // InvalidCastException.
      ON_3dPoint* pInP0 = ((On3dPoint)P).constPointer;
      bool result = Module1.ON_BrepRegion_IsPointInside((ON_BrepRegion*)m_cptr, *pInP0, tolerance, bStrictlyInside);
      return(result);
    }

    #endregion

    public unsafe OnBrepRegion Duplicate()
    {
      ON_BrepRegion* tempThis = (ON_BrepRegion*)Module1.ON_BrepRegion_Duplicate((ON_BrepRegion*)m_cptr);
      if (0 == (Int32)tempThis)
        return null;
      // The copy is wrapped with handleDelete true and no owner, so it lives independently of this
      // region.
      return new OnBrepRegion(tempThis, true, null);
    }

    public static unsafe OnBrepRegion Cast(OnObject from)
    {
      // Passes from.m_ptr, so only a writable source hands the native cast a non-null pointer. A
      // failed cast returns null; on success the wrapper shares from's object and keeps from as
      // its owner.
      ON_BrepRegion* tempThat = (ON_BrepRegion*)Module1.ON_BrepRegion_Cast((ON_Object*)from.m_ptr);
      if (0 == (Int32)tempThat)
        return null;
      return new OnBrepRegion(tempThat, false, from);
    }

    public static unsafe IOnBrepRegion ConstCast(IOnObject from)
    {
      // Uses the read pointer and returns a read-only wrapper with from as its owner.
      ON_BrepRegion* tempThat = (ON_BrepRegion*)Module1.ON_BrepRegion_ConstCast((ON_Object*)((OnObject)from).m_cptr);
      if (0 == (Int32)tempThat)
        return null;
      return new OnBrepRegion(tempThat, from);
    }
    #region constructors and destructors
    #region delete helpers
    protected override void Dispose([MarshalAs(UnmanagedType.U1)]bool disposing)
    {
      // On explicit disposal the region pointers are cleared first, and the finally still runs
      // base disposal if clearing throws; from a finalizer only the base class runs.
      if(disposing) {
        try {
          ClearNativePointers();
        } finally {
          base.Dispose(disposing);
        }
      } else
        base.Dispose(disposing);
    }
    #endregion
    #endregion
  }
}
