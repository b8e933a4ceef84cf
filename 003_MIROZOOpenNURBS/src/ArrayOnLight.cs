using System;
using System.Runtime.InteropServices;
using NurbsArrayEnumerators;

namespace MIROZO.OpenNURBS
{
 public partial class ArrayOnLight : IArrayOnLight, IDisposable
 {
  /// <summary>
  /// A null m_ptr marks a read-only wrapper. Every mutating member checks it and throws
  /// ConstException, while readers go through m_cptr and never touch m_ptr.
  /// </summary>
  internal unsafe NativeHandle* m_ptr; // non-const pointer to the native ON_Light array
  internal unsafe NativeHandle* m_cptr; // const pointer to the native ON_Light array
  internal object m_pOwnerObject;
  internal bool m_bDoDelete; // if true, ~m_ptr is called

  protected ArrayOnLight( ValueType s)
  {
   unsafe
   {
    m_ptr = null;
    m_cptr = null;
   }
  }

  public unsafe ArrayOnLight() : this((NativeHandle*)Module1.@new(16u), true, null) { }

  /// <summary>
  /// Wraps the array read-only: m_ptr stays null, so every mutator throws, and m_bDoDelete is
  /// false. Holding owner keeps the object that owns the native memory from being collected while
  /// this wrapper is alive.
  /// </summary>
  internal unsafe ArrayOnLight(NativeHandle *ptr, object owner)
  {
   m_cptr = ptr;
   m_ptr = null;
   m_bDoDelete = false;
   m_pOwnerObject = owner; // set this so we keep it alive while in use
  }

  /// <summary>
  /// The array is writable here and has no owner reference, so the native memory must outlive this
  /// wrapper unless handleDelete is true.
  /// </summary>
  internal unsafe ArrayOnLight(NativeHandle* ptr, bool handleDelete)
  {
   m_bDoDelete = handleDelete;
   m_ptr = ptr;
   m_cptr = ptr;
   m_pOwnerObject = null;
  }

  internal unsafe ArrayOnLight(NativeHandle* ptr, bool handleDelete, object owner)
  {
   m_bDoDelete = handleDelete;
   m_ptr = ptr;
   m_cptr = ptr;
   m_pOwnerObject = owner;
  }

  /// <summary>
  /// Clearing the flag stops disposal from freeing the native array once another object has taken
  /// charge of it.
  /// </summary>
  internal virtual void ReleaseOwnership()
  {
   m_bDoDelete = false;
  }

  internal unsafe void SetPointers(NativeHandle* cptr, NativeHandle* ptr)
  {
   m_cptr = cptr;
   m_ptr = ptr;
  }

  protected void SetDoDeleteFlag(bool on)
  {
   m_bDoDelete = on;
  }

  /// <summary>
  /// This binds only once, and only to a wrapper that has no pointers yet and a non-zero ptr.
  /// Otherwise it returns false and leaves the state as it was. With bConstOnly, m_ptr stays null
  /// and the wrapper is read-only.
  /// </summary>
  protected unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly)
  {
   if ((null != m_cptr) || (null != m_ptr) || (ptr== System.IntPtr.Zero))
    return false;
   m_cptr = (NativeHandle*)ptr.ToPointer();
   if (!bConstOnly)
    m_ptr = (NativeHandle*)ptr.ToPointer();
   return true;
  }

  protected void SetOwnerReference(object owner)
  {
   m_pOwnerObject = owner;
  }

  public unsafe System.IntPtr InternalPointer
  {
   get
   {
    // Reads m_cptr, which is set in every constructor, so a read-only wrapper also reports its
    // address.
    System.IntPtr rc = new System.IntPtr(m_cptr);
    return rc;
   }
  }

  /// <summary>
  /// A zero pointer gives null, not a wrapper. When isConst is true, doDelete is
  /// ignored, so a const wrapper never deletes but keeps the owner.
  /// </summary>
  public static unsafe ArrayOnLight WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
  {
   if (ptr == System.IntPtr.Zero)
    return null;
   if (isConst)
    return new ArrayOnLight((NativeHandle*)ptr.ToPointer(), owner);
   return new ArrayOnLight((NativeHandle*)ptr.ToPointer(), doDelete, owner);
  }

