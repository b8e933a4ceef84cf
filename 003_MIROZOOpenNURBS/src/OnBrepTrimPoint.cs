/*
 * Wraps a pointer to a native ON_BrepTrimPoint so managed code can read and write its uv point,
 * trim parameter and edge parameter straight from native memory. Each wrapper holds a read pointer
 * m_cptr and a write pointer m_ptr. For read-only wrappers m_ptr stays null, so every setter
 * throws ConstException. Disposal frees the native object only when this wrapper was told it owns
 * it.
 */
using System;
using System.Runtime.InteropServices;
using System.Security;
using System.Security.Permissions;
namespace MIROZO.OpenNURBS
{
#pragma warning disable 1591
#region OnBrepTrimPoint
public class OnBrepTrimPoint: IOnBrepTrimPoint, System.IDisposable
{
  /// <summary>
  /// Write pointer; null marks the wrapper as read-only, and only this pointer is ever passed to
  /// NativeMethods.delete.
  /// </summary>
  unsafe internal ON_BrepTrimPoint* m_ptr;
  unsafe internal ON_BrepTrimPoint* m_cptr;

  unsafe protected OnBrepTrimPoint(System.ValueType s){ unsafe{m_ptr = null; m_cptr = null; } }

  internal object m_pOwnerObject;
  internal bool m_bDoDelete;

  /// <summary>
  /// Read-only form: m_ptr stays null and m_bDoDelete false, so this wrapper can neither modify nor
  /// free the native point.
  /// </summary>
  unsafe internal OnBrepTrimPoint(ON_BrepTrimPoint* ptr, object owner){ unsafe{m_cptr=ptr; m_ptr=null; m_bDoDelete=false; m_pOwnerObject=owner;} }
  unsafe internal OnBrepTrimPoint(ON_BrepTrimPoint* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete) { m_bDoDelete=handleDelete; unsafe{m_ptr=ptr; m_cptr=ptr;} m_pOwnerObject = null; }

  unsafe internal OnBrepTrimPoint(ON_BrepTrimPoint* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner) { m_bDoDelete=handleDelete; unsafe{m_ptr=ptr; m_cptr=ptr;} m_pOwnerObject=owner; }

  internal virtual void ReleaseOwnership(){ m_bDoDelete=false; }

  unsafe internal void SetPointers(ON_BrepTrimPoint* cptr, ON_BrepTrimPoint* ptr)
  {
    m_cptr = cptr; m_ptr = ptr;
  }

  protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on) 
  { 
    unsafe { m_bDoDelete=on ; }
  }

  [return:MarshalAs(UnmanagedType.U1)]
  protected bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
  {
    unsafe
    {
      // Binding works only once, on a wrapper with no pointers yet, and a zero pointer is refused;
      // with bConstOnly the wrapper gets only the read pointer.
      if( m_cptr==null && m_ptr==null && ptr!=IntPtr.Zero)
      {
        m_cptr=(ON_BrepTrimPoint*)ptr.ToPointer();
        if(!bConstOnly) 
          m_ptr=(ON_BrepTrimPoint*)ptr.ToPointer();
        return true;
      }
      return false;
    }
  }

  protected void SetOwnerReference(object owner) { m_pOwnerObject = owner; }

  public IntPtr InternalPointer
  {
      get
      {
          IntPtr p;
          unsafe { p = new System.IntPtr(m_cptr); }
          return p;
      }
  }

  unsafe private void Destroy()
  {
    ON_BrepTrimPoint* ptr=m_ptr;
    // The native object is freed only by an owning, writable wrapper, and not while
    // NativeMethods.g_InShutDown is set; the pointers are nulled afterwards, so a second Dispose
    // frees nothing.
    if (ptr!=null && m_bDoDelete && !NativeMethods.g_InShutDown)
      NativeMethods.delete(ptr);
    m_bDoDelete = false;
    m_ptr = null;
    m_cptr = null;
    GC.SuppressFinalize(this);
  }

  unsafe private void kill()
  {
    ON_BrepTrimPoint* ptr=m_ptr;
    if (ptr!=null && m_bDoDelete && !NativeMethods.g_InShutDown)
      NativeMethods.delete(ptr);
    m_bDoDelete = false;
    m_ptr = null;
    m_cptr = null;
  }

  /// <summary>
  /// When isConst is true, doDelete is ignored. A zero pointer gives null, not an empty wrapper.
  /// </summary>
  unsafe public static OnBrepTrimPoint WrapNativePointer( IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner )
  {
    if( IntPtr.Zero==ptr) return null;
    if (isConst)
        return new OnBrepTrimPoint((ON_BrepTrimPoint*)ptr.ToPointer(), owner);
    return new OnBrepTrimPoint((ON_BrepTrimPoint*)ptr.ToPointer(), doDelete, owner);
  }
  unsafe public static OnBrepTrimPoint WrapNativePointer( IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete )
  {
    if( IntPtr.Zero==ptr) return null;
    if (isConst)
        return new OnBrepTrimPoint((ON_BrepTrimPoint*)ptr.ToPointer(), null);
    return new OnBrepTrimPoint((ON_BrepTrimPoint*)ptr.ToPointer(), doDelete, null);
  }

#region IOnBrepTrimPoint

  unsafe IOn2dPoint IOnBrepTrimPoint.Uv
  {
    get
    {
    
      return new On2dPoint((ON_2dPoint*)m_cptr, this);
    }
  }

  unsafe public On2dPoint Uv
  {
    get
    {
    ON_BrepTrimPoint* ptr=m_ptr;
      // The uv point is read from the start of the trim point, and the returned point wrapper
      // keeps this object as its owner.
      if (ptr == null) return new On2dPoint((ON_2dPoint*)m_cptr, this);
    
      return new On2dPoint((ON_2dPoint*)ptr, false, this);
    }
  }

  unsafe public double TrimParameter
  {
    set
    {
    ON_BrepTrimPoint* ptr=m_ptr;
      // The double 16 bytes in, right after the two-double uv point, holds the trim parameter;
      // EdgeParameter is the next double at 24.
      if (ptr == null) throw new ConstException("OnBrepTrimPoint", "property_t");
    
      *(double*)((byte*)ptr + 16) = value;
    }
    get
    {
    
    return *(double*)((byte*)m_cptr + 16);
    }
  }

  unsafe public double EdgeParameter
  {
    set
    {
    ON_BrepTrimPoint* ptr=m_ptr;
      if (ptr == null) throw new ConstException("OnBrepTrimPoint", "property_e");
    
      *(double*)((byte*)ptr + 24) = value;
    }
    get
    {
    
    return *(double*)((byte*)m_cptr + 24);
    }
  }
#endregion

  /// <summary>
  /// Both paths drop the pointers and may free native memory; only the disposing path also
  /// suppresses finalization.
  /// </summary>
  protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
  {
    if( disposing )
    {
      unsafe { Destroy(); }
    } else {
      unsafe { kill(); }
    }
  }

  public void Dispose(){Dispose(true); GC.SuppressFinalize(this);}
}
#endregion
}
