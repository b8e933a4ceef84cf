/*
 * Wraps a native tensor-product object with no managed base class, so it handles its own pointers,
 * owner reference and delete flag. Const wraps set only m_cptr, and owning wraps set both pointers
 * and record whether the wrapper must delete the native object. Dispose and finalization share
 * ReleaseOnFinalize. It deletes the native object only when a mutable pointer exists, the delete
 * flag is on and Module1.g_InShutDown is false, then clears all three fields so a later call does
 * nothing. The dimension queries read through m_cptr.
 */
using System;
using System.Security;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// interface for OnTensorProduct
  /// </summary>
  public partial interface IOnTensorProduct : IDisposable
  {
  }
  public partial class OnTensorProduct : IOnTensorProduct, IDisposable
  {
    #region members
    internal unsafe ON_TensorProduct* m_ptr;
    internal unsafe ON_TensorProduct* m_cptr;
    /// <summary>
    /// Holding this reference keeps the owner reachable for as long as this wrapper is.
    /// </summary>
    internal object m_pOwnerObject;
    /// <summary>
    /// When true, releasing the wrapper deletes the native object through m_ptr.
    /// </summary>
    internal bool m_bDoDelete;
    #endregion

    #region constructors
    protected unsafe OnTensorProduct(System.ValueType s)
    {
      m_ptr = null;
      m_cptr = null;
    }
    internal unsafe OnTensorProduct(ON_TensorProduct* ptr, object owner)
    {
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }
    internal unsafe OnTensorProduct(ON_TensorProduct* ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal unsafe OnTensorProduct(ON_TensorProduct* ptr, bool handleDelete, Object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// After this call, disposal no longer deletes the native object.
    /// </summary>
    internal virtual void ReleaseOwnership() { m_bDoDelete = false; }

    internal unsafe void SetPointers(ON_TensorProduct* cptr, ON_TensorProduct* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }
    
    protected void SetDoDeleteFlag( bool on )
    {
      m_bDoDelete = on;
    }

    /// <summary>
    /// Convenience override
    /// </summary>
    /// <param name="ptr"></param>
    /// <param name="bConstOnly"></param>
    /// <returns></returns>
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      // Fills only an empty wrapper from a non-zero pointer; bConstOnly true leaves m_ptr null,
      // and a wrapper that already has pointers returns false unchanged.
      if (m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
      {
        m_cptr = (ON_TensorProduct*)ptr.ToPointer();
        if (!bConstOnly)
          m_ptr = (ON_TensorProduct*)ptr.ToPointer();
        return true;
      }
      return false;
    }

    protected void SetOwnerReference(object owner)
    {
      m_pOwnerObject = owner;
    }
    #endregion

    #region properties
    /// <summary>
    /// Exposes the read pointer, so a const wrapper still yields its address and an empty wrapper
    /// yields IntPtr.Zero.
    /// </summary>
    public unsafe IntPtr InternalPointer
    {
      get
      {
        IntPtr rc = new IntPtr( m_cptr );
        return rc;
      }
    }

    #endregion properties

    #region methods

    /// <summary>
    /// Internal static construction method to wrap pointer in a managed instance of this type. Hand
    /// coded to support hierarchy of classes with one base class.
    /// </summary>
    /// <param name="ptr"></param>
    /// <param name="isConst"></param>
    /// <param name="doDelete"></param>
    /// <param name="owner"></param>
    /// <returns></returns>
    public static unsafe OnTensorProduct WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
        return null;
      // Const wraps ignore doDelete.
      if (isConst)
        return new OnTensorProduct((ON_TensorProduct*)ptr.ToPointer(), owner);
      return new OnTensorProduct((ON_TensorProduct*)ptr.ToPointer(), doDelete, owner);
    }

    /// <summary>
    /// Gives the same result as the four-argument overload with owner null.
    /// </summary>
    public static unsafe OnTensorProduct WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnTensorProduct((ON_TensorProduct*)ptr.ToPointer(), null);
      return new OnTensorProduct((ON_TensorProduct*)ptr.ToPointer(), doDelete, null);
    }
    #endregion methods

    #region IDisposable
    private void ReleaseOnDispose()
    {
      ReleaseOnFinalize();
      GC.SuppressFinalize(this);
    }

    /// <summary>
    /// The flag and pointers are reset even when nothing is deleted; a const wrap (m_ptr null) just
    /// drops its pointers, and a second call finds m_ptr null and deletes nothing.
    /// </summary>
    private unsafe void ReleaseOnFinalize()
    {
      ON_TensorProduct* ptr = m_ptr;
      if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
      {
        Module1.delete(ptr);
      }
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// bDisposing true also suppresses finalization, while false only releases.
    /// </summary>
    protected virtual void Dispose(bool bDisposing)
    {
      if (bDisposing)
      {
        ReleaseOnDispose();
      }
      else
      {
        ReleaseOnFinalize();
      }
    }
    public void Dispose()
    {
      Dispose(true);
      GC.SuppressFinalize(this);
    }
    #endregion

    public unsafe int DimensionA()
    {
      return Module1.ON_TensorProduct_DimensionA(m_cptr);
    }

    public unsafe int DimensionB()
    {
      return Module1.ON_TensorProduct_DimensionB(m_cptr);
    }

    public unsafe int DimensionC()
    {
      return Module1.ON_TensorProduct_DimensionC(m_cptr);
    }
  }
}