  /// <summary>
  /// Same as the overload above, but a writable wrapper gets no owner reference.
  /// </summary>
  public static unsafe ArrayOnLight WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
  {
   if (ptr == System.IntPtr.Zero)
    return null;
   if (isConst)
    return new ArrayOnLight((NativeHandle*)ptr.ToPointer(), null);
   return new ArrayOnLight((NativeHandle*)ptr.ToPointer(), doDelete, null);
  }

  // returns count of items in the array
  public unsafe int m_count
  {
   get
   {
    return ((NativeLightArray*)m_cptr)->m_count;
   }
  }

  // returns maximum number of items that can be contained in the array
  public unsafe int m_capacity
  {
   get
   {
    return ((NativeLightArray*)m_cptr)->m_capacity;
   }
  }

  // In general, you should not use this function.  If your C# code parenting
  // ANArray enters a bad state, Rhino will crash.  Sometimes EmergencyDestroy()
  // will allow you to exit Rhino without crashing.  The ANArray class functions
  // that begin with Emergency are intended to ONLY be used in an
  // emergency situations and should NOT be called during normal operations.
  // Improper use will result in program crashes.
  //
  // When m_capacity and m_count get out of sync due to bugs in user code or bugs in
  // the C# parent class' SetCount(), SetCapacity(), Reserve(), Shrink(), or Remove(),
  // you need a way to reset the array without calling Empty() or Destroy(). Both of
  // those functions use the m_count value and if m_count is not set correctly, Rhino may
  // crash.  EmergencyDestroy() sets m_a to null and m_count and m_capacity to zero
  // without freeing any memory.
  public unsafe void EmergencyDestroy()
  {
   // Throws on a read-only wrapper, the same as every other mutator.
   if (null == m_ptr)
    throw new ConstException("ArrayOnLight", "EmergencyDestroy");
   NativeLightArray* p = (NativeLightArray*)m_ptr;
   // Only the header fields are reset. The old element block is not freed, so this trades a leak
   // for a state that later calls can handle.
   p->m_count = 0;
   p->m_capacity = 0;
   p->m_a = null;
  }

  // returns count of items in the array
  public unsafe int Count()
  {
   return ((NativeLightArray*)m_cptr)->m_count;
  }

  // returns maximum number of items that can be contained in the array
  public unsafe int Capacity()
  {
   return ((NativeLightArray*)m_cptr)->m_capacity;
  }

  /// <summary>
  /// Returns The net amount of memory allocated in bytes.This is capacity*sizeof(ON_Light)
  /// </summary>
  public unsafe uint SizeOfArray()
  {
   // The byte count is capacity times 224. For example, a capacity of 10 gives 2240. The int
   // product is cast to uint.
   return (uint)(((NativeLightArray*)m_cptr)->m_capacity *224);
  }

  /// <summary>
  /// Removes the element at the given index.
  /// </summary>
  /// <param name="index">index of element to remove</param>
  public virtual unsafe void Remove(int index)
  {
   NativeHandle* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnLight", "Remove");
   ON.ArrayOnLightRemove((NativeLightArray*)pThis, index);
  }

  /// <summary>
  /// Removes the last element of the array.
  /// </summary>
  public unsafe void Remove()
  {
   NativeHandle* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnLight", "Remove");
   NativeLightArray* pMe = (NativeLightArray*)pThis;
   // Removes the last element by passing index m_count-1 straight to the native remove.
   ON.ArrayOnLightRemove(pMe, pMe->m_count-1);
  }

  /// <summary>
  /// Empties the size of the array to 0.  Does not free array memory.
  /// </summary>
  public unsafe void Empty()
  {
   NativeHandle* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnLight", "Empty");
   ON.ArrayOnLightEmpty((NativeLightArray*)pThis);
  }

  /// <summary>
  /// Reverses order of items in the array.  Does not destroy or allocate
  /// any elements.
  /// </summary>
  public unsafe void Reverse()
  {
   NativeHandle* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnLight", "Reverse");
   ON.ArrayOnLightReverse((NativeLightArray*)pThis);
  }

  /// <summary>
  /// Swaps order of items in the array.  Does not destroy or allocate
  /// any elements.
  /// </summary>
  public unsafe void Swap(int index0, int index1)
  {
   NativeHandle* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnLight", "Swap");
   ON.ArrayOnLightSwap((NativeLightArray*)pThis, index0, index1);
  }

  /// <summary>
  /// Set array elements to zero.
  /// </summary>
  public unsafe void Zero()
  {
   NativeHandle* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnLight", "Zero");
   ON.ArrayOnLightZero((NativeLightArray*)pThis);
  }

