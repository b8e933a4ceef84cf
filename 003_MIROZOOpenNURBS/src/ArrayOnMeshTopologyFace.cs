/*
 * Wraps a native array of mesh topology faces behind m_cptr for reads and m_ptr for changes, just
 * as the edge array wrapper does. A const wrapper with m_ptr null throws ConstException from every
 * method that changes the array and from get_Item, First and Last, while the interface accessors
 * and the ValueAt getter read through m_cptr. Faces can be exchanged as OnMeshTopologyFace
 * wrappers that point into the array, or copied field by field to and from MeshTopologyFace values
 * through the ValueAt indexer and the value overload of Append. Disposal frees the native array
 * only when the wrapper holds delete ownership and the module is not shutting down.
 */
using System;
using NurbsArrayEnumerators;

using MIROZO.OpenNURBS.ValueTypes;

namespace MIROZO.OpenNURBS
{
public partial class ArrayOnMeshTopologyFace: IArrayOnMeshTopologyFace, IDisposable
{
#region STANDARD_CONSTRUCTORS

  
  /// <summary>
  /// To be used ONLY by API driver!
  /// </summary>
  internal unsafe NativeFaceArray* m_ptr;
  /// <summary>
  /// To be used ONLY by API driver!
  /// </summary>
  internal unsafe NativeFaceArray* m_cptr;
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
  /// Creates an empty wrapper with both pointers null, ready for SetNativePointers.
  /// </summary>
  protected unsafe ArrayOnMeshTopologyFace(System.ValueType s) {
    m_ptr = null;
    m_cptr = null;
  }

  /// <summary>
  /// Const form: only m_cptr is set, so reads work, calls that check m_ptr throw ConstException,
  /// and delete ownership is never taken.
  /// </summary>
  internal unsafe ArrayOnMeshTopologyFace(NativeFaceArray* ptr, System.Object owner)
  {
    m_cptr = ptr;
    m_ptr = null;
    m_bDoDelete = false;
    m_pOwnerObject = owner;
  }
  internal unsafe ArrayOnMeshTopologyFace(NativeFaceArray* ptr, bool handleDelete)
  {
    m_bDoDelete = handleDelete;
    m_ptr = ptr;
    m_cptr = ptr;
    m_pOwnerObject = null;
  }
  internal unsafe ArrayOnMeshTopologyFace(NativeFaceArray* ptr, bool handleDelete, System.Object owner)
  {
    m_bDoDelete = handleDelete;
    m_ptr = ptr;
    m_cptr = ptr;
    m_pOwnerObject = owner;
  }
  internal virtual void ReleaseOwnership() {
    m_bDoDelete = false;
  }
  internal unsafe void SetPointers(NativeFaceArray* cptr, NativeFaceArray* ptr) {
    m_cptr = cptr;
    m_ptr = ptr;
  }
  protected void SetDoDeleteFlag( bool on ) { m_bDoDelete = on; }
  /// <summary>
  /// Attaches an array only to a wrapper with both pointers null; it returns false for IntPtr.Zero
  /// or if either pointer is already set.
  /// </summary>
  protected unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly) {
    if ((null != m_cptr) || (null != m_ptr) || (ptr == System.IntPtr.Zero))
      return false;
    m_cptr = (NativeFaceArray*)ptr.ToPointer();
    if (!bConstOnly) m_ptr = (NativeFaceArray*)ptr.ToPointer();
    return true;
  }
  protected void SetOwnerReference( System.Object owner ) { m_pOwnerObject = owner; }

  /// <summary>
  /// To be used ONLY by API driver!
  /// </summary>
  public unsafe System.IntPtr InternalPointer
  {
    get
    {
      System.IntPtr rc = new System.IntPtr(m_cptr);
      return rc;
    }
  }

