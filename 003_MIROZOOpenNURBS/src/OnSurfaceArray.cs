/*
 * Wraps a native surface array behind two raw pointers: m_cptr for reads and m_ptr for writes,
 * where a null m_ptr marks a read-only view. Count, Capacity, the indexer and the field getters go
 * through m_cptr. Every method that changes the native array takes m_ptr and throws ConstException
 * when it is null. The public constructor allocates and owns a new native array. WrapNativePointer
 * and the internal constructors attach to an existing array with a chosen delete flag and an
 * optional owner object. Disposal frees the native array only when m_ptr is set and m_bDoDelete is
 * true, and then clears both pointers.
 */
namespace MIROZO.OpenNURBS
{
  using System;
  using System.Runtime.InteropServices;
  using System.Collections;
  using NurbsArrayEnumerators;

  /// <summary>
  /// <para>OnSurfaceArray is an open NURBS object.</para>
  /// </summary>
  public partial class OnSurfaceArray : IOnSurfaceArray , IDisposable 
  {
    /// <summary>
    /// Pointer used for every change to the native array. It is null when the wrapper is read-only,
    /// not yet attached, or disposed.
    /// </summary>
    internal unsafe ON_SurfaceArray* m_ptr;
    /// <summary>
    /// Pointer used for reads. It is set for both read-only and writable wrappers, so the getters
    /// work on either kind.
    /// </summary>
    internal unsafe ON_SurfaceArray* m_cptr;
    /// <summary>
    /// Holds a reference to the object passed as owner, which keeps that object reachable by the
    /// garbage collector while this wrapper is alive.
    /// </summary>
    internal object m_pOwnerObject;
    /// <summary>
    /// When true, FinalizeNative destroys and deletes the native array at disposal.
    /// </summary>
    internal bool m_bDoDelete;

    #region OnSurfaceArray constructor(s)

    /// <summary>
    /// <para>Initializes a new instance of the OnSurfaceArray class.</para>
    /// </summary>
    public OnSurfaceArray() : base()
    {
      unsafe
      {
        // An array created here belongs to this wrapper, so disposal will free it.
        m_bDoDelete = true;

        ON_SurfaceArray* ptr = null;
        ON_SurfaceArray* pThis = null;
        // Stays true only if an exception escapes before the try block finishes. In that case the
        // finally block deletes the native allocation that was already made, so it does not
        // outlive the failed constructor.
        bool bLinkException = true;
        try
        {
          pThis = (ON_SurfaceArray*)UnsafeNativeMethods.ON_SurfaceArray_New(16);
          // If allocation returned null, both pointers end up null and every mutating method will
          // throw ConstException.
          if (null != pThis)
          {
            ptr = UnsafeNativeMethods.ON_SurfaceArray_new(pThis, 0);
          }
          else
          {
            ptr = null;
          }
          bLinkException = false;
        }
        finally
        {
          if (bLinkException)
          {
            UnsafeNativeMethods.ON_SurfaceArray_delete(pThis);
          }
        }
        
        // Both pointers share one address, which makes this wrapper writable.
        m_ptr = ptr;
        m_cptr = ptr;
      }
    }

    /// <summary>
    /// Leaves both pointers null and m_bDoDelete at its default of false, so a derived class can
    /// attach a native object later through SetNativePointers.
    /// </summary>
    protected OnSurfaceArray(ValueType s) : base()
    {
      unsafe
    {
        m_ptr = null;
        m_cptr = null;
      }
    }

    #endregion

    #region child interitence constructors

    /// <summary>
    /// Read-only wrapper: only m_cptr is set, so every method that changes the array throws
    /// ConstException.
    /// </summary>
    internal unsafe OnSurfaceArray(ON_SurfaceArray* ptr, object owner) 
    {
      unsafe
      {
        m_cptr = ptr;
        m_ptr = null;

        // object does not "own" this pointer - we assume a parent object will delete when needed.
        m_bDoDelete = false; 
        m_pOwnerObject = owner;
      }
    }

    /// <summary>
    /// Writable wrapper with no owner; handleDelete decides whether disposal frees the native
    /// array.
    /// </summary>
    internal unsafe OnSurfaceArray(ON_SurfaceArray* ptr, bool handleDelete) 
    {
      unsafe
      {
        m_bDoDelete = handleDelete;
        m_ptr = ptr;
        m_cptr = ptr;
        m_pOwnerObject = null;
      }
    }

    internal unsafe OnSurfaceArray(ON_SurfaceArray* ptr, bool handleDelete, object owner) 
    {
      unsafe
      {
        m_bDoDelete = handleDelete;
        m_ptr = ptr;
        m_cptr = ptr;
        m_pOwnerObject = owner;
      }
    }

    #endregion

    #region Ownership

    /// <summary>
    /// After this call, FinalizeNative skips the native destroy and delete calls for this wrapper.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      unsafe
      {
        m_bDoDelete = false;
      }
    }

    #endregion

