using System;
using System.Collections;

namespace MIROZO.OpenNURBS
{
  /// <summary>
/// Array of OnBrepFaceSides
/// </summary>
  public partial class OnBrepFaceSideArray : IOnBrepFaceSideArray, IDisposable
  {
    #region members, properties and methods
    internal unsafe ON_BrepFaceSideArray* m_ptr;
    internal unsafe ON_BrepFaceSideArray* m_cptr;
    internal object m_pOwnerObject;
    internal bool m_bDoDelete;

    /// <summary>
    /// Byte offsets into the native array header: the item pointer is at 4, the count at 8 and the
    /// capacity at 12. ItemSize is the stride of one face side, 48 bytes. These must match the
    /// native layout, or every accessor below reads the wrong memory.
    /// </summary>
    private const int ArrayOffset = 4;
    private const int CountOffset = 8;
    private const int CapacityOffset = 12;
    private const int ItemSize = 48;

    private static unsafe int* CountField(void* array)
    {
      return (int*)((byte*)array + CountOffset);
    }

    private static unsafe int* CapacityField(void* array)
    {
      return (int*)((byte*)array + CapacityOffset);
    }

    private static unsafe int* ItemsField(void* array)
    {
      return (int*)((byte*)array + ArrayOffset);
    }

    /// <summary>
    /// Address of element index: the item base plus index * 48. For example, index 3 is 144 bytes
    /// past the base. No bounds check is made here, so callers must check index against the count
    /// first.
    /// </summary>
    private static unsafe ON_BrepFaceSide* ItemAt(void* array, int index)
    {
      return (ON_BrepFaceSide*)(*ItemsField(array) + index * ItemSize);
    }

    /// <summary>
    /// Allocates a 16-byte native block, which covers the header fields read here (capacity at
    /// offset 12 plus 4 bytes), and then runs construction on it. This wrapper owns the array, so
    /// m_bDoDelete is true.
    /// </summary>
    public unsafe OnBrepFaceSideArray()
    {
      m_bDoDelete = true;
      ON_BrepFaceSideArray* ptr;
      // If the allocation yields null, both pointers stay null. Every mutating member then throws
      // ConstException, and the read-only members dereference null.
      if ((ptr = ((ON_BrepFaceSideArray*)Module1.@new(16u))) != (void*)0)
      {
        try
        {
          ON_BrepFaceSideArray* constructed = Module1.ON_BrepFaceSideArray_New(ptr);
          ptr = constructed;
        }
        catch
        {
          Module1.delete((void*)ptr);
          throw;
        }
      }
      m_ptr = ptr;
      m_cptr = ptr;
    }

