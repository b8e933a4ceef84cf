using System;
using System.Collections;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public unsafe partial class OnCurveArray : IOnCurveArray, IDisposable
  {
    internal ON_CurveArray* m_ptr;  // handle to native unmanaged memory from which a non-const value would be returned.
    internal ON_CurveArray* m_cptr; // pointer to unmanaged memory from which a const value would be returned
    internal object m_pOwnerObject;
    internal bool m_bDoDelete;

    public OnCurveArray()
    {
      m_bDoDelete = true;
      ON_CurveArray* p = NetToCpp_ON_CurveArray_new();
      m_ptr = p;
      m_cptr = p;
    }
  
    /// <summary>
    /// Builds a wrapper with no native array and delete flag false; a derived class can attach one
    /// later through SetNativePointers.
    /// </summary>
    protected OnCurveArray(ValueType s)
    {
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// For internal use only, this is how returned values are wrapped to C#.
    /// IsolatedMemory is accessed through the Const version of the pointer.
    /// </summary>
    internal OnCurveArray( ON_CurveArray* ptr, object owner )
    {
      // Only the const pointer is set, so this wrapper is read-only, and it keeps the owner
      // referenced so the owner outlives the borrowed memory.
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Wrap a native pointer for internal use.
    /// IsolatedMemory is accessed through the non-Const version of the pointer.
    /// </summary>
    internal OnCurveArray( ON_CurveArray* ptr, bool handleDelete )
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal OnCurveArray( ON_CurveArray* ptr, bool handleDelete, object owner )
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Make it so native resources are NOT deleted when this object is finalized.
    /// </summary>
    internal virtual void ReleaseOwnership() { m_bDoDelete = false; }

    internal void SetPointers( ON_CurveArray* cptr, ON_CurveArray* ptr )
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    /// <param name="on">If true, then delete native resources when the object is going away.</param>
    protected void SetDoDeleteFlag( bool on ) { m_bDoDelete = on; }

    /// <param name="bConstOnly">If true, only set a const pointer.</param>
    protected bool SetNativePointers( IntPtr ptr, bool bConstOnly )
    {
      bool rc = false;

      // Pointers can be set only once, on a wrapper whose pointers are both still zero, and never
      // to a zero pointer; otherwise nothing changes and false is returned.
      if( null == m_cptr && null == m_ptr && ptr != IntPtr.Zero ) {
        m_cptr = (ON_CurveArray*)ptr;

        // When bConstOnly is set, m_ptr stays zero, so every mutating method on this wrapper
        // throws ConstException.
        if( !bConstOnly ) {
          m_ptr = (ON_CurveArray*)ptr;
        }

        rc = true;
      }

      return rc;
    }

    /// <param name="owner">An instance of an object that is associated with the memory of this class.</param>
    protected void SetOwnerReference( object owner ) { m_pOwnerObject = owner; }

    #region INTERNAL CLASS PROPERTIES

    public IntPtr InternalPointer { get { return (IntPtr)m_cptr; } }
    #endregion

    #region FACTORY METHODS

  /// <summary>
   /// Internal method provided to support returning objects from non-void function calls in C#.
   /// </summary>
    public static OnCurveArray WrapNativePointer( IntPtr ptr, bool isConst, bool doDelete, object owner )
    {
      if (IntPtr.Zero == ptr) {
        return null;
      }

      // A const wrapper never deletes the native memory and drops doDelete.
      return isConst ? new OnCurveArray((ON_CurveArray*)ptr, owner) : new OnCurveArray((ON_CurveArray*)ptr, doDelete, owner);
    }

    public static OnCurveArray WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if (IntPtr.Zero == ptr) {
        return null;
      }

      return isConst ? new OnCurveArray((ON_CurveArray*)ptr, null) : new OnCurveArray((ON_CurveArray*)ptr, doDelete, null);
    }
    #endregion

    #region PROPERTIES
    /// <summary>
    /// Reads the count straight from native memory at byte offset 8, so it only works while the
    /// native layout keeps the count there; offset 12 holds the capacity.
    /// </summary>
    public int m_count { get { return Marshal.ReadInt32( (IntPtr)m_cptr, 8 ); } } 
    public int m_capacity { get { return Marshal.ReadInt32( (IntPtr)m_cptr, 12 ); } } 
    #endregion

    #region METHODS
    public void EmergencyDestroy()
    {
      // A zero m_ptr marks a read-only wrapper, so mutation is refused before any native call.
      var my_ptr = m_ptr;
      if( null == my_ptr ) {
        throw new ConstException("OnCurveArray", "EmergencyDestroy");
      }
      // Zeroes count, capacity and the field at offset 4 without freeing anything, so the native
      // buffer is left behind and the array reads as empty.
      Marshal.WriteInt32( (IntPtr)my_ptr, 8, 0 );
      Marshal.WriteInt32( (IntPtr)my_ptr, 12, 0 );
      Marshal.WriteInt32( (IntPtr)my_ptr, 4, 0 );
    }

    public int Count() { return Marshal.ReadInt32( (IntPtr)m_cptr, 8 ); } 

    public OnCurve this[int index]
    {
      get
      {
        ON_Curve* p = UnsafeNativeMethods.ON_CurveArray_Get( m_cptr, index );
        if( p == null ) return null;
        return m_ptr == null ? new OnCurve( p, this ) : new OnCurve( p, false, this );
      }
    }

    IOnCurve IOnCurveArray.this[int index] { get { return this[index]; } }

    public int Capacity() { return Marshal.ReadInt32( (IntPtr)m_cptr, 12 ); } 

    /// <summary>
    /// Capacity times 4 bytes, e.g. a capacity of 10 gives 40; the result counts only the slot
    /// storage.
    /// </summary>
    public uint SizeOfArray() { return (uint)(Marshal.ReadInt32( (IntPtr)m_cptr, 12 ) << 2); } 

    public void Reverse() 
    { 
      var my_ptr = m_ptr;
      if( null == my_ptr ) {
        throw new ConstException("OnCurveArray", "Reverse");
      }
      ON_CurveArray_Reverse( my_ptr ); 
    }

    public void Reserve( int capacity ) 
    { 
      var my_ptr = m_ptr;
      if( null == my_ptr ) {
        throw new ConstException("OnCurveArray", "Reserve");
      }
      // Only grows: a request at or below the current capacity does nothing, so Reserve never
      // shrinks the array.
      if( Marshal.ReadInt32( (IntPtr)my_ptr, 12 ) < capacity ) {
        ON_CurveArray_SetCapacity( my_ptr, capacity ); 
      }
    }

    public void Shrink() 
    { 
      var my_ptr = m_ptr;
      if( null == my_ptr ) {
        throw new ConstException("OnCurveArray", "Shrink");
      }
      // Sets the capacity to the current count, so an empty array ends up with capacity zero.
      ON_CurveArray_SetCapacity( my_ptr, Marshal.ReadInt32( (IntPtr)my_ptr, 8 ) ); 
    }

    public void Destroy() 
    { 
      var my_ptr = m_ptr;
      if( null == my_ptr ) {
        throw new ConstException("OnCurveArray", "Destroy");
      }
      ON_CurveArray_Destroy( my_ptr ); 
    }

    public void SetCount( int count ) 
    { 
      var my_ptr = m_ptr;
      if( null == my_ptr ) {
        throw new ConstException("OnCurveArray", "SetCount");
      }
      // Out-of-range counts, whether negative or above the capacity, are ignored silently, and the
      // new count is written directly without calling native code.
      if( count >= 0 && count <= Marshal.ReadInt32( (IntPtr)my_ptr, 12 ) ) {
        Marshal.WriteInt32( (IntPtr)my_ptr, 8, count );
      }
    }

    public void SetCapacity( int capacity ) 
    { 
      var my_ptr = m_ptr;
      if( null == my_ptr ) {
        throw new ConstException("OnCurveArray", "SetCapacity");
      }
      ON_CurveArray_SetCapacity( my_ptr, capacity ); 
    }
    #endregion


      public virtual IEnumerator GetEnumerator()
      {
        return new NurbsArrayEnumerators.CurveArrayEnumerator(this);
      }
    

    private static ON_CurveArray* NetToCpp_ON_CurveArray_new() => OnNative.ON_CurveArray_New();

    private static void ON_CurveArray_Reverse( ON_CurveArray* cppthis ) => OnNative.ON_CurveArray_Reverse(cppthis);

    private static void ON_CurveArray_Destroy( ON_CurveArray* cppthis ) => OnNative.ON_CurveArray_Destroy(cppthis);

    private static void ON_CurveArray_SetCapacity( ON_CurveArray* cppthis, int capacity ) => OnNative.ON_CurveArray_SetCapacity(cppthis, capacity);

  #region IDISPOSABLE SUPPORT
    private void OnDestruct()
    {
      OnFinalize();
      GC.SuppressFinalize(this);
    }

    private unsafe void OnFinalize()
    {
      ON_CurveArray* ptr = m_ptr;
      if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
      {
        ON_CurveArray_Destroy(ptr);
        Module1.delete(ptr);
      }
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
    }

    ///<summary>
    ///Shared finalization code for deterministic delete and IDisposable finalizer.
    ///</summary>
    protected virtual void Dispose(bool disposing)
    {
      // Explicit disposal runs OnDestruct, while the finalizer path runs OnFinalize.
      if (disposing)
      {
        OnDestruct();
      }
      else
      {
        OnFinalize();
      }
    }

    ///<summary>
    ///IDisposable called at deterministic finalization, delegates to Dispose(true)
    ///</summary>
    public void Dispose()
    {
      Dispose(true);
      // Dispose has already done the cleanup, so finalization is not needed.
      GC.SuppressFinalize(this);
    }
    #endregion

    public unsafe IOnCurve First()
    {
      ON_Curve* p = UnsafeNativeMethods.ON_CurveArray_First(m_cptr);
      return p == null ? null : new OnCurve(p, true, null);
    }

    public unsafe IOnCurve Last()
    {
      ON_Curve* p = UnsafeNativeMethods.ON_CurveArray_Last(m_cptr);
      return p == null ? null : new OnCurve(p, true, null);
    }
  }
}