    #region pointers

    /// <summary>
    /// Sets both pointers directly with no checks. Passing a null ptr with a non-null cptr makes
    /// the wrapper read-only.
    /// </summary>
    internal unsafe void SetPointers(ON_SurfaceArray* cptr, ON_SurfaceArray* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    protected void SetDoDeleteFlag(bool on)
    {
      unsafe
      {
        m_bDoDelete = on;
      }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    protected bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      // Attaches only when this wrapper has no pointers yet and ptr is non-zero. For example, a
      // wrapper from the protected constructor given a valid ptr with bConstOnly true gets m_cptr
      // set, keeps m_ptr null, and returns true. A second call returns false and changes nothing.
      bool rc = false;
      unsafe
      {
      if (null == m_cptr && null == m_ptr && ptr != IntPtr.Zero)
        {
          m_cptr = (ON_SurfaceArray*)ptr;
          if( !bConstOnly )
            m_ptr = (ON_SurfaceArray*)ptr;
          rc = true;
          }
        }
      return rc;
    }

    protected void SetOwnerReference( Object owner )
    {
      m_pOwnerObject = owner;
    }
    
    /// <summary>
    /// <para>OnSurfaceArray InternalPointer property.</para>
    /// </summary>
    public IntPtr InternalPointer
    {
      // Returns the read pointer, which is set for both read-only and writable wrappers and is
      // IntPtr.Zero after disposal.
      get
      {
        IntPtr rc;
        unsafe
      {
          rc = new IntPtr(m_cptr);
        }
        return rc;
      }
    }

    public static OnSurfaceArray WrapNativePointer( IntPtr ptr, bool isConst, bool doDelete, Object owner)
    {
          // A zero pointer yields null rather than a wrapper.
          if( ptr == IntPtr.Zero )
        return null;
      OnSurfaceArray result;
      unsafe
      {
      // Const wraps never delete the native object, so doDelete is ignored on this
      // path.
      if( isConst )
          result = new OnSurfaceArray( (ON_SurfaceArray*)ptr, owner );
      else
          result = new OnSurfaceArray( (ON_SurfaceArray*)ptr, doDelete, owner );
      }
      return result;
    }

    public static OnSurfaceArray WrapNativePointer( IntPtr ptr, bool isConst, bool doDelete)      
        {
          if( ptr == IntPtr.Zero )
        return null;
      OnSurfaceArray result;
      unsafe
      {
      // Behaves like the four-argument overload with no owner object.
      if( isConst )
          result = new OnSurfaceArray( (ON_SurfaceArray*)ptr, null );
      else
          result = new OnSurfaceArray( (ON_SurfaceArray*)ptr, doDelete, null );
      }
      return result;
    }
    #endregion

    public int m_count
    {
      get
      {
        unsafe
      {
          // Reads the field straight from the native struct through m_cptr, so this works on
          // read-only wrappers.
          return m_cptr->m_count;
        }
      }
    }

    public int m_capacity
    {
      get
      {
        unsafe
      {
          return m_cptr->m_capacity;
        }
      }
    }

    /// <summary>
    /// <para>Resets count, capacity and array pointer without freeing memory.</para>
    /// </summary>
    public void EmergencyDestroy()
    {
      unsafe
      {
        if (null == m_ptr)
          throw new ConstException("OnSurfaceArray", "EmergencyDestroy");
        // Afterwards Count and Capacity read 0, since in a writable wrapper m_cptr points at the
        // same native struct being changed here.
        ON_SurfaceArray* ptr = m_ptr;
        ptr->m_count = 0;
        ptr->m_capacity = 0;
        ptr->m_a = null;
      }
    }

    public unsafe OnSurface this[int index]
    {
      get
      {
        // The lookup goes through m_cptr, and a null native result yields null instead of a
        // wrapper.
        ON_Surface* p = UnsafeNativeMethods.ON_SurfaceArray_Get(m_cptr, index);
        if (p == null)
          return null;
        // Elements follow this array's access mode. A read-only array yields read-only surfaces; a
        // writable one yields writable surfaces with a false delete flag. In both cases this array
        // is passed as the owner.
        return m_ptr == null ? new OnSurface(p, this) : new OnSurface(p, false, this);
      }
    }

    IOnSurface IOnSurfaceArray.this[int index] { get { return this[index]; } }

    /// <summary>
    /// Returns null on an empty array. First and Last both use Count, so with Count 3, Last returns
    /// this[2].
    /// </summary>
    public IOnSurface First() { return Count() > 0 ? this[0] : null; }

    public IOnSurface Last() { return Count() > 0 ? this[Count() - 1] : null; }

    /// <summary>
    /// <para>Check Count</para>
    /// </summary>
    public int Count()
    {
      unsafe
      {
        return m_cptr->m_count;
      }
    }

    /// <summary>
    /// <para>Check Capacity</para>
    /// </summary>
    public int Capacity()
    {
      unsafe
      {
        return m_cptr->m_capacity;
      }
    }

    public uint SizeOfArray()
    {
      unsafe
      {
        // Multiplies the capacity by 4 and casts the result to uint, so a capacity of 10 gives 40.
        return (uint)(4 * m_cptr->m_capacity);
      }
    }

    /// <summary>
    /// <para>Reverses the order of the surfaces.</para>
    /// </summary>
    public void Reverse()
    {
      unsafe
      {
        ON_SurfaceArray* ptr = m_ptr;
        if (null == ptr)
          throw new ConstException("OnSurfaceArray", "Reverse");
        UnsafeNativeMethods.ON_SurfaceArray_Reverse(ptr);
      }
    }

    /// <summary>
    /// <para>Reserve capacity surfaces.</para>
    /// </summary>
    /// <param name="capacity">
    /// <para>surface capacity.</para>
    /// </param>
    public void Reserve(int capacity)
    {
      unsafe
      {
        ON_SurfaceArray* ptr = m_ptr;
        if (null == ptr)
          throw new ConstException("OnSurfaceArray", "Reserve");
        // Capacity only grows here. With capacity 8, Reserve(5) makes no native call, while
        // Reserve(20) passes 20 to the native SetCapacity.
        if (ptr->m_capacity < capacity)
          UnsafeNativeMethods.ON_SurfaceArray_SetCapacity(ptr, capacity);
      }
    }

    /// <summary>
    /// <para>Set capacity() to Count().</para>
    /// </summary>
    public void Shrink()
    {
      unsafe
      {
        ON_SurfaceArray* ptr = m_ptr;
        if (null == ptr)
          throw new ConstException("OnSurfaceArray", "Shrink");
        // Passes the current count as the new capacity, so a count of 3 with capacity 16 asks for
        // capacity 3.
        UnsafeNativeMethods.ON_SurfaceArray_SetCapacity(ptr, ptr->m_count);
      }
    }

    /// <summary>
    /// <para>Destroys the object.</para>
    /// </summary>
    public void Destroy()
    {
      unsafe
      {
        ON_SurfaceArray* ptr = m_ptr;
        if (null == ptr)
          throw new ConstException("OnSurfaceArray", "Destroy");
        UnsafeNativeMethods.ON_SurfaceArray_Destroy(ptr);
      }
    }

    /// <summary>
    /// <para>Sets Count() to count when it lies between 0 and Capacity().</para>
    /// </summary>
    /// <param name="count">
    /// <para>new count</para>
    /// </param>
    public void SetCount(int count)
    {
      unsafe
      {
        ON_SurfaceArray* ptr = m_ptr;
        if (null == ptr)
          throw new ConstException("OnSurfaceArray", "SetCount");
        // Out-of-range values are ignored without error. With capacity 10, SetCount(12) and
        // SetCount(-1) leave the count unchanged, while SetCount(0) sets it to 0.
        if (0 <= count && count <= ptr->m_capacity)
          ptr->m_count = count;
      }
    }

    /// <summary>
    /// <para>Sets the capacity.</para>
    /// </summary>
    /// <param name="capacity">
    /// <para> new capacity</para>
    /// </param>
    public void SetCapacity(int capacity)
    {
      unsafe
      {
        ON_SurfaceArray* ptr = m_ptr;
        if (null == ptr)
          throw new ConstException("OnSurfaceArray", "SetCapacity");
        UnsafeNativeMethods.ON_SurfaceArray_SetCapacity(ptr, capacity);
      }
    }

    /// <summary>
    /// <para>Returns Enumerator.</para>
    /// </summary>
    public virtual IEnumerator GetEnumerator()
    {
      // The enumerator is handed this wrapper, so it works from the same native pointers.
      return new SurfaceArrayEnumerator(this);
    }

    private void Destruct()
    {
      // Runs native cleanup first, then stops the finalizer from running the same cleanup again.
      FinalizeNative();
      GC.SuppressFinalize(this);
    }

    private unsafe void FinalizeNative()
    {
      ON_SurfaceArray* ptr = m_ptr;
      // Native cleanup runs only when the wrapper is writable, owns the array, and
      // Module1.g_InShutDown is false. Destroy is called on the array before delete frees it.
      if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
      {
        UnsafeNativeMethods.ON_SurfaceArray_Destroy(ptr);
        UnsafeNativeMethods.ON_SurfaceArray_delete(ptr);
      }
      // The fields are cleared in every case, so a second call makes no native calls.
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
    }

    protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
    {
      // The explicit path also suppresses finalization; the other path only runs FinalizeNative.
      if (disposing)
      {
        Destruct();
      }
      else
      {
        FinalizeNative();
      }
    }

    /// <summary>
    /// Implement IDisposable.
    /// Do not make this method virtual.
    /// A derived class should not be able to override this method.
    /// </summary>
    public void Dispose()
    {
      Dispose(true);
      System.GC.SuppressFinalize(this);
    }

  };
}
