using System;
using System.Security;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Provides an interface for accessing C++ object MIROZO::OpenNURBS::ArrayOnPlugInRef.
  /// </summary>
  public partial class ArrayOnPlugInRef : IArrayOnPlugInRef, IDisposable
  {
    /// <summary>
    /// The mutable pointer is null for const wrappers; every mutating member checks it and throws a
    /// ConstException, while read-only members use only the const pointer.
    /// </summary>
    internal unsafe NativeArrayHeader* m_ptr;
    internal unsafe NativeArrayHeader* m_cptr;
    internal Object m_pOwnerObject;
    internal bool m_bDoDelete;
    /// <summary>
    /// Native header layout used below: element pointer at byte 4, count at byte 8, capacity at
    /// byte 12, and each element takes 76 bytes. These must match the native type exactly.
    /// </summary>
    private const int ArrayOffset = 4;
    private const int CountOffset = 8;
    private const int CapacityOffset = 12;
    private const int ElementSize = 76;
    /// <summary>
    /// Not intended to be called from the public interface.
    /// </summary>
    /// <param name="s"></param>
    protected unsafe ArrayOnPlugInRef(ValueType s) {
      m_ptr = null;
      m_cptr = null;
    }
    /// <summary>
    /// Not intended to be called from the public interface.
    /// </summary>
    /// <param name="ptr"></param>
    /// <param name="owner"></param>
    internal unsafe ArrayOnPlugInRef(NativeArrayHeader* ptr, Object owner) {
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }
    /// <summary>
    /// Not intended to be called from the public interface.
    /// </summary>
    /// <param name="ptr"></param>
    /// <param name="handleDelete"></param>
    internal unsafe ArrayOnPlugInRef(NativeArrayHeader* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete) {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }
    /// <summary>
    /// Not intended to be called from the public interface.
    /// </summary>
    /// <param name="ptr"></param>
    /// <param name="handleDelete"></param>
    /// <param name="owner"></param>
    internal unsafe ArrayOnPlugInRef(NativeArrayHeader* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, Object owner) {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }
    internal virtual void ReleaseOwnership() { m_bDoDelete = false; }
    internal unsafe void SetPointers(NativeArrayHeader* cptr, NativeArrayHeader* ptr) {
      m_cptr = cptr;
      m_ptr = ptr;
    }
    protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on) { m_bDoDelete = on; }
    [return: MarshalAs(UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly) {
      // Pointers are attached only once, to a wrapper that has none yet, and never to a zero
      // pointer; otherwise the method returns false and leaves the wrapper unchanged.
      if ((m_cptr == null) && (m_ptr == null) && (ptr != IntPtr.Zero)) {
        m_cptr = (NativeArrayHeader*)ptr.ToPointer();
        // With bConstOnly set, only the const pointer is stored, so the wrapper stays read-only.
        if (!bConstOnly) {
          m_ptr = (NativeArrayHeader*)ptr.ToPointer();
        }
        return true;
      }
      return false;
    }
    /// <summary>
    /// Not to be called by the end-user.
    /// </summary>
    /// <param name="owner"></param>
    protected void SetOwnerReference(Object owner) { m_pOwnerObject = owner; }
    public unsafe IntPtr InternalPointer { get {
      IntPtr rc = new IntPtr(m_cptr);
      return rc;
    }
    }
    /// <summary>
    /// A zero pointer yields null. A const wrapper is never given delete rights,
    /// whatever doDelete says.
    /// </summary>
    public static unsafe ArrayOnPlugInRef WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, Object owner) { if (ptr == IntPtr.Zero) return null; if (isConst) { return new ArrayOnPlugInRef((NativeArrayHeader*)ptr.ToPointer(), owner); } return new ArrayOnPlugInRef((NativeArrayHeader*)ptr.ToPointer(), doDelete, owner); }
    public static unsafe ArrayOnPlugInRef WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete) { if (ptr == IntPtr.Zero) return null; if (isConst) { return new ArrayOnPlugInRef((NativeArrayHeader*)ptr.ToPointer(), (Object)null); } return new ArrayOnPlugInRef((NativeArrayHeader*)ptr.ToPointer(), doDelete, (Object)null); }
    /// <summary>
    /// The number of elements currently in the array. 
    /// </summary>
    public unsafe int m_count { get {
      int rc;
      rc = *(int*)((byte*)m_cptr + CountOffset);
      return rc;
    } }
    /// <summary>
    /// The maximum number of elements the array can currently hold.
    /// </summary>
    public unsafe int m_capacity { get {
      int rc;
      rc = *(int*)((byte*)m_cptr + CapacityOffset);
      return rc;
    } }
    /// <summary>
    /// Sets the count, the capacity and the element pointer to zero
    /// without freeing the element memory.
    /// </summary>
    public unsafe void EmergencyDestroy() {
      NativeArrayHeader *pThis;
      NativeArrayHeader *rc=m_ptr;
      // This only clears the header fields; the element memory is not freed, so whoever holds that
      // memory must free it.
      if(rc==null){throw new ConstException("ArrayOnPlugInRef", "EmergencyDestroy");} pThis = rc;
      *(int*)((byte*)pThis + CountOffset) = 0;
      *(int*)((byte*)pThis + CapacityOffset) = 0;
      *(int*)((byte*)pThis + ArrayOffset) = 0;
    }
    /// <summary>
    /// The number of elements currently in the array.
    /// </summary>
    /// <returns>number of element</returns>
    public unsafe int Count(){
      NativeArrayHeader *pConstThis = m_cptr;
      int rc;
      rc=*(int*)((byte*)pConstThis + CountOffset);
      return rc;
    }
    /// <summary>
    /// Current array capacity (maximum number of elements that can be
    /// stored in the array without allocating more memory)
    /// </summary>
    /// <returns>capacity</returns>
    public unsafe int Capacity(){
      NativeArrayHeader *pConstThis = m_cptr;
      int rc;
      rc=*(int*)((byte*)pConstThis + CapacityOffset);
      return rc;
    }
    /// <summary>
    /// (76*Capacity())
    /// </summary>
    /// <returns>size of array</returns>
    public unsafe uint SizeOfArray(){
      NativeArrayHeader *pConstThis = m_cptr;
      // Capacity times 76 bytes; a capacity of 10 gives 760. The result is cast to uint after an
      // int multiply, so a very large capacity could wrap.
      uint rc = (uint)(*(int*)((byte*)pConstThis + CapacityOffset) * ElementSize);
      return rc;
    }
    /// <summary>
    /// Remove the element at the specified index and replace it with the
    /// last element.
    /// </summary>
    /// <param name="index">index</param>
    public virtual unsafe void Remove(int index){
      NativeArrayHeader *pThis = m_ptr;
      if (pThis == null) { throw new ConstException("ArrayOnPlugInRef", "Remove"); }
      NativeMethods.ON_ArrayOnPlugInRef_RemoveAt(pThis, index);
    }
    /// <summary>
    /// Removes the last element of the array.
    /// </summary>
    public unsafe void Remove(){
      NativeArrayHeader *pThis = m_ptr;
      if (pThis == null) { throw new ConstException("ArrayOnPlugInRef", "Remove"); }
      // On an empty array this passes index -1 to the native remove call.
      NativeMethods.ON_ArrayOnPlugInRef_RemoveAt(pThis, *(int*)((byte*)pThis + CountOffset) - 1);
    }
    /// <summary>
    /// Use Empty() to empty an array without destroying the array. Empty()
    /// is most useful for arrays consisting of structures or classes with
    /// constructors and destructors.
    /// </summary>
    public unsafe void Empty(){
      NativeArrayHeader *pThis = m_ptr;
      if(pThis==null){throw new ConstException("ArrayOnPlugInRef", "Empty");} 
      NativeMethods.ON_ArrayOnPlugInRef_Empty(pThis);
    }
    /// <summary>
    /// Reverse() reverses the order of the elements (for example,
    /// reversing the array [1 2 3 4 5] gives [5 4 3 2 1]). When data is
    /// being used to specify things like locations in 3-d space,
    /// reversing the order of the array may change left-handed locations
    /// into right-handed locations and so should be used sparingly.
    /// </summary>
    public unsafe void Reverse(){
      NativeArrayHeader *pThis = m_ptr;
      if(pThis==null){throw new ConstException("ArrayOnPlugInRef", "Reverse");} 
      NativeMethods.ON_ArrayOnPlugInRef_Reverse(pThis);
    }
    /// <summary>
    /// Swap the array elements at two locations.  No action is taken if
    /// either index is out of bounds.
    /// </summary>
    /// <param name="index0"></param>
    /// <param name="index1"></param>
    public unsafe void Swap(int index0, int index1){
      NativeArrayHeader *pThis = m_ptr;
      if(pThis==null){throw new ConstException("ArrayOnPlugInRef", "Swap");} 
      NativeMethods.ON_ArrayOnPlugInRef_Swap(pThis, index0, index1);
    }
    /// <summary>
    /// Sets count to 0 and sets all memory used by the array to zero,
    /// without freeing it.
    /// </summary>
    public unsafe void Zero(){
      NativeArrayHeader *pThis = m_ptr;
      if (pThis == null) { throw new ConstException("ArrayOnPlugInRef", "Zero"); }
      NativeMethods.ON_ArrayOnPlugInRef_Zero(pThis);
    }
    /// <summary>
    /// Increases the capacity to the desired capacity and never
    /// decreases it.
    /// </summary>
    /// <param name="capacity">
    /// desired capacity
    /// </param>
    public unsafe void Reserve(int capacity){
      NativeArrayHeader *pThis;
      NativeArrayHeader *rc=m_ptr;
      if(rc==null){throw new ConstException("ArrayOnPlugInRef", "Reserve");} pThis = rc;
      // The native capacity call is made only when growing, so Reserve never shrinks the array or
      // discards elements.
      if (*(int*)((byte*)pThis + CapacityOffset) < capacity) {
        NativeMethods.ON_ArrayOnPlugInRef_SetArrayCapacity(pThis, capacity);
      }
    }
    /// <summary>
    /// Reduces _capacity to _count.
    /// </summary>
    public unsafe void Shrink(){
      NativeArrayHeader *pThis = m_ptr;
      if (pThis == null) { throw new ConstException("ArrayOnPlugInRef", "Shrink"); }
      // Setting the capacity to the current count releases the unused slots without losing any
      // elements.
      NativeMethods.ON_ArrayOnPlugInRef_SetArrayCapacity(pThis, *(int*)((byte*)pThis + CountOffset));
    }
    /// <summary>
    /// destroys _a and sets _capacity to 0.
    /// </summary>
    public unsafe void Destroy(){
      NativeArrayHeader *pThis = m_ptr;
      if (pThis == null) { throw new ConstException("ArrayOnPlugInRef", "Destroy"); }
      // A capacity of 0 frees the element storage and drops every element.
      NativeMethods.ON_ArrayOnPlugInRef_SetArrayCapacity(pThis, 0);
    }
    /// <summary>
    /// Sets the array length to count.  If count is negative or larger
    /// than _capacity, the function returns without changing anything.
    /// Compare with SetCapacity.
    /// </summary>
    /// <param name="count">
    /// new length of array.
    /// </param>
    public unsafe void SetCount(int count){
      NativeArrayHeader *pThis;
      NativeArrayHeader *rc=m_ptr;
      if(rc==null){throw new ConstException("ArrayOnPlugInRef", "SetCount");} pThis = rc;
      // The count is written directly into the header with no native call, so raising it exposes
      // slots that were not initialised by this wrapper. Values outside 0..capacity are ignored.
      if (count >= 0 && count <= *(int*)((byte*)pThis + CapacityOffset)) {
        *(int*)((byte*)pThis + CountOffset) = count;
      }
    }
    /// <summary>
    /// Sets the capacity of the array.
    /// </summary>
    /// <param name="capacity">
    /// new capacity
    /// </param>
    public unsafe void SetCapacity(int capacity){
      NativeArrayHeader *pThis = m_ptr;
      if (pThis == null) { throw new ConstException("ArrayOnPlugInRef", "SetCapacity"); }
      NativeMethods.ON_ArrayOnPlugInRef_SetArrayCapacity(pThis, capacity);
    }
    #region METHOD_REGION_METHOD_SplitFromInterfaceImplementation
    unsafe IOnPlugInRef IArrayOnPlugInRef.this[int index] { get
      {
        OnPlugInRef rc=null;
        NativeArrayHeader *pConstThis=m_cptr;
        ON_PlugInRef *pRet;
        // An index outside 0..count-1 returns null instead of throwing, and the count is re-read
        // from native memory on every access, so it always reflects native appends and removals.
        if (index >= 0 && index < *(int*)((byte*)pConstThis + CountOffset)) {
          // The element address is the element pointer read at offset 4 plus index times 76 bytes;
          // for example index 3 lands 228 bytes past the first element.
          pRet = (ON_PlugInRef*)((byte*)Handles.Ptr<ON_PlugInRef>(*(int*)((byte*)pConstThis + ArrayOffset)) + index * ElementSize);
          // The read-only interface indexer reads through the const pointer, so it works even on
          // wrappers built as const, where the mutable pointer is null.
          if (pRet!=null){ rc = new OnPlugInRef(pRet, (Object)this);} 
        }
        return rc;
      }
    }
    #endregion
    #region METHOD_REGION_METHOD_JustAddedMarkupToAlterReturn
    internal virtual unsafe IOnPlugInRef iFirst(){
      OnPlugInRef rc=null;
      NativeArrayHeader *pConstThis = m_cptr;
      ON_PlugInRef *pRet;
      // The count is checked before the element pointer is read, because an empty array may have a
      // null element pointer.
      if (*(int*)((byte*)pConstThis + CountOffset) > 0) {
        pRet = Handles.Ptr<ON_PlugInRef>(*(int*)((byte*)pConstThis + ArrayOffset));
        if (pRet!=null){ rc = new OnPlugInRef(pRet, (Object)this);} 
      }
      return rc;
    }
    IOnPlugInRef IArrayOnPlugInRef.First() {
      return iFirst();}
    #endregion
    #region METHOD_REGION_METHOD_JustAddedMarkupToAlterReturn
    internal virtual unsafe IOnPlugInRef iLast(){
      OnPlugInRef rc=null;
      NativeArrayHeader *pConstThis = m_cptr;
      ON_PlugInRef *pRet;
      int count = *(int*)((byte*)pConstThis + CountOffset);
      if (count > 0) {
        // The last element sits at (count - 1) * 76 bytes; with count 5 that is 304 bytes past the
        // first element.
        pRet = (ON_PlugInRef*)((byte*)Handles.Ptr<ON_PlugInRef>(*(int*)((byte*)pConstThis + ArrayOffset)) + (count - 1) * ElementSize);
        if (pRet!=null){ rc = new OnPlugInRef(pRet, (Object)this);} 
      }
      return rc;
    }
    IOnPlugInRef IArrayOnPlugInRef.Last() {
      return iLast();}
    #endregion
    /// <summary>
    /// Returns element[i] if the array already has element i, or null if
    /// the array does not have element[i].
    /// </summary>
    /// <param name="index">
    /// index of the element desired
    /// </param>
    /// <returns>Element</returns>
    public unsafe OnPlugInRef this[int index] {
      get {
        OnPlugInRef rc=null;
        NativeArrayHeader *pThis=m_ptr;
        if (pThis == null) { throw new ConstException("ArrayOnPlugInRef", "property_get"); } 
        ON_PlugInRef *pRet;
        if (index >= 0 && index < *(int*)((byte*)pThis + CountOffset)) {
          pRet = (ON_PlugInRef*)((byte*)Handles.Ptr<ON_PlugInRef>(*(int*)((byte*)pThis + ArrayOffset)) + index * ElementSize);
          // Element wrappers are created with this array as owner and without delete rights,
          // because the memory belongs to the native array; they become invalid once the array
          // reallocates, shrinks or is destroyed.
          if (pRet!=null){ rc = new OnPlugInRef(pRet, false, (Object)this);} 
        }
        return rc;
      }
      set {
        ON_PlugInRef *pRet;
        NativeArrayHeader *pThis = m_ptr;
        if (pThis == null) { throw new ConstException("ArrayOnPlugInRef", "property_set"); } 
        if (index >= 0 && index < *(int*)((byte*)pThis + CountOffset)) {
          pRet = (ON_PlugInRef*)((byte*)Handles.Ptr<ON_PlugInRef>(*(int*)((byte*)pThis + ArrayOffset)) + index * ElementSize);
          // The setter copies the value's contents into the existing native slot through the
          // native assign call; it never replaces the slot, so other wrappers of that element see
          // the new contents. Out-of-range indexes are ignored.
          if (pRet != null) { NativeMethods.ON_PlugInRef_Assign(pRet, value.m_cptr); } 
        }
      }
    }
    /// <summary>
    /// Use First() as the start of for loop.
    /// </summary>
    /// <returns></returns>
    public unsafe OnPlugInRef First() {
      OnPlugInRef rc=null;
      NativeArrayHeader *pThis = m_ptr;
      if (pThis == null) { throw new ConstException("ArrayOnPlugInRef", "First"); } 
      ON_PlugInRef *pRet;
      if (*(int*)((byte*)pThis + CountOffset) > 0) {
        pRet = Handles.Ptr<ON_PlugInRef>(*(int*)((byte*)pThis + ArrayOffset));
        if (pRet!=null){ rc = new OnPlugInRef(pRet, false, (Object)this);} 
      }
      return rc;
    }
    /// <summary>
    /// Returns the last element in this container, or null if it is empty.
    /// </summary>
    public unsafe OnPlugInRef Last() {
      OnPlugInRef rc=null;
      NativeArrayHeader *pThis = m_ptr;
      if (pThis == null) { throw new ConstException("ArrayOnPlugInRef", "Last"); } 
      ON_PlugInRef *pRet;
      int count = *(int*)((byte*)pThis + CountOffset);
      if (count > 0) {
        pRet = (ON_PlugInRef*)((byte*)Handles.Ptr<ON_PlugInRef>(*(int*)((byte*)pThis + ArrayOffset)) + (count - 1) * ElementSize);
        if (pRet!=null){ rc = new OnPlugInRef(pRet, false, (Object)this);} 
      }
      return rc;
    }
    /// <summary>
    /// Call Append to add a new element to the array.
    /// </summary>
    /// <param name="val">
    /// new element
    /// </param>
    public unsafe void Append(IOnPlugInRef val) {
      NativeArrayHeader *pThis = m_ptr;
      if(pThis==null){ throw new ConstException("ArrayOnPlugInRef", "Append");}
      // The value must be a concrete OnPlugInRef; any other implementation of the interface makes
      // this cast throw. The native call copies the value, so the caller keeps ownership of val.
      OnPlugInRef val2 = (OnPlugInRef)val;
      NativeMethods.ON_ArrayOnPlugInRef_Append(pThis, val2.m_cptr);
    }
    /// <summary>
    /// Insert() shifts the elements in the array
    /// from a[index] to a[count-1] up one position and sets a[index] to
    /// the passed-in value.
    /// </summary>
    /// <param name="index">
    /// where the new element is to be inserted (index >= 0 required).
    /// If index >= count, then Insert is equivalent to Append.
    /// </param>
    /// <param name="val">
    /// new element
    /// </param>
    public unsafe void Insert(int index, IOnPlugInRef val) {
      NativeArrayHeader *pThis = m_ptr;
      if(pThis==null){ throw new ConstException("ArrayOnPlugInRef", "Insert");}
      OnPlugInRef val2 = (OnPlugInRef)val;
      // Insert follows the same rule as Append: the value must be an OnPlugInRef, and it is copied
      // into the array.
      NativeMethods.ON_ArrayOnPlugInRef_Insert(pThis, index, val2.m_cptr);
    }
    #region METHOD_REGION_METHOD_PostModelCompOtherAppend
    public virtual System.Collections.IEnumerator GetEnumerator() { return new NurbsArrayEnumerators.ArrayOnPlugInRefEnumerator(this); }
    #endregion
    #region METHOD_REGION_METHODS_IDisposable
    private void OnDispose()
    {
      OnFinalize();
      GC.SuppressFinalize(this);
    }

    private unsafe void OnFinalize()
    {
      NativeArrayHeader* ptr = m_ptr;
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
    /// Dispose(true) and finalization take separate paths so that OnDispose can touch managed
    /// state, while OnFinalize runs without it.
    /// </summary>
    protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing) {
      if (disposing) {
        OnDispose();
      } else {
        OnFinalize();
      }
    }
    public void Dispose() {
      Dispose(true);
      // Finalization is suppressed after an explicit dispose, so the native memory is released
      // only once.
      GC.SuppressFinalize(this);
    }
    #endregion
  }
}