  /// <summary>
  /// If capacity > Capacity(), then memory is allocated so
  /// the array can hold capacity elements; otherwise nothing is changed.
  /// </summary>
  public unsafe void Reserve(int capacity)
  {
   NativeHandle* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnLight", "Reserve");
   NativeLightArray* p = (NativeLightArray*)pThis;
   // Reserve only grows. A capacity at or below the current one leaves the storage untouched.
   if( p->m_capacity < capacity )
    ON.ArrayOnLightSizeInternal(p, capacity);
  }

  /// <summary>
  /// If possible, reduces capacity to Count().  If Capacity() = Count(), nothing
  /// is changed.
  /// </summary>
  public unsafe void Shrink()
  {
   NativeHandle* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnLight", "Shrink");
   NativeLightArray* p = (NativeLightArray*)pThis;
   // Reallocates to exactly m_count elements. An empty array therefore ends with capacity 0, as
   // after Destroy.
   ON.ArrayOnLightSizeInternal(p, p->m_count);
  }

  /// <summary>
  /// Empties the array and returns all memory to the heap.
  /// </summary>
  public unsafe void Destroy()
  {
   NativeHandle* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnLight", "Destroy");
   ON.ArrayOnLightSizeInternal((NativeLightArray*)pThis, 0);
  }

  /// <summary>
  /// If 0 <= count <= Capacity(), then the value of m_count is set to count.
  /// Otherwise nothing happens.
  ///
  /// This makes the ANArray think it has the filled count elements in it.
  /// Does NOT allocate or initialize data.
  ///
  /// The ANArray must have storage allocated before calling SetCount()
  /// </summary>
  public unsafe void SetCount(int count)
  {
   NativeHandle* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnLight", "SetCount");
   NativeLightArray* p = (NativeLightArray*)pThis;
   // A count outside 0..capacity is ignored silently, with no exception. The slots become counted
   // as they are, without being initialized.
   if( count >= 0 && count <= p->m_capacity )
    p->m_count = count;
  }

  /// <summary>
  /// Resizes the storage of the array to the specified capacity.
  /// </summary>
  /// <param name="capacity">new capacity of the array</param>
  public unsafe void SetCapacity(int capacity)
  {
   NativeHandle* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnLight", "SetCapacity");
   // Unlike Reserve, there is no comparison here, so this can shrink the storage below the current
   // count.
   ON.ArrayOnLightSizeInternal((NativeLightArray*)pThis, capacity);
  }

  // read-only access [i] -> (const OnLight*)
  unsafe IOnLight IArrayOnLight.this[int index]
  {
   get
   {
    // Reads through m_cptr, so this works on read-only wrappers. An out-of-range index yields null
    // rather than an exception.
    NativeLightArray* p = (NativeLightArray*)m_cptr;
    if (index < 0 || index >= p->m_count)
    {
     // error out of range
     return null;
    }
    ON_Light* p2 = (ON_Light*)(p->m_a + index); /* 224 is sizeof(ON_Light) */
    if (null == p2)
     return null;
    return new OnLight(p2, this); // pair object lifetime to this object because const=>we can't delete it.
   }
  }

  internal virtual unsafe IOnLight iFirst()
  { 
   NativeLightArray* p = (NativeLightArray*)m_cptr;
   ON_Light* p2 = null;
   // An empty array yields null.
   if (p->m_count > 0)
    p2 = p->m_a;
   if (null == p2)
    return null;
   return new OnLight(p2, this); // pair object lifetime to this object because const=>we can't delete it.
  }

  IOnLight IArrayOnLight.First()
  {
   return iFirst();
  }

  internal virtual unsafe IOnLight iLast()
  {
   NativeLightArray* p = (NativeLightArray*)m_cptr;
   ON_Light* p2 = null;
   int count = p->m_count;
   if (count > 0)
    p2 = p->m_a + (count-1);  /* 224 is sizeof(ON_Light) */
   if (null == p2)
    return null;
   return new OnLight(p2, this); // pair object lifetime to this object because const=>we can't delete it.
  }

  IOnLight IArrayOnLight.Last()
  {
   return iLast();
  }