  /// <summary>
  /// Returns null for IntPtr.Zero instead of a wrapper around a null pointer.
  /// </summary>
  public static unsafe ArrayOnMeshTopologyFace WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, System.Object owner) {
    if (ptr == System.IntPtr.Zero)
      return null;
    // A const wrapper ignores doDelete, so it never frees the array, but it keeps the owner
    // referenced.
    if (isConst)
      return new ArrayOnMeshTopologyFace((NativeFaceArray*)ptr.ToPointer(), owner);
    return new ArrayOnMeshTopologyFace((NativeFaceArray*)ptr.ToPointer(), doDelete, owner);
  }

  public static unsafe ArrayOnMeshTopologyFace WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete) {
    if (ptr == System.IntPtr.Zero)
      return null;
    if (isConst)
      return new ArrayOnMeshTopologyFace((NativeFaceArray*)ptr.ToPointer(), (System.Object)null);
    return new ArrayOnMeshTopologyFace((NativeFaceArray*)ptr.ToPointer(), doDelete, null);
  }
  #endregion STANDARD_CONSTRUCTORS
  #region member functions

  
  public unsafe int m_count { get { return m_cptr->m_count; } }
  public unsafe int m_capacity { get { return m_cptr->m_capacity; } }

  /// <summary>
  /// Zeroes count and capacity and drops the element pointer through field writes alone, with no
  /// native call.
  /// </summary>
  public unsafe void EmergencyDestroy() 
    {
      NativeFaceArray* pThis = m_ptr;
      if (null==pThis) throw new ConstException("ArrayOnMeshTopologyFace","EmergencyDestroy");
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
  /// Multiplies capacity by 20 after the cast to uint, so capacity 10 gives 200.
  /// </summary>
  public unsafe uint SizeOfArray( )
  {
    return ((uint)m_cptr->m_capacity)*20;
  }



  public unsafe void Reverse( )
  {
    NativeFaceArray* pThis = m_ptr;
    if (null==pThis) throw new ConstException("ArrayOnMeshTopologyFace","Reverse");
    NativeMethods.ON_MeshTopologyFaceArray_Reverse(pThis);
  }



  /// <summary>
  /// Only grows: with capacity 8, Reserve(5) makes no call and Reserve(12) calls SetCapacity with
  /// 12.
  /// </summary>
  public unsafe void Reserve( int capacity )
  {
    NativeFaceArray* pThis = m_ptr;
    if (null==pThis) throw new ConstException("ArrayOnMeshTopologyFace","Reserve");
    if (pThis->m_capacity < capacity) {
      NativeMethods.ON_MeshTopologyFaceArray_SetCapacity(pThis, capacity);
    }
  }



  public unsafe void Shrink( )
  {
    // sets capacity() = count()
    NativeFaceArray* pThis = m_ptr;
    if (null==pThis) throw new ConstException("ArrayOnMeshTopologyFace","Shrink");
    NativeMethods.ON_MeshTopologyFaceArray_SetCapacity(pThis, pThis->m_count);
  }



  /// <summary>
  /// Changes only the count field; values below 0 or above capacity are ignored without error, so
  /// with capacity 4 SetCount(6) does nothing.
  /// </summary>
  public unsafe void SetCount( int count )
  {
    NativeFaceArray* pThis = m_ptr;
    if (null==pThis) throw new ConstException("ArrayOnMeshTopologyFace","SetCount");
    if (count>=0 &&  count<=pThis->m_capacity)
      pThis->m_count = count;
  }

  public unsafe void SetCapacity ( int capacity )
  {
    NativeFaceArray* pThis = m_ptr;
    if (null==pThis) throw new ConstException("ArrayOnMeshTopologyFace","SetCapacity");
    NativeMethods.ON_MeshTopologyFaceArray_SetCapacity(pThis, capacity);
  }
  #endregion
  /// <summary>
  /// Reads through m_cptr, so it works on const wrappers, and it returns null for an index outside
  /// 0 to count-1.
  /// </summary>
  internal unsafe IOnMeshTopologyFace get_iDefault(int index)
  {
    {
      NativeFaceArray* pThis = m_cptr;
      if((index >= 0 && index < pThis->m_count))
      {
        ON_MeshTopologyFace* ptr = pThis->m_a + index;
        if (null!=ptr) return new OnMeshTopologyFace(ptr, this);
      }
      return null;
    }
  }

  internal unsafe virtual IOnMeshTopologyFace iFirst()
  {
    NativeFaceArray* pThis = m_cptr;
    if(pThis->m_count > 0)
    {
      ON_MeshTopologyFace* ptr = pThis->m_a;
      if (null!=ptr) return new OnMeshTopologyFace(ptr, this);
    }
    return null;
  }
  IOnMeshTopologyFace IArrayOnMeshTopologyFace.First()
  {
    return iFirst();
  }
  internal unsafe virtual IOnMeshTopologyFace iLast()
  {
    NativeFaceArray* pThis = m_cptr;
    int count = pThis->m_count;
    if(count > 0)
    {
      ON_MeshTopologyFace* ptr = pThis->m_a+(count-1);
      if (null!=ptr) return new OnMeshTopologyFace(ptr, this);
    }
    return null;
  }
  IOnMeshTopologyFace IArrayOnMeshTopologyFace.Last()
  {
    return iLast();
  }

  /// <summary>
  /// Same lookup as get_iDefault but through m_ptr, so it throws ConstException on a const wrapper.
  /// </summary>
  public unsafe OnMeshTopologyFace get_Item(int index) 
  { 
    NativeFaceArray* pThis = m_ptr;
    if (null==pThis) throw new ConstException("ArrayOnMeshTopologyFace","property_get");
    if((index >= 0 && index < pThis->m_count))
    {
      ON_MeshTopologyFace* ptr = pThis->m_a + index;
      if (null!=ptr) return new OnMeshTopologyFace(ptr, false, this);
    }
    return null;
  }

  public unsafe OnMeshTopologyFace First( )
  {
    NativeFaceArray* pThis = m_ptr;
    if (null==pThis) throw new ConstException("ArrayOnMeshTopologyFace","First");
    if(pThis->m_count > 0)
    {
      ON_MeshTopologyFace* ptr = pThis->m_a;
      if (null!=ptr) return new OnMeshTopologyFace(ptr, false, this);
    }
    return null;
  }

  public unsafe OnMeshTopologyFace Last( )
  {
    NativeFaceArray* pThis = m_ptr;
    if (null==pThis) throw new ConstException("ArrayOnMeshTopologyFace","Last");
    int count = pThis->m_count;
    if(count > 0)
    {
      ON_MeshTopologyFace* ptr = pThis->m_a+(count-1);
      if (null!=ptr) return new OnMeshTopologyFace(ptr, false, this);
    }
    return null;
  }

  /// <summary>
  /// Lets NativeMethods add a new element, then fills it in place: get_TopEdgeIndex(0) to (3) go
  /// into vi0 to vi3, and the value's indexer [0] to [3] into sides0 to sides3.
  /// </summary>
  public unsafe void Append( MeshTopologyFace topologyFace ) {
    NativeFaceArray* pThis = m_ptr;
    if (null==pThis) throw new ConstException("ArrayOnMeshTopologyFace","Append");
    ON_MeshTopologyFace* mtf = NativeMethods.ON_MeshTopologyFaceArray_AppendNew(pThis);
    mtf->vi0 = topologyFace.get_TopEdgeIndex(0);
    mtf->vi1 = topologyFace.get_TopEdgeIndex(1);
    mtf->vi2 = topologyFace.get_TopEdgeIndex(2);
    mtf->vi3 = topologyFace.get_TopEdgeIndex(3);
    mtf->sides0 = topologyFace[0];
    mtf->sides1 = topologyFace[1];
    mtf->sides2 = topologyFace[2];
    mtf->sides3 = topologyFace[3];
  }

  /// <summary>
  /// The argument must be an OnMeshTopologyFace: another implementation throws
  /// InvalidCastException, and null fails when ConstNativePointer is read.
  /// </summary>
  public unsafe void Append( IOnMeshTopologyFace val ) {
    NativeFaceArray* pThis = m_ptr;
    if (null==pThis) throw new ConstException("ArrayOnMeshTopologyFace","Append");
    OnMeshTopologyFace pV = (OnMeshTopologyFace)val;
    NativeMethods.ON_MeshTopologyFaceArray_Append(pThis, pV.ConstNativePointer);
  }

  public unsafe void Insert(int index, IOnMeshTopologyFace val) {
    NativeFaceArray* pThis = m_ptr;
    if (null==pThis) throw new ConstException("ArrayOnMeshTopologyFace","Insert");
    OnMeshTopologyFace pV = (OnMeshTopologyFace)val;
    NativeMethods.ON_MeshTopologyFaceArray_Insert(pThis, index, pV.ConstNativePointer);
  }

  public virtual System.Collections.IEnumerator GetEnumerator()
  {
    return (System.Collections.IEnumerator) new ArrayOnMeshTopologyFaceEnumerator(this);
  }

  /// <summary>
  /// Exposed to other languages under the name ValueAt; it copies whole faces by value rather than
  /// handing out wrappers that point into the array.
  /// </summary>
  [System.Runtime.CompilerServices.IndexerName("ValueAt")]
  public unsafe MIROZO.OpenNURBS.ValueTypes.MeshTopologyFace this[int index] 
  { 
    get
    {
      // The getter reads through m_cptr, so it works on const wrappers, and it returns a
      // MeshTopologyFace built from the element pointer.
      NativeFaceArray* pThis = m_cptr;
      if((index >= 0 && index < pThis->m_count)){
        ON_MeshTopologyFace* ptr = pThis->m_a + index;
        if (null!= ptr){
          MIROZO.OpenNURBS.ValueTypes.MeshTopologyFace rc = new MIROZO.OpenNURBS.ValueTypes.MeshTopologyFace(ptr);
          return rc;
        }
      }
      // Unlike the other accessors, which return null, ValueAt throws for an out-of-range index;
      // with count 3, index 3 lands here.
      throw new System.IndexOutOfRangeException();
    }  
    set
    {
      // Writing needs m_ptr; it overwrites all eight fields of the existing element with the same
      // mapping as the value overload of Append.
      NativeFaceArray* pThis = m_ptr;
      if (null==pThis) throw new ConstException("ArrayOnMeshTopologyFace","property_ValueAt");
      if((index >= 0 && index < pThis->m_count)){
        ON_MeshTopologyFace* ptr = pThis->m_a + index;
        if (null!= ptr){
          ptr->vi0 = value.get_TopEdgeIndex(0);
          ptr->vi1 = value.get_TopEdgeIndex(1);
          ptr->vi2 = value.get_TopEdgeIndex(2);
          ptr->vi3 = value.get_TopEdgeIndex(3);
          ptr->sides0 = value[0];
          ptr->sides1 = value[1];
          ptr->sides2 = value[2];
          ptr->sides3 = value[3];
          return;
        }
      }
      throw new System.IndexOutOfRangeException();
    }  
  }

  private void OnDispose()
  {
    OnFinalize();
    GC.SuppressFinalize(this);
  }

  /// <summary>
  /// Frees only when there is a mutable pointer, delete ownership and no module shutdown; it then
  /// clears the flag and both pointers, so repeated calls are harmless.
  /// </summary>
  private unsafe void OnFinalize()
  {
    NativeFaceArray* ptr = m_ptr;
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


  } // ArrayOnMeshTopologyFace

} // namespace
