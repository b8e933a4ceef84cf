/*
 * Wraps a native array of mesh topology edges for managed code through two pointers: m_cptr for
 * reads and m_ptr for changes. A const wrapper leaves m_ptr null, so every method that changes the
 * array, plus the public indexer, First and Last, throws ConstException. Count, Capacity and the
 * interface accessors still read through m_cptr. Counts and element slots are read straight from
 * the native struct fields, while reversal, capacity changes, append and insert go through
 * NativeMethods. Disposal frees the native array only when the wrapper holds delete ownership and
 * the module is not shutting down.
 */
using System;
using NurbsArrayEnumerators;

namespace MIROZO.OpenNURBS
{
public partial class ArrayOnMeshTopologyEdge: IArrayOnMeshTopologyEdge, IDisposable
{
#region STANDARD_CONSTRUCTORS

  
  /// <summary>
  /// To be used ONLY by API driver!
  /// </summary>
  internal unsafe NativeEdgeArray* m_ptr;
  /// <summary>
  /// To be used ONLY by API driver!
  /// </summary>
  internal unsafe NativeEdgeArray* m_cptr;
  /// <summary>
  /// Keeps the owner passed at construction referenced for as long as this wrapper lives.
  /// </summary>
  internal object m_pOwnerObject;
  /// <summary>
  /// When true, disposal destroys and deletes the array behind m_ptr; the constructors set it only
  /// in their non-const forms.
  /// </summary>
  internal bool m_bDoDelete;
  /// <summary>
  /// Creates an empty wrapper with both pointers null, so SetNativePointers can attach an array
  /// afterwards.
  /// </summary>
  protected unsafe ArrayOnMeshTopologyEdge(System.ValueType s) {
    m_ptr = null;
    m_cptr = null;
  }

  /// <summary>
  /// Const form: only m_cptr is set, so reads work but any call that checks m_ptr throws
  /// ConstException, and delete ownership is never taken.
  /// </summary>
  internal unsafe ArrayOnMeshTopologyEdge(NativeEdgeArray* ptr, System.Object owner)
  {
    m_cptr = ptr;
    m_ptr = null;
    m_bDoDelete = false;
    m_pOwnerObject = owner;
  }
  internal unsafe ArrayOnMeshTopologyEdge(NativeEdgeArray* ptr, bool handleDelete)
  {
    m_bDoDelete = handleDelete;
    m_ptr = ptr;
    m_cptr = ptr;
    m_pOwnerObject = null;
  }
  internal unsafe ArrayOnMeshTopologyEdge(NativeEdgeArray* ptr, bool handleDelete, System.Object owner)
  {
    m_bDoDelete = handleDelete;
    m_ptr = ptr;
    m_cptr = ptr;
    m_pOwnerObject = owner;
  }
  /// <summary>
  /// After this call, disposal no longer frees the native array, so it outlives this wrapper.
  /// </summary>
  internal virtual void ReleaseOwnership() {
    m_bDoDelete = false;
  }
  /// <summary>
  /// Sets both pointers with no checks; passing null for ptr turns the wrapper const.
  /// </summary>
  internal unsafe void SetPointers(NativeEdgeArray* cptr, NativeEdgeArray* ptr) {
    m_cptr = cptr;
    m_ptr = ptr;
  }
  protected void SetDoDeleteFlag( bool on ) { m_bDoDelete = on; }
  /// <summary>
  /// Attaches an array only once, to a wrapper whose pointers are both null; it returns false for
  /// IntPtr.Zero or if either pointer is already set.
  /// </summary>
  protected unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly) {
    if ((null != m_cptr) || (null != m_ptr) || (ptr == System.IntPtr.Zero))
      return false;
    m_cptr = (NativeEdgeArray*)ptr.ToPointer();
    if (!bConstOnly) m_ptr = (NativeEdgeArray*)ptr.ToPointer();
    return true;
  }
  protected void SetOwnerReference( System.Object owner ) { m_pOwnerObject = owner; }

  /// <summary>
  /// To be used ONLY by API driver!
  /// </summary>
  public unsafe System.IntPtr InternalPointer
  {
    // Returns m_cptr, which is set for const and non-const wrappers alike and is IntPtr.Zero after
    // disposal.
    get
    {
      System.IntPtr rc = new System.IntPtr(m_cptr);
      return rc;
    }
  }

