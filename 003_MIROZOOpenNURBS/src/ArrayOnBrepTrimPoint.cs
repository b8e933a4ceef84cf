using System;
using System.Runtime.InteropServices;
using NurbsArrayEnumerators;

namespace MIROZO.OpenNURBS
{
 public partial class ArrayOnBrepTrimPoint : IArrayOnBrepTrimPoint, IDisposable
 {
  /// <summary>
  /// A null m_ptr marks a read-only wrapper. Mutators throw ConstException, while readers use
  /// m_cptr.
  /// </summary>
  internal unsafe NativeTrimPointArray* m_ptr; // non-const pointer to the native ON_BrepTrimPoint array
  internal unsafe NativeTrimPointArray* m_cptr; // const pointer to the native ON_BrepTrimPoint array
  internal object m_pOwnerObject;
  internal bool m_bDoDelete; // if true, ~m_ptr is called

  protected ArrayOnBrepTrimPoint( ValueType s)
  {
   unsafe
   {
    m_ptr = null;
    m_cptr = null;
   }
  }

  /// <summary>
  /// Wraps the array read-only: m_ptr is null and nothing is deleted. owner is held so the native
  /// memory stays valid while this wrapper is in use.
  /// </summary>
  internal unsafe ArrayOnBrepTrimPoint(NativeTrimPointArray *ptr, object owner)
  {
   m_cptr = ptr;
   m_ptr = null;
   m_bDoDelete = false;
   m_pOwnerObject = owner; // set this so we keep it alive while in use
  }

  internal unsafe ArrayOnBrepTrimPoint(NativeTrimPointArray* ptr, bool handleDelete)
  {
   m_bDoDelete = handleDelete;
   m_ptr = ptr;
   m_cptr = ptr;
   m_pOwnerObject = null;
  }

  internal unsafe ArrayOnBrepTrimPoint(NativeTrimPointArray* ptr, bool handleDelete, object owner)
  {
   m_bDoDelete = handleDelete;
   m_ptr = ptr;
   m_cptr = ptr;
   m_pOwnerObject = owner;
  }

  /// <summary>
  /// Clearing the flag stops disposal from freeing a native array now owned elsewhere.
  /// </summary>
  internal virtual void ReleaseOwnership()
  {
   m_bDoDelete = false;
  }

  internal unsafe void SetPointers(NativeTrimPointArray* cptr, NativeTrimPointArray* ptr)
  {
   m_cptr = cptr;
   m_ptr = ptr;
  }

  protected void SetDoDeleteFlag(bool on)
  {
   m_bDoDelete = on;
  }

