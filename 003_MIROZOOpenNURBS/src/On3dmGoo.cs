using System;
namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// On3dmGoo wrapper, adds needed constructors
  /// </summary>
  public class On3dmGoo : IOn3dmGoo, IDisposable
  {
    /// <summary>
    /// m_ptr is the writable pointer and m_cptr the readable one; a null m_ptr with a non-null
    /// m_cptr makes the instance read-only, so setters throw ConstException.
    /// </summary>
    internal unsafe ON_3dmGoo* m_ptr;
    internal unsafe ON_3dmGoo* m_cptr;
    internal object m_pOwnerObject;
    internal bool m_bDoDelete;
    /// <summary>
    /// Default constructor
    /// </summary>
    public unsafe On3dmGoo()
    {
      // A freshly allocated native instance belongs to this wrapper, so disposal destructs and
      // deletes it.
      m_bDoDelete = true;
      IntPtr ptr = UnsafeNativeMethods.ON_3dmGoo_New();
      m_cptr = (ON_3dmGoo*) ptr.ToPointer();
      m_ptr  = (ON_3dmGoo*) ptr.ToPointer();
    }

    /// <summary>
    /// Copy constructor
    /// </summary>
    /// <param name="other"></param>
    public unsafe On3dmGoo(IOn3dmGoo other)
    {
      // Any other IOn3dmGoo implementation makes this cast throw InvalidCastException; a null
      // argument throws NullReferenceException on p.m_cptr.
      On3dmGoo p = (On3dmGoo)other;
      m_bDoDelete = true;
      IntPtr ptr = UnsafeNativeMethods.ON_3dmGoo_New2(p.m_cptr);
      m_cptr = (ON_3dmGoo*) ptr.ToPointer();
      m_ptr  = (ON_3dmGoo*) ptr.ToPointer();
    }

    /// <summary>
    /// Protected constructor, used when an instance will be specifically managed by a
    /// derived class
    /// </summary>
    /// <param name="s"></param>
    protected unsafe On3dmGoo(System.ValueType s)
    {
      // Both pointers stay null so a derived class can attach its own instance later through
      // SetNativePointers, which only accepts while both are null.
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// Default constructor, used when an instance will be managed by a separate class
    /// </summary>
    /// <param name="ptr">Native pointer to instance data</param>
    /// <param name="owner">Container class for storage</param>
    internal unsafe On3dmGoo(ON_3dmGoo* ptr, object owner)
    {
      m_cptr = ptr;
      // m_ptr is left null, so this wrapper is read-only and DisposeUnmanaged never frees the
      // instance, whatever m_bDoDelete holds.
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Constructor used when wrapping an existing native instance
    /// </summary>
    /// <param name="ptr">Native pointer</param>
    /// <param name="handleDelete">
    /// True when instance will be handling deletes, false when another instance (C++ or C++/CLI)
    /// is handling deletes
    /// </param>
    internal unsafe On3dmGoo(ON_3dmGoo* ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      // m_pOwnerObject holds a reference to the owner, keeping it from being collected while this
      // wrapper is reachable.
      m_pOwnerObject = null;
    }

    /// <summary>
    /// Constructor used when wrapping an existing native instance
    /// May be used as an extension of the previous constructor
    /// </summary>
    /// <param name="ptr">Native pointer</param>
    /// <param name="handleDelete">
    /// True when instance will be handling deletes, false when another instance (C++ or C++/CLI)
    /// is handling deletes
    /// </param>
    /// <param name="owner">The owner of this instance</param>
    internal unsafe On3dmGoo(ON_3dmGoo* ptr, bool handleDelete, object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }
    
    /// <summary>
    /// Sets m_bDoDelete to false
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      // After this, disposal only clears the pointers and leaves the native instance for its new
      // owner to delete.
      m_bDoDelete = false;
    }

    /// <summary>
    /// Used by internal code to set the native pointers
    /// </summary>
    /// <param name="cptr">Const native pointer</param>
    /// <param name="ptr">Non const pointer</param>
    internal unsafe void SetPointers(ON_3dmGoo* cptr, ON_3dmGoo* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    protected void SetDoDeleteFlag(bool on)
    {
      m_bDoDelete = on;
    }

    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      // Pointers are set only once and never to zero; returns false otherwise, leaving the current
      // pointers untouched.
      if( (null==m_cptr && null==m_ptr) && ptr!=IntPtr.Zero )
      {
        m_cptr = (ON_3dmGoo*) ptr.ToPointer();
        if( !bConstOnly )
          m_ptr  = (ON_3dmGoo*) ptr.ToPointer();
        return true;
      }
      return false;
    }

    protected void SetOwnerReference(object owner)
    {
      m_pOwnerObject = owner;
    }

    public unsafe IntPtr InternalPointer
    {
      get
      {
        // Returns the readable pointer, so it is non-zero for read-only wrappers too, and zero
        // after disposal.
        IntPtr ptr = new IntPtr(m_cptr);
        return ptr;
      }
    }

    unsafe void DisposeUnmanaged()
    {
      ON_3dmGoo* pThis = m_ptr;
      // Only the writable pointer is ever freed. During shutdown the native heap is not touched,
      // and the memory is left to the process exit.
      if( null!=pThis && m_bDoDelete && !UnsafeNativeMethods.g_InShutDown )
      {
        UnsafeNativeMethods.ON_3dmGoo_Destruct(pThis);
        UnsafeNativeMethods.operator_delete(pThis);
      }
      // Clearing the flag and pointers makes a second Dispose a no-op instead of a double delete.
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
      GC.SuppressFinalize(this);
    }
    /// <summary>
    /// Same release as DisposeUnmanaged, without touching finalization.
    /// </summary>
    unsafe void DisposeUnmanagedNoSupressGC()
    {
      ON_3dmGoo* pThis = m_ptr;
      if( null!=pThis && m_bDoDelete && !UnsafeNativeMethods.g_InShutDown )
      {
        UnsafeNativeMethods.ON_3dmGoo_Destruct(pThis);
        UnsafeNativeMethods.operator_delete(pThis);
      }
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
    }

    public static unsafe On3dmGoo WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if(ptr==IntPtr.Zero)
        return null;
      // When isConst is set, doDelete is ignored; the result is read-only and never
      // frees the instance.
      if( isConst )
        return new On3dmGoo((ON_3dmGoo*) ptr.ToPointer(), owner);
      return new On3dmGoo((ON_3dmGoo*)ptr.ToPointer(), doDelete, owner);
    }

    public static unsafe On3dmGoo WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if(ptr==IntPtr.Zero)
        return null;
      if( isConst )
        return new On3dmGoo((ON_3dmGoo*) ptr.ToPointer(), null);
      return new On3dmGoo((ON_3dmGoo*)ptr.ToPointer(), doDelete, null);
    }

    /// <summary>
    /// Reads and writes the first four bytes of the native record. Values at or above 2^31
    /// round-trip unchanged through the unchecked int cast, e.g. 0x80000001 is stored as
    /// -2147483647 and read back as 0x80000001.
    /// </summary>
    public unsafe uint m_typecode
    {
      get {
        // Reads through m_cptr, so it works on read-only wrappers, but a disposed wrapper
        // dereferences null here.
        int rc = *(int*)m_cptr;
        return (uint)rc;
      }
      set {
        ON_3dmGoo* pThis = m_ptr;
        if( null==pThis )
          throw new ConstException("On3dmGoo", "property_m_typecode");
        *(int*)pThis = unchecked( (int)value);
      }
    }
    public unsafe int m_value
    {
      get {
        int rc = m_cptr->m_value;
        return rc;
      }
      set {
        ON_3dmGoo* pThis = m_ptr;
        if( null==pThis )
          throw new ConstException("On3dmGoo", "property_m_value");
        pThis->m_value = value;
      }
    }

    #region functions

    /// <summary>
    /// log is passed by ref only to reach its native pointer; the reference is never reassigned.
    /// </summary>
    public unsafe void Dump(ref OnTextLog log)
    {
      UnsafeNativeMethods.ON_3dmGoo_Dump(m_cptr, log.m_ptr);
    }
    #endregion

    protected virtual void Dispose(bool bDisposing)
    {
      // Both branches release the same native memory; only the explicit path also suppresses
      // finalization.
      if( bDisposing )// Dispose was called explicitly, clean up everything
        DisposeUnmanaged();
      else
      {
        // Clean up only unmanaged data
        DisposeUnmanagedNoSupressGC();
      }
    }

    ~On3dmGoo()
    {
      Dispose(false);
    }

    public void Dispose()
    {
      // Both calls suppress finalization; calling it twice is harmless.
      Dispose(true);
      GC.SuppressFinalize(this);
    }
  }
}