  /// <summary>
  /// Returns null for IntPtr.Zero instead of a wrapper around a null pointer.
  /// </summary>
  public static unsafe ArrayOnMeshTopologyEdge WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, System.Object owner) {
    if (ptr == System.IntPtr.Zero)
      return null;
    // A const wrapper ignores doDelete, so it never frees the array, but it keeps the owner
    // referenced.
    if (isConst)
      return new ArrayOnMeshTopologyEdge((NativeEdgeArray*)ptr.ToPointer(), owner);
    return new ArrayOnMeshTopologyEdge((NativeEdgeArray*)ptr.ToPointer(), doDelete, owner);
  }

  public static unsafe ArrayOnMeshTopologyEdge WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete) {
    if (ptr == System.IntPtr.Zero)
      return null;
    if (isConst)
      return new ArrayOnMeshTopologyEdge((NativeEdgeArray*)ptr.ToPointer(), (System.Object)null);
    return new ArrayOnMeshTopologyEdge((NativeEdgeArray*)ptr.ToPointer(), doDelete, null);
  }
  #endregion STANDARD_CONSTRUCTORS
  #region member functions

  
  public unsafe int m_count { get { return m_cptr->m_count; } }
  public unsafe int m_capacity { get { return m_cptr->m_capacity; } }

  /// <summary>
  /// Zeroes count and capacity and drops the element pointer through field writes alone, with no
  /// native call, so Count() afterwards returns 0.
  /// </summary>
  public unsafe void EmergencyDestroy() 
    {
      NativeEdgeArray* pThis = m_ptr;
      if (null==pThis) throw new ConstException("ArrayOnMeshTopologyEdge","EmergencyDestroy");
      pThis->m_count = 0;
      pThis->m_capacity = 0;
      pThis->m_a = null;
    }



  public unsafe int Count( )
  {
    return m_cptr->m_count;
  }



  public unsafe int Capacity( )
  {
    return m_cptr->m_capacity;
  }



  /// <summary>
  /// Multiplies capacity by 16 after the cast to uint, so capacity 10 gives 160.
  /// </summary>
  public unsafe uint SizeOfArray( )
  {
    return ((uint)m_cptr->m_capacity)*16;
  }



  public unsafe void Reverse( )
  {
    NativeEdgeArray* pThis = m_ptr;
    if (null==pThis) throw new ConstException("ArrayOnMeshTopologyEdge","Reverse");
    NativeMethods.ON_MeshTopologyEdgeArray_Reverse(pThis);
  }



  /// <summary>
  /// Only grows: with capacity 8, Reserve(5) makes no call and Reserve(12) calls SetCapacity with
  /// 12.
  /// </summary>
  public unsafe void Reserve( int capacity )
  {
    NativeEdgeArray* pThis = m_ptr;
    if (null==pThis) throw new ConstException("ArrayOnMeshTopologyEdge","Reserve");
    if (pThis->m_capacity < capacity) {
      NativeMethods.ON_MeshTopologyEdgeArray_SetCapacity(pThis, capacity);
    }
  }



  public unsafe void Shrink( )
  {
    // sets capacity() = count()
    NativeEdgeArray* pThis = m_ptr;
    if (null==pThis) throw new ConstException("ArrayOnMeshTopologyEdge","Shrink");
    NativeMethods.ON_MeshTopologyEdgeArray_SetCapacity(pThis, pThis->m_count);
  }



  /// <summary>
  /// Writes the count field directly, with no native call; an out-of-range value is ignored
  /// silently, so with capacity 8 SetCount(10) leaves the count unchanged.
  /// </summary>
  public unsafe void SetCount( int count )
  {
    NativeEdgeArray* pThis = m_ptr;
    if (null==pThis) throw new ConstException("ArrayOnMeshTopologyEdge","SetCount");
    if (count>=0 &&  count<=pThis->m_capacity)
      pThis->m_count = count;
  }

  public unsafe void SetCapacity ( int capacity )
  {
    NativeEdgeArray* pThis = m_ptr;
    if (null==pThis) throw new ConstException("ArrayOnMeshTopologyEdge","SetCapacity");
    NativeMethods.ON_MeshTopologyEdgeArray_SetCapacity(pThis, capacity);
  }
  #endregion
  /// <summary>
  /// Reads through m_cptr, so it works on const wrappers; an index outside 0 to count-1 returns
  /// null rather than throwing.
  /// </summary>
  unsafe IOnMeshTopologyEdge IArrayOnMeshTopologyEdge.this[int index]
  {
    get
    {
      NativeEdgeArray* pThis = m_cptr;
      if((index >= 0 && index < pThis->m_count))
      {
        ON_MeshTopologyEdge* ptr = pThis->m_a + index;
        if (null!=ptr) return new OnMeshTopologyEdge(ptr, this);
      }
      return null;
    }
  }

  internal unsafe virtual IOnMeshTopologyEdge iFirst()
  {
    NativeEdgeArray* pThis = m_cptr;
    if(pThis->m_count > 0)
    {
      ON_MeshTopologyEdge* ptr = pThis->m_a;
      if (null!=ptr) return new OnMeshTopologyEdge(ptr, this);
    }
    return null;
  }
  IOnMeshTopologyEdge IArrayOnMeshTopologyEdge.First()
  {
    return iFirst();
  }
  internal unsafe virtual IOnMeshTopologyEdge iLast()
  {
    NativeEdgeArray* pThis = m_cptr;
    int count = pThis->m_count;
    if(count > 0)
    {
      ON_MeshTopologyEdge* ptr = pThis->m_a+(count-1);
      if (null!=ptr) return new OnMeshTopologyEdge(ptr, this);
    }
    return null;
  }
  IOnMeshTopologyEdge IArrayOnMeshTopologyEdge.Last()
  {
    return iLast();
  }

  /// <summary>
  /// Needs m_ptr, so it throws ConstException on a const wrapper even though it only reads.
  /// </summary>
  public unsafe OnMeshTopologyEdge this[int index] 
  { 
    get
    {
      NativeEdgeArray* pThis = m_ptr;
      if (null==pThis) throw new ConstException("ArrayOnMeshTopologyEdge","property_get");
      if((index >= 0 && index < pThis->m_count))
      {
        ON_MeshTopologyEdge* ptr = pThis->m_a + index;
        if (null!=ptr) return new OnMeshTopologyEdge(ptr, false, this);
      }
      return null;
    }
  }

  public unsafe OnMeshTopologyEdge First( )
  {
    NativeEdgeArray* pThis = m_ptr;
    if (null==pThis) throw new ConstException("ArrayOnMeshTopologyEdge","First");
    if(pThis->m_count > 0)
    {
      ON_MeshTopologyEdge* ptr = pThis->m_a;
      if (null!=ptr) return new OnMeshTopologyEdge(ptr, false, this);
    }
    return null;
  }

  public unsafe OnMeshTopologyEdge Last( )
  {
    NativeEdgeArray* pThis = m_ptr;
    if (null==pThis) throw new ConstException("ArrayOnMeshTopologyEdge","Last");
    int count = pThis->m_count;
    if(count > 0)
    {
      ON_MeshTopologyEdge* ptr = pThis->m_a+(count-1);
      if (null!=ptr) return new OnMeshTopologyEdge(ptr, false, this);
    }
    return null;
  }

  /// <summary>
  /// The argument must be an OnMeshTopologyEdge: another implementation throws InvalidCastException
  /// at the cast, and null fails when ConstNativePointer is read.
  /// </summary>
  public unsafe void Append( IOnMeshTopologyEdge val ) {
    NativeEdgeArray* pThis = m_ptr;
    if (null==pThis) throw new ConstException("ArrayOnMeshTopologyEdge","Append");
    OnMeshTopologyEdge pV = (OnMeshTopologyEdge)val;
    NativeMethods.ON_MeshTopologyEdgeArray_Append(pThis, pV.ConstNativePointer);
  }

  public unsafe void Insert(int index, IOnMeshTopologyEdge val) {
    NativeEdgeArray* pThis = m_ptr;
    if (null==pThis) throw new ConstException("ArrayOnMeshTopologyEdge","Insert");
    OnMeshTopologyEdge pV = (OnMeshTopologyEdge)val;
    NativeMethods.ON_MeshTopologyEdgeArray_Insert(pThis, index, pV.ConstNativePointer);
  }

  public virtual System.Collections.IEnumerator GetEnumerator()
  {
    return (System.Collections.IEnumerator) new ArrayOnMeshTopologyEdgeEnumerator(this);
  }


  private void OnDispose()
  {
    OnFinalize();
    GC.SuppressFinalize(this);
  }

  /// <summary>
  /// Frees only when there is a mutable pointer, delete ownership and no module shutdown; then it
  /// clears the flag and both pointers, so a second call does nothing.
  /// </summary>
  private unsafe void OnFinalize()
  {
    NativeEdgeArray* ptr = m_ptr;
    if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
    {
      Module1.ON_SimpleArray_Destroy(ptr);
      Module1.delete(ptr);
    }
    m_bDoDelete = false;
    m_ptr = null;
    m_cptr = null;
  }

  /// <summary>
  /// disposing true takes the OnDispose path, which also suppresses finalization; false runs
  /// OnFinalize alone.
  /// </summary>
  protected virtual void Dispose(bool disposing)
  {
    if (disposing) OnDispose();
    else
    {
      OnFinalize();
    }
  }

  public void Dispose()
  {
    Dispose(true);
    System.GC.SuppressFinalize(this);
  }


  } // ArrayOnMeshTopologyEdge

} // namespace