    /// <summary>
    /// Leaves both pointers null, so the object wraps nothing until SetNativePointers attaches one.
    /// </summary>
    protected unsafe OnBrepFaceSideArray(ValueType s)
    {
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// Read-only view: m_ptr stays null, so every mutating member throws ConstException, while
    /// reads go through m_cptr. The view never deletes the native array. The owner is kept
    /// referenced by this object.
    /// </summary>
    internal unsafe OnBrepFaceSideArray(ON_BrepFaceSideArray* ptr, object owner)
    {
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Writable wrapper. handleDelete decides whether disposal may release the native array.
    /// </summary>
    internal unsafe OnBrepFaceSideArray(ON_BrepFaceSideArray* ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal unsafe OnBrepFaceSideArray(ON_BrepFaceSideArray* ptr, bool handleDelete, object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }

    internal unsafe void SetPointers(ON_BrepFaceSideArray* cptr, ON_BrepFaceSideArray* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    protected void SetDoDeleteFlag(bool on)
    {
      m_bDoDelete = on;
    }

    /// <summary>
    /// Attaches a pointer only once: it succeeds only while both pointers are null and ptr is
    /// non-zero, and otherwise returns false without changing anything. With bConstOnly, only the
    /// read pointer is set, which gives a read-only view.
    /// </summary>
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      if ((m_cptr == null) && (m_ptr == null) && ptr != IntPtr.Zero)
      {
        m_cptr = (ON_BrepFaceSideArray*)ptr.ToPointer();
        if (!bConstOnly)
          m_ptr = (ON_BrepFaceSideArray*)ptr.ToPointer();
        return true;
      }
      return false;
    }

    protected void SetOwnerReference(object owner)
    {
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Exposes the read pointer, so it is non-zero for read-only views too.
    /// </summary>
    public unsafe IntPtr InternalPointer
    {
      get
      {
        IntPtr ptr = new IntPtr(m_cptr);
        return ptr;
      }
    }

    /// <summary>
    /// A zero pointer gives null rather than an empty wrapper. With isConst, doDelete is
    /// ignored: the result is a non-deleting read-only view that keeps the owner.
    /// </summary>
    public static unsafe OnBrepFaceSideArray WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnBrepFaceSideArray(((ON_BrepFaceSideArray*)ptr.ToPointer()), owner);
      return new OnBrepFaceSideArray(((ON_BrepFaceSideArray*)ptr.ToPointer()), doDelete, owner);
    }

    /// <summary>
    /// Same as the overload above, but with no owner object.
    /// </summary>
    public static unsafe OnBrepFaceSideArray WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnBrepFaceSideArray(((ON_BrepFaceSideArray*)ptr.ToPointer()), null);
      return new OnBrepFaceSideArray(((ON_BrepFaceSideArray*)ptr.ToPointer()), doDelete, null);
    }
    #endregion

    #region properties
    public unsafe int m_count
    {
      get { return *CountField(m_cptr); }
    }

    public unsafe int m_capacity
    {
      get { return *CapacityField(m_cptr); }
    }
    /// <summary>
    /// Destroys the contents of the array and sets its count and capacity to zero.
    /// <para>This function does not delete the memory in m_a[].</para>
    /// </summary>
    public unsafe void EmergencyDestroy()
    {
      if (m_ptr == null)
        throw new ConstException("OnBrepFaceSideArray", "EmergencyDestroy");

      ON_BrepFaceSideArray* ptr = m_ptr;
      *CountField(ptr) = 0;
      *CapacityField(ptr) = 0;
      *ItemsField(ptr) = 0;
    }
    /// <summary>
    /// Gets the number of items in this array.
    /// </summary>
    public unsafe int Count()
    {
      return *CountField(m_cptr);
    }
    /// <summary>
    /// Gets the current capacity of this array.
    /// </summary>
    public unsafe int Capacity()
    {
      return *CapacityField(m_cptr);
    }
    /// <summary>
    /// Gets the size in bytes of the array.
    /// </summary>
    public unsafe uint SizeOfArray()
    {
      return (uint) (*CapacityField(m_cptr)*ItemSize);
    }
    /// <summary>
    /// Removes the item at the specified index.
    /// </summary>
    /// <param name="index">Index of item to remove.</param>
    public virtual unsafe void Remove(int index)
    {
      ON_BrepFaceSideArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepFaceSideArray", "Remove");
      Module1.Array_ON_BrepFaceSide_Remove((FaceSideArrayHeader*)ptr, index);
    }
    /// <summary>
    /// Removes the last item in the array.
    /// </summary>
    public unsafe void Remove()
    {
      ON_BrepFaceSideArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepFaceSideArray", "Remove");
      Module1.Array_ON_BrepFaceSide_Remove((FaceSideArrayHeader*)ptr, *CountField(ptr)-1);
    }
    /// <summary>
    /// Empties the array.
    /// </summary>
    public unsafe void Empty()
    {
      ON_BrepFaceSideArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepFaceSideArray", "Empty");
      Module1.Array_ON_BrepFaceSide_Empty((FaceSideArrayHeader*)ptr);
    }
    /// <summary>
    /// Reverses the layout of items in the array.
    /// </summary>
    public unsafe void Reverse()
    {
      ON_BrepFaceSideArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepFaceSideArray", "Reverse");
      Module1.Array_ON_BrepFaceSide_Reverse((FaceSideArrayHeader*)ptr);
    }
    /// <summary>
    /// Swaps the items in the array between the specified indices.
    /// </summary>
    /// <param name="index0">First index.</param>
    /// <param name="index1">Second index.</param>
    public unsafe void Swap(int index0, int index1)
    {
      ON_BrepFaceSideArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepFaceSideArray", "Swap");
      Module1.Array_ON_BrepFaceSide_Swap((FaceSideArrayHeader*)ptr, index0, index1);
    }
    /// <summary>
    /// Zeroes the internal memory of the array.
    /// </summary>
    public unsafe void Zero()
    {
      ON_BrepFaceSideArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepFaceSideArray", "Zero");
      Module1.Array_ON_BrepFaceSide_Zero((FaceSideArrayHeader*)ptr);
    }
    /// <summary>
    /// Sets the capacity to the specified value if it is currently less than that number. This will keep the current data intact.
    /// </summary>
    /// <param name="capacity">The new desired capacity of the array.</param>
    public unsafe void Reserve(int capacity)
    {
      ON_BrepFaceSideArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepFaceSideArray", "Reserve");
      if (*CapacityField(ptr) < capacity)
        Module1.Array_ON_BrepFaceSide_SetCapacity((FaceSideArrayHeader*)ptr, capacity);
    }
    /// <summary>
    /// Shrinks the array to the smallest size needed to contain all its current items.
    /// </summary>
    public unsafe void Shrink()
    {
      ON_BrepFaceSideArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepFaceSideArray", "Shrink");
      // Sets the capacity to the current count.
      Module1.Array_ON_BrepFaceSide_SetCapacity((FaceSideArrayHeader*)ptr, *CountField(ptr));
    }
    /// <summary>
    /// Destroys the existing array by deallocating its m_a[].
    /// </summary>
    public unsafe void Destroy()
    {
      ON_BrepFaceSideArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepFaceSideArray", "Destroy");
      // Sets the capacity to zero through the same call used by Shrink and SetCapacity.
      Module1.Array_ON_BrepFaceSide_SetCapacity((FaceSideArrayHeader*)ptr, 0);
    }
    /// <summary>
    /// Sets the count of the array.
    /// </summary>
    /// <param name="count">The desired new count of the array.</param>
    public unsafe void SetCount(int count)
    {
      ON_BrepFaceSideArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepFaceSideArray", "SetCount");
      // A count that is negative or above the capacity is ignored silently, and no exception is
      // thrown. Items between the old and new count are not initialized here.
      if ((count >= 0) && (count <= *CapacityField(ptr)))
        *CountField(ptr) = count;
    }
    /// <summary>
    /// Sets the capacity to the specified value. This reallocates the array.
    /// </summary>
    /// <param name="capacity">The desired new capacity of the array.</param>
    public unsafe void SetCapacity(int capacity)
    {
      ON_BrepFaceSideArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepFaceSideArray", "SetCapacity");
      Module1.Array_ON_BrepFaceSide_SetCapacity((FaceSideArrayHeader*)ptr, capacity);
    }
    /// <summary>
    /// Indexer property to access the array at an index.
    /// </summary>
    /// <param name="index">The index to access.</param>
    unsafe IOnBrepFaceSide IOnBrepFaceSideArray.this[int index]
    {
      get {
        ON_BrepFaceSideArray* cptr = m_cptr;
        if ((index >= 0) && (index < *CountField(cptr))) {
          ON_BrepFaceSide* ptr = ItemAt(cptr, index);
          if (ptr != null)
            return new OnBrepFaceSide(ptr, this);
        }
        return null;
      }
    }
    /// <summary>
    /// Gets the first entry in this array.
    /// </summary>
    internal virtual unsafe IOnBrepFaceSide iFirst()
    {
      ON_BrepFaceSideArray* cptr = m_cptr;
      if (*CountField(cptr) > 0) {
        ON_BrepFaceSide* ptr = ItemAt(cptr, 0);
        if (ptr != null)
          return new OnBrepFaceSide(ptr, this);
      }
      return null;
    }
    /// <summary>
    /// Gets the first entry in this array.
    /// </summary>
    IOnBrepFaceSide IOnBrepFaceSideArray.First()
    {
      return iFirst();
    }
    /// <summary>
    /// Gets the last entry in this array.
    /// </summary>
    internal virtual unsafe IOnBrepFaceSide iLast()
    {
      int num;
      ON_BrepFaceSideArray* cptr = m_cptr;
      num = *CountField(cptr);
      if (num > 0) {
        ON_BrepFaceSide* ptr = ItemAt(cptr, num - 1);
        if (ptr != null)
          return new OnBrepFaceSide(ptr, this);
      }
      return null;
    }
    /// <summary>
    /// Gets the last entry in this array.
    /// </summary>
    IOnBrepFaceSide IOnBrepFaceSideArray.Last()
    {
      return iLast();
    }
    /// <summary>
    /// Indexer method to get or set the element in the array at index.
    /// </summary>
    /// <param name="index">Index -- must be a valid index to an element in the array.</param>
    /// <returns>If the index is allowable, a new OnBrepFaceSide. Otherwise, null.</returns>
    public unsafe OnBrepFaceSide this[int index]
    {
      get {
        ON_BrepFaceSideArray* cptr = m_ptr;
        if (cptr == null)
          throw new ConstException("OnBrepFaceSideArray", "property_get");
        if ((index >= 0) && (index < *CountField(cptr))) {
          ON_BrepFaceSide* ptr = ItemAt(cptr, index);
          if (ptr != null)
            return new OnBrepFaceSide(ptr, false, this);
        }
        return null;
      }
      // An out-of-range index is ignored silently on set. The value's read pointer is passed to
      // the native call, so a null value throws NullReferenceException.
      set {
        ON_BrepFaceSide* ptr;
        ON_BrepFaceSideArray* cptr = m_ptr;
        if (cptr == null)
          throw new ConstException("OnBrepFaceSideArray", "property_set");
        if ((index >= 0) && (index < *CountField(cptr))) {
          ptr = ItemAt(cptr, index);
          if (ptr != null)
            Module1.ON_BrepFaceSide_set_this(ptr, value.m_cptr);
        }
      }
    }
    /// <summary>
    /// Gets the first item in the array.
    /// </summary>
    /// <returns>A new OnBrepFaceSide if the array is non-empty. Otherwise, null.</returns>
    public unsafe OnBrepFaceSide First()
    {
      ON_BrepFaceSideArray* cptr = m_ptr;
      if (cptr == null)
        throw new ConstException("OnBrepFaceSideArray", "First");
      if (*CountField(cptr) > 0) {
        ON_BrepFaceSide* ptr = ItemAt(cptr, 0);
        if (ptr != null)
          return new OnBrepFaceSide(ptr, false, this);
      }
      return null;
    }
    /// <summary>
    /// Gets the last item in the array.
    /// </summary>
    /// <returns>A new OnBrepFaceSide if the array is non-empty. Otherwise, null.</returns>
    public unsafe OnBrepFaceSide Last()
    {
      int num;
      ON_BrepFaceSideArray* cptr = m_ptr;
      if (cptr == null)
        throw new ConstException("OnBrepFaceSideArray", "Last");
      num = *CountField(cptr);
      if (num > 0) {
        ON_BrepFaceSide* ptr = ItemAt(cptr, num - 1);
        if (ptr != null)
          return new OnBrepFaceSide(ptr, false, this);
      }
      return null;
    }
    /// <summary>
    /// Appends an item to the array.
    /// </summary>
    /// <param name="val">Item to append.</param>
    public unsafe void Append(IOnBrepFaceSide val)
    {
      ON_BrepFaceSideArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepFaceSideArray", "Append");
      // The cast throws InvalidCastException if val is some other IOnBrepFaceSide implementation.
      // A null val fails when m_cptr is read.
      OnBrepFaceSide side = (OnBrepFaceSide) val;
      Module1.Array_ON_BrepFaceSide_Append_const((FaceSideArrayHeader*)ptr, side.m_cptr);
    }
    /// <summary>
    /// Inserts an item into the array at the specified index.
    /// </summary>
    /// <param name="index">Index to insert item.</param>
    /// <param name="val">Item to insert.</param>
    public unsafe void Insert(int index, IOnBrepFaceSide val)
    {
      ON_BrepFaceSideArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepFaceSideArray", "Insert");
      OnBrepFaceSide side = (OnBrepFaceSide) val;
      Module1.Array_ON_BrepFaceSide_Insert_const((FaceSideArrayHeader*)ptr, index, side.m_cptr);
    }
    /// <summary>
    /// Gets an enumerator over the items in this array.
    /// </summary>
    public virtual IEnumerator GetEnumerator()
    {
      return new NurbsArrayEnumerators.BrepFaceSideArrayEnumerator(this);
    }

    /// <summary>
    /// Reads this class from an archive.
    /// </summary>
    /// <param name="archive">Archive to read from.</param>
    /// <returns>True if successful, otherwise false.</returns>
    public unsafe bool Read(ref OnBinaryArchive archive)
    {
      bool flag = true;
      ON_BrepFaceSideArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepFaceSideArray", "Read");
      ON_BinaryArchive* archive2 = archive.m_ptr;
      return ((flag == Module1.ON_BrepFaceSideArray_Read(ptr, archive2)) ? true : false);
    }
    /// <summary>
    /// Writes this class to an archive.
    /// </summary>
    /// <param name="archive">Archive to write to.</param>
    /// <returns>True if successful, otherwise false.</returns>
    public unsafe bool Write(ref OnBinaryArchive archive)
    {
      bool flag = true;
      ON_BinaryArchive* archive2 = archive.m_ptr;
      return ((flag == Module1.ON_BrepFaceSideArray_Write(m_cptr, archive2)) ? true : false);
    }
    /// <summary>
    /// Gets the size of this instance.
    /// </summary>
    /// <returns>Size in bytes.</returns>
    public unsafe uint SizeOf()
    {
      return Module1.ON_BrepFaceSideArray_SizeOf(m_cptr);
    }
    #endregion
    private void ReleaseOnDispose()
    {
      ReleaseOnFinalize();
      GC.SuppressFinalize(this);
    }

    private unsafe void ReleaseOnFinalize()
    {
      ON_BrepFaceSideArray* ptr = m_ptr;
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
    /// disposing is true from Dispose and false from finalization. Each path calls its own release
    /// routine.
    /// </summary>
    protected virtual void Dispose(bool disposing)
    {
      if (disposing)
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
      // Finalization is suppressed only after the release above has run.
      GC.SuppressFinalize(this);
    }
  }
}
