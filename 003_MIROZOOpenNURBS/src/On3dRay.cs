/*
 * Wraps a native ray, a 3D point followed by a 3D vector, through two pointers: m_cptr for reading
 * and m_ptr for writing, where a zero m_ptr marks the wrapper read-only. Constructors and
 * WrapNativePointer choose which pointers are set, whether the wrapper owns the memory and which
 * object it keeps alive. m_P and m_V hand out wrappers that address memory inside the ray. Dispose
 * destroys and frees the block only for an owning writable wrapper, then zeroes both pointers.
 */
using System;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// 3D anchored vector
  /// </summary>
  public class On3dRay : IOn3dRay, System.IDisposable
  {
    #region methods
    internal unsafe On3dRay( ON_3dRay* nativePtr, bool on_heap, object pOwner)
    {
      this.m_cptr = nativePtr;
      this.m_ptr = nativePtr;
      this.m_bDoDelete = on_heap;
      this.m_pOwnerObject = pOwner;
    }
    /// <summary>
    /// Read-only form: m_ptr stays zero, so disposal, which frees only through m_ptr, never
    /// releases this memory.
    /// </summary>
    internal unsafe On3dRay( ON_3dRay* pRawPointer, object pOwner)
    {
      this.m_cptr = pRawPointer;
      this.m_ptr = (ON_3dRay*)0;
      this.m_bDoDelete = false;
      this.m_pOwnerObject = pOwner;
    }
    internal unsafe On3dRay( ON_3dRay* nativePtr, bool on_heap)
    {
      this.m_bDoDelete = on_heap;
      this.m_ptr = (ON_3dRay*)nativePtr;
      this.m_cptr = (ON_3dRay*)nativePtr;
      this.m_pOwnerObject = null;
    }
    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }
    internal unsafe void SetPointers( ON_3dRay* cptr, ON_3dRay* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }
    protected void SetDoDeleteFlag(bool on)
    {
      m_bDoDelete = on;
    }
    /// <summary>
    /// Attaches memory only to an empty wrapper and only with a non-zero ptr, returning false
    /// otherwise; bConstOnly sets m_cptr alone, so the wrapper is read-only.
    /// </summary>
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      if (this.m_cptr==(ON_3dRay*)0 && this.m_ptr==(ON_3dRay*)0 && ptr!=IntPtr.Zero)
      {
        this.m_cptr = (ON_3dRay*)ptr;
        if( !bConstOnly )
          this.m_ptr = (ON_3dRay*)ptr;
        return true;
      }
      return false;
    }
    protected void SetOwnerReference(object owner)
    {
      m_pOwnerObject = owner;
    }
    internal unsafe ON_3dRay*  m_ptr;
    internal unsafe ON_3dRay*  m_cptr;
    /// <summary>
    /// Kept only so the referenced object stays reachable while this wrapper, which may point into
    /// its memory, lives.
    /// </summary>
    internal object m_pOwnerObject;
    internal bool m_bDoDelete;
    public unsafe On3dRay()
    {
      this.m_bDoDelete = true;
      ON_3dRay* ptr_i = null;
      // 48 bytes is six doubles: the point at doubles 0 to 2 and the vector at 3 to 5, the offsets
      // that m_P and m_V use.
      ON_3dRay* ptrHeap = (ON_3dRay*) OpenNurbsPINVOKE.@new(48u);
      bool success = false;
      try
      {
        if (ptrHeap!=null)
        {
	        ptr_i = OpenNurbsPINVOKE.ON_3dRay_New(ptrHeap);
          success = true;
        }
        else
          ptr_i = (ON_3dRay*)0;
        success = true;
      }
      finally
      {
        // Frees the raw block if the native construction throws before success is set.
        if (!success)
          OpenNurbsPINVOKE.delete(ptrHeap);
      }
      this.m_ptr = ptr_i;
      this.m_cptr = ptr_i;
    }
    protected unsafe On3dRay(System.ValueType s)
    {
      m_ptr = (ON_3dRay*)0;
      m_cptr = (ON_3dRay*)0;
    }
    public unsafe IntPtr InternalPointer {
      get {
        IntPtr p = new IntPtr(m_cptr);
        return p;
      }
    }
  #endregion
  #region ptr wrappers

    /// <summary>
    /// Frees only for an owning writable wrapper outside library shutdown; the pointers are zeroed
    /// in every case, so a second call does nothing.
    /// </summary>
    private unsafe void InstanceDispose()
    {

      ON_3dRay* tmp = this.m_ptr;
      if (null != tmp && m_bDoDelete && !OpenNurbsPINVOKE.g_InShutDown)
      {
        { OpenNurbsPINVOKE.ON_3dRay_Dtor(tmp); }
        OpenNurbsPINVOKE.delete(tmp);
      }
      m_bDoDelete = false;
      m_ptr = (ON_3dRay*)0;
      m_cptr = (ON_3dRay*)0;

      System.GC.SuppressFinalize(this);

    }

    private unsafe void InstanceFinalize()
    {
      ON_3dRay* tmp = this.m_ptr;
      if (null != tmp && m_bDoDelete && !OpenNurbsPINVOKE.g_InShutDown)
      {
        { OpenNurbsPINVOKE.ON_3dRay_Dtor(tmp); }
        OpenNurbsPINVOKE.delete(tmp);
      }
      m_bDoDelete = false;
      m_ptr = (ON_3dRay*)0;
      m_cptr = (ON_3dRay*)0;
    }

    /// <summary>
    /// A zero pointer gives null. A const wrapper drops doDelete and never frees the ray.
    /// </summary>
    public static unsafe On3dRay WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if( ptr==IntPtr.Zero )
        return null;
      if (isConst)
        return new On3dRay((ON_3dRay*) ptr, owner);
      return new On3dRay((ON_3dRay*) ptr, doDelete, owner);
    }

    public static unsafe On3dRay WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if( ptr==IntPtr.Zero )
        return null;
      if (isConst)
        return new On3dRay((ON_3dRay*) ptr, (object)null);
      return new On3dRay((ON_3dRay*) ptr, doDelete, null);
    }
  #endregion
  #region parameters
    /// <summary>
    /// The interface view always passes m_cptr, even when this ray is writable.
    /// </summary>
    IOn3dPoint IOn3dRay.m_P {
      get {
        unsafe{
          return new On3dPoint((ON_3dPoint*)m_cptr+0, this);
        }
      }
    }
    /// <summary>
    /// The point starts at offset 0; a writable ray passes m_ptr with false and this ray as owner,
    /// a read-only one passes only m_cptr.
    /// </summary>
    public On3dPoint m_P {
      get {
        unsafe{
          ON_3dRay* tmp_ptr = this.m_ptr;
          if (tmp_ptr == (ON_3dRay*)0) return new On3dPoint((ON_3dPoint*)m_cptr+0, this);
          return new On3dPoint((ON_3dPoint*)tmp_ptr+0, false, this);
        }
      }
    }
    IOn3dVector IOn3dRay.m_V {
      get {
        unsafe{
          return new On3dVector((ON_3dVector*)((double*)m_cptr+3), this);
        }
      }
    }
    public On3dVector m_V {
      get {
        unsafe{
          ON_3dRay* tmp_ptr = this.m_ptr;
          // Adding 3 to a double pointer skips the point's 24 bytes, so the vector lies at bytes
          // 24 to 47.
          if (tmp_ptr == (ON_3dRay*)0) return new On3dVector((ON_3dVector*)((double*)m_cptr+3), this);
          return new On3dVector((ON_3dVector*)((double*)tmp_ptr+3), false, this);
        }
      }
    }
  #endregion
    protected virtual void Dispose(bool disposing)
    {
      if (disposing)
      {
        this.InstanceDispose();
      }
      else
      {
        this.InstanceFinalize();
      }
    }
    public void Dispose()
    {
      this.Dispose(true);
      System.GC.SuppressFinalize(this);
    }


  }

}