  /// <summary>
  /// This binds only once, to an unbound wrapper and a non-zero ptr, and returns false otherwise.
  /// bConstOnly leaves m_ptr null, making the wrapper read-only.
  /// </summary>
  protected unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly)
  {
   if ((null != m_cptr) || (null != m_ptr) || (ptr== System.IntPtr.Zero))
    return false;
   m_cptr = (NativeTrimPointArray*)ptr.ToPointer();
   if (!bConstOnly)
    m_ptr = (NativeTrimPointArray*)ptr.ToPointer();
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
    System.IntPtr rc = new System.IntPtr(m_cptr);
    return rc;
   }
  }

  /// <summary>
  /// A zero pointer gives null. When isConst is true, doDelete is ignored.
  /// </summary>
  public static unsafe ArrayOnBrepTrimPoint WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
  {
   if (ptr == System.IntPtr.Zero)
    return null;
   if (isConst)
    return new ArrayOnBrepTrimPoint((NativeTrimPointArray*)ptr.ToPointer(), owner);
   return new ArrayOnBrepTrimPoint((NativeTrimPointArray*)ptr.ToPointer(), doDelete, owner);
  }

  public static unsafe ArrayOnBrepTrimPoint WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
  {
   if (ptr == System.IntPtr.Zero)
    return null;
   if (isConst)
    return new ArrayOnBrepTrimPoint((NativeTrimPointArray*)ptr.ToPointer(), null);
   return new ArrayOnBrepTrimPoint((NativeTrimPointArray*)ptr.ToPointer(), doDelete, null);
  }

  // returns count of items in the array
  public unsafe int m_count
  {
   get
   {
    return m_cptr->m_count;
   }
  }

  // returns maximum number of items that can be contained in the array
  public unsafe int m_capacity
  {
   get
   {
    return m_cptr->m_capacity;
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
  // the C# parent class' SetCount(), SetCapacity(), Reserve(), or Shrink(),
  // you need a way to reset the array without relying on m_count. If m_count is
  // not set correctly, Rhino may crash.  EmergencyDestroy() sets m_a to null and
  // m_count and m_capacity to zero without freeing any memory.
  public unsafe void EmergencyDestroy()
  {
   // Throws on a read-only wrapper.
   if (null == m_ptr)
    throw new ConstException("ArrayOnBrepTrimPoint", "EmergencyDestroy");
   NativeTrimPointArray* p = m_ptr;
   // Resets only the header fields. The element block is not freed.
   p->m_count = 0;
   p->m_capacity = 0;
   p->m_a = null;
  }

  // returns count of items in the array
  public unsafe int Count()
  {
   return m_cptr->m_count;
  }

  // returns maximum number of items that can be contained in the array
  public unsafe int Capacity()
  {
   return m_cptr->m_capacity;
  }

  /// <summary>
  /// Returns The net amount of memory allocated in bytes.This is capacity*sizeof(ON_BrepTrimPoint)
  /// </summary>
  public unsafe uint SizeOfArray()
  {
   // The byte count is capacity times 32. For example, a capacity of 10 gives 320. The int product
   // is cast to uint.
   return (uint)(m_cptr->m_capacity *32);
  }

  /// <summary>
  /// Reverses order of items in the array.  Does not destroy or allocate
  /// any elements.
  /// </summary>
  public unsafe void Reverse()
  {
   NativeTrimPointArray* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnBrepTrimPoint", "Reverse");
   ON.ArrayOnBrepTrimPointReverse(pThis);
  }

  /// <summary>
  /// If capacity > Capacity(), then memory is allocated so
  /// the array can hold capacity elements; otherwise nothing is changed.
  /// </summary>
  public unsafe void Reserve(int capacity)
  {
   NativeTrimPointArray* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnBrepTrimPoint", "Reserve");
   NativeTrimPointArray* p = pThis;
   // Reserve only grows. A capacity at or below the current one changes nothing.
   if( p->m_capacity < capacity )
    ON.ArrayOnBrepTrimPointSizeInternal(p, capacity);
  }

  /// <summary>
  /// If possible, reduces capacity to Count().  If Capacity() = Count(), nothing
  /// is changed.
  /// </summary>
  public unsafe void Shrink()
  {
   NativeTrimPointArray* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnBrepTrimPoint", "Shrink");
   NativeTrimPointArray* p = pThis;
   // Reallocates to m_count elements. An empty array ends with capacity 0.
   ON.ArrayOnBrepTrimPointSizeInternal(p, p->m_count);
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
   NativeTrimPointArray* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnBrepTrimPoint", "SetCount");
   NativeTrimPointArray* p = pThis;
   // A count outside 0..capacity is ignored without an exception. No slot is initialized.
   if( count >= 0 && count <= p->m_capacity )
    p->m_count = count;
  }

  /// <summary>
  /// Resizes the storage of the array to the specified capacity.
  /// </summary>
  /// <param name="capacity">new capacity of the array</param>
  public unsafe void SetCapacity(int capacity)
  {
   NativeTrimPointArray* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnBrepTrimPoint", "SetCapacity");
   // There is no comparison here, so this can shrink the storage below the current count.
   ON.ArrayOnBrepTrimPointSizeInternal(pThis, capacity);
  }

  // read-only access [i] -> (const OnBrepTrimPoint*)
  unsafe IOnBrepTrimPoint IArrayOnBrepTrimPoint.this[int index]
  {
   get
   {
    // Works on read-only wrappers. An out-of-range index yields null rather than an exception.
    NativeTrimPointArray* p = m_cptr;
    if (index < 0 || index >= p->m_count)
    {
     // error out of range
     return null;
    }
    ON_BrepTrimPoint* p2 = (ON_BrepTrimPoint*)(p->m_a + index); /* 32 is sizeof(ON_BrepTrimPoint) */
    if (null == p2)
     return null;
    return new OnBrepTrimPoint(p2, this); // pair object lifetime to this object because const=>we can't delete it.
   }
  }

  internal virtual unsafe IOnBrepTrimPoint iFirst()
  { 
   NativeTrimPointArray* p = m_cptr;
   ON_BrepTrimPoint* p2 = null;
   // An empty array yields null.
   if (p->m_count > 0)
    p2 = p->m_a;
   if (null == p2)
    return null;
   return new OnBrepTrimPoint(p2, this); // pair object lifetime to this object because const=>we can't delete it.
  }

  IOnBrepTrimPoint IArrayOnBrepTrimPoint.First()
  {
   return iFirst();
  }

  internal virtual unsafe IOnBrepTrimPoint iLast()
  {
   NativeTrimPointArray* p = m_cptr;
   ON_BrepTrimPoint* p2 = null;
   int count = p->m_count;
   // The last element is at count-1. With count 4, that is index 3.
   if (count > 0)
    p2 = p->m_a + (count-1);  /* 32 is sizeof(ON_BrepTrimPoint) */
   if (null == p2)
    return null;
   return new OnBrepTrimPoint(p2, this); // pair object lifetime to this object because const=>we can't delete it.
  }

  IOnBrepTrimPoint IArrayOnBrepTrimPoint.Last()
  {
   return iLast();
  }

  // array access[index] -> OnBrepTrimPoint
  public unsafe OnBrepTrimPoint this[ int index ]
  {
   // get(i) -> OnBrepTrimPoint)
   // example of reading an element
   // ANArray a;
   // int count = a.Count();
   // for (i=0; i<count; i++) { OnBrepTrimPoint b = a[i]; printf("%d ",b); }
   get
   {
    // This public indexer needs a writable wrapper even for reads.
    NativeTrimPointArray* pThis = m_ptr;
    if (null == pThis)
     throw new ConstException("ArrayOnBrepTrimPoint", "property_get");
    NativeTrimPointArray* p = pThis;
    if (index < 0 || index >= p->m_count)
     return null; // error out of range
    ON_BrepTrimPoint* p2 = (ON_BrepTrimPoint*)(p->m_a + index); /* 32 is sizeof(ON_BrepTrimPoint) */
    if (null == p2)
     return null;
    // false means the element wrapper never frees its slot. Passing this keeps the array alive
    // while the element is used.
    return new OnBrepTrimPoint(p2, false, this);
   }
  }

  // example... *CANArray a;ON_BrepTrimPoint* = a.First(); ON_BrepTrimPoint_Print(a.First());
  public unsafe OnBrepTrimPoint First()
  {
   NativeTrimPointArray* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnBrepTrimPoint", "First");
   NativeTrimPointArray* p = pThis;
   ON_BrepTrimPoint* p2 = null;
   if (p->m_count > 0)
    p2 = p->m_a;
   if (null == p2)
    return null;
   return new OnBrepTrimPoint(p2, false, this); // pair object lifetime to this object because const=>we can't delete it.
  }

  public unsafe OnBrepTrimPoint Last()
  {
   NativeTrimPointArray* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnBrepTrimPoint", "Last");
   NativeTrimPointArray* p = pThis;
   ON_BrepTrimPoint* p2 = null;
   int count = p->m_count;
   if (count > 0)
    p2 = p->m_a + (count-1);  /* 32 is sizeof(ON_BrepTrimPoint) */
   if (null == p2)
    return null;
   return new OnBrepTrimPoint(p2, false, this); // pair object lifetime to this object because const=>we can't delete it.
  }

  /// <summary>
  /// Append new element to the array, m_count gets incremented
  /// </summary>
  /// <param name="val">element to append</param>
  public unsafe void Append(IOnBrepTrimPoint val)
  {
   NativeTrimPointArray* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnBrepTrimPoint", "Append");
   // val must be an OnBrepTrimPoint, or the cast throws InvalidCastException.
   OnBrepTrimPoint v = (OnBrepTrimPoint)val;
   ON.ArrayOnBrepTrimPointAppend(pThis, v.m_cptr);
  }

  /// <summary>
  /// Insert the OnBrepTrimPoint at the given index.  m_count gets incremented
  /// </summary>
  /// <param name="val">OnBrepTrimPoint to insert</param>
  public unsafe void Insert(int index, IOnBrepTrimPoint val)
  {
   NativeTrimPointArray* pThis = m_ptr;
   if (null == pThis)
    throw new ConstException("ArrayOnBrepTrimPoint", "Insert");
   OnBrepTrimPoint v = (OnBrepTrimPoint)val;
   ON.ArrayOnBrepTrimPointInsert(pThis, index, v.m_cptr);
  }

  #region IEnumerable Members

  public virtual System.Collections.IEnumerator GetEnumerator()
  {
   return new TrimPointArrayEnumerator(this);
  }

  #endregion

  #region IDisposable Members

  private void ArrayOnBrepTrimPoint_Destructor()
  {
    NonDisposingDestructorWasCalled();
    GC.SuppressFinalize(this);
  }

  private unsafe void NonDisposingDestructorWasCalled()
  {
    NativeTrimPointArray* ptr = m_ptr;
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
  /// true comes from Dispose and runs the native destructor. false is the finalizer path.
  /// </summary>
  protected virtual void Dispose(bool disposing)
  {
   if (disposing)
    ArrayOnBrepTrimPoint_Destructor();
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
   // The cleanup already ran, so the finalizer is suppressed to avoid running it twice.
   GC.SuppressFinalize(this);
  }


  #endregion
 }
}