  // array access[index] -> OnLight
  public unsafe OnLight this[ int index ]
  {
   // get(i) -> OnLight)
   // example of reading an element
   // ANArray a;
   // int count = a.Count();
   // for (i=0; i<count; i++) { OnLight b = a[i]; printf("%d ",b); }
   get
   {
    // This public indexer requires a writable wrapper even for reads. Use the interface indexer on
    // a read-only one.
    NativeHandle* pThis = m_ptr;
    if (null == pThis)
     throw new ConstException("ArrayOnLight", "property_get");
    NativeLightArray* p = (NativeLightArray*)pThis;
    if (index < 0 || index >= p->m_count)
     return null; // error out of range
    ON_Light* p2 = (ON_Light*)(p->m_a + index); /* 224 is sizeof(ON_Light) */
    if (null == p2)
     return null;
    // false means the element wrapper never frees its slot, since the memory belongs to the array.
    // Passing this keeps the array alive as long as the element is in use.
    return new OnLight(p2, false, this);
   }
   // set element
   // ANArray a;
   // ON_Light l;
   // a[i] = l;
   set
   {
    NativeHandle* pThis = m_ptr;
    if (null == pThis)
     throw new ConstException("ArrayOnLight", "property_set");
    NativeLightArray* p = (NativeLightArray*)pThis;
    if (index < 0 || index >= p->m_count)
     return ;  // error out of range
    // An out-of-range index returns without writing. Otherwise the value is copied into the
    // existing slot, and count and capacity stay unchanged.
    ON_Light* p2 = (ON_Light*)(p->m_a + index);  /* 224 is sizeof(ON_Light) */
    if (p2 == null)
     return;
    ON.ON_Light_Copy(p2, value.m_cptr);
   }
  }

  // example... *CANArray a;ON_Light* = a.First(); ON_Light_Print(a.First());
  public unsafe OnLight First()
  {
   NativeHandle* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnLight", "First");
   NativeLightArray* p = (NativeLightArray*)pThis;
   ON_Light* p2 = null;
   if (p->m_count > 0)
    p2 = p->m_a;
   if (null == p2)
    return null;
   return new OnLight(p2, false, this); // pair object lifetime to this object because const=>we can't delete it.
  }

  public unsafe OnLight Last()
  {
   NativeHandle* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnLight", "Last");
   NativeLightArray* p = (NativeLightArray*)pThis;
   ON_Light* p2 = null;
   int count = p->m_count;
   if (count > 0)
    p2 = p->m_a + (count-1);  /* 224 is sizeof(ON_Light) */
   if (null == p2)
    return null;
   return new OnLight(p2, false, this); // pair object lifetime to this object because const=>we can't delete it.
  }

  /// <summary>
  /// Append new element to the array, m_count gets incremented
  /// </summary>
  /// <param name="val">element to append</param>
  public unsafe void Append(IOnLight val)
  {
   NativeHandle* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnLight", "Append");
   // val must be an OnLight, or the cast throws InvalidCastException. Its const pointer is the
   // source that the native code copies from.
   OnLight v = (OnLight)val;
   ON.ArrayOnLightAppend((NativeLightArray*)pThis, v.m_cptr);
  }

  /// <summary>
  /// Insert the OnLight at the given index.  m_count gets incremented
  /// </summary>
  /// <param name="val">OnLight to insert</param>
  public unsafe void Insert(int index, IOnLight val)
  {
   NativeHandle* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnLight", "Insert");
   OnLight v = (OnLight)val;
   ON.ArrayOnLightInsert((NativeLightArray*)pThis, index, v.m_cptr);
  }

  #region IEnumerable Members

  public virtual System.Collections.IEnumerator GetEnumerator()
  {
   return new LightArrayEnumerator(this);
  }

  #endregion

  #region IDisposable Members

  private void ArrayOnLight_Destructor()
  {
    NonDisposingDestructorWasCalled();
    GC.SuppressFinalize(this);
  }

  private unsafe void NonDisposingDestructorWasCalled()
  {
    NativeHandle* ptr = m_ptr;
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
  /// disposing is true on an explicit Dispose, which runs the native destructor. false is the
  /// finalizer path, which takes the other hook.
  /// </summary>
  protected virtual void Dispose(bool disposing)
  {
   if (disposing)
    ArrayOnLight_Destructor();
   else
    NonDisposingDestructorWasCalled();
  }

  public void Dispose()
  {
   // this instance is a .NET instance so we should not delete it,
   // that is the job of the .NET garbage collector, but we still
   // want to call any ~sc code so do not pass false as the flag
   // because that means it came from the C++ heap...
   Dispose(true);
   // The native cleanup already ran, so the finalizer is suppressed to keep it from running again.
   GC.SuppressFinalize(this);
  }


  #endregion
 }
}
