using System;
using System.Collections;

namespace MIROZO.OpenNURBS
{
  /// <summary>
/// Array of OnBrepRegions
/// </summary>
  public partial class OnBrepRegionArray : IOnBrepRegionArray, IDisposable
  {
    #region members, properties and methods
    internal unsafe ON_BrepRegionArray* m_ptr;
    internal unsafe ON_BrepRegionArray* m_cptr;
    internal object m_pOwnerObject;
    internal bool m_bDoDelete;

    /// <summary>
    /// Native header layout: the item pointer is at offset 4, the count at 8 and the capacity at
    /// 12. Each region is 104 bytes. These must match the native type exactly.
    /// </summary>
    private const int ArrayOffset = 4;
    private const int CountOffset = 8;
    private const int CapacityOffset = 12;
    private const int ItemSize = 104;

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
    /// Address of element index: the base plus index * 104. For example, index 3 is 312 bytes past
    /// the base. It is unchecked, so callers must bound index by the count.
    /// </summary>
    private static unsafe ON_BrepRegion* ItemAt(void* array, int index)
    {
      return (ON_BrepRegion*)(*ItemsField(array) + index * ItemSize);
    }

    /// <summary>
    /// Allocates a 16-byte native block, which covers the header fields up to the capacity at
    /// offset 12, and then runs construction on it. This wrapper owns the array, so m_bDoDelete is
    /// true.
    /// </summary>
    public unsafe OnBrepRegionArray()
    {
      m_bDoDelete = true;
      ON_BrepRegionArray* ptr;
      // If the allocation yields null, both pointers stay null. Mutating members then throw
      // ConstException, and the read-only members dereference null.
      if ((ptr = ((ON_BrepRegionArray*)Module1.@new(16u))) != (void*)0)
      {
        try
        {
          ON_BrepRegionArray* constructed = Module1.ON_BrepRegionArray_New(ptr);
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
    /// Leaves both pointers null until SetNativePointers attaches one.
    /// </summary>
    protected unsafe OnBrepRegionArray(ValueType s)
    {
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// Read-only view: m_ptr stays null, so mutators throw ConstException and reads use m_cptr. The
    /// view never deletes the native array, and it keeps the owner referenced.
    /// </summary>
    internal unsafe OnBrepRegionArray(ON_BrepRegionArray* ptr, object owner)
    {
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Writable wrapper. handleDelete decides whether disposal may release the native array.
    /// </summary>
    internal unsafe OnBrepRegionArray(ON_BrepRegionArray* ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal unsafe OnBrepRegionArray(ON_BrepRegionArray* ptr, bool handleDelete, object owner)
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

    internal unsafe void SetPointers(ON_BrepRegionArray* cptr, ON_BrepRegionArray* ptr)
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
    /// non-zero, and otherwise returns false unchanged. With bConstOnly, only m_cptr is set.
    /// </summary>
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      if ((m_cptr == null) && (m_ptr == null) && ptr != IntPtr.Zero)
      {
        m_cptr = (ON_BrepRegionArray*)ptr.ToPointer();
        if (!bConstOnly)
          m_ptr = (ON_BrepRegionArray*)ptr.ToPointer();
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
        IntPtr ptr = new IntPtr(m_cptr);
        return ptr;
      }
    }

    /// <summary>
    /// A zero pointer gives null. With isConst, doDelete is ignored, and the result is a
    /// non-deleting read-only view.
    /// </summary>
    public static unsafe OnBrepRegionArray WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnBrepRegionArray(((ON_BrepRegionArray*)ptr.ToPointer()), owner);
      return new OnBrepRegionArray(((ON_BrepRegionArray*)ptr.ToPointer()), doDelete, owner);
    }

    /// <summary>
    /// Same as the overload above, but with no owner object.
    /// </summary>
    public static unsafe OnBrepRegionArray WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnBrepRegionArray(((ON_BrepRegionArray*)ptr.ToPointer()), null);
      return new OnBrepRegionArray(((ON_BrepRegionArray*)ptr.ToPointer()), doDelete, null);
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
        throw new ConstException("OnBrepRegionArray", "EmergencyDestroy");

      ON_BrepRegionArray* ptr = m_ptr;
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
      ON_BrepRegionArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepRegionArray", "Remove");
      Module1.Array_ON_BrepRegion_Remove((RegionArrayHeader*)ptr, index);
    }
    /// <summary>
    /// Removes the last item in the array.
    /// </summary>
    public unsafe void Remove()
    {
      ON_BrepRegionArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepRegionArray", "Remove");
      Module1.Array_ON_BrepRegion_Remove((RegionArrayHeader*)ptr, *CountField(ptr)-1);
    }
    /// <summary>
    /// Empties the array.
    /// </summary>
    public unsafe void Empty()
    {
      ON_BrepRegionArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepRegionArray", "Empty");
      Module1.Array_ON_BrepRegion_Empty((RegionArrayHeader*)ptr);
    }
    /// <summary>
    /// Reverses the layout of items in the array.
    /// </summary>
    public unsafe void Reverse()
    {
      ON_BrepRegionArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepRegionArray", "Reverse");
      Module1.Array_ON_BrepRegion_Reverse((RegionArrayHeader*)ptr);
    }
    /// <summary>
    /// Swaps the items in the array between the specified indices.
    /// </summary>
    /// <param name="index0">First index.</param>
    /// <param name="index1">Second index.</param>
    public unsafe void Swap(int index0, int index1)
    {
      ON_BrepRegionArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepRegionArray", "Swap");
      Module1.Array_ON_BrepRegion_Swap((RegionArrayHeader*)ptr, index0, index1);
    }
    /// <summary>
    /// Zeroes the internal memory of the array.
    /// </summary>
    public unsafe void Zero()
    {
      ON_BrepRegionArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepRegionArray", "Zero");
      Module1.Array_ON_BrepRegion_Zero((RegionArrayHeader*)ptr);
    }
    /// <summary>
    /// Sets the capacity to the specified value if it is currently less than that number. This will keep the current data intact.
    /// </summary>
    /// <param name="capacity">The new desired capacity of the array.</param>
    public unsafe void Reserve(int capacity)
    {
      ON_BrepRegionArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepRegionArray", "Reserve");
      if (*CapacityField(ptr) < capacity)
        Module1.Array_ON_BrepRegion_SetCapacity((RegionArrayHeader*)ptr, capacity);
    }
    /// <summary>
    /// Shrinks the array to the smallest size needed to contain all its current items.
    /// </summary>
    public unsafe void Shrink()
    {
      ON_BrepRegionArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepRegionArray", "Shrink");
      // Sets the capacity to the current count.
      Module1.Array_ON_BrepRegion_SetCapacity((RegionArrayHeader*)ptr, *CountField(ptr));
    }
    /// <summary>
    /// Destroys the existing array by deallocating its m_a[].
    /// </summary>
    public unsafe void Destroy()
    {
      ON_BrepRegionArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepRegionArray", "Destroy");
      // Sets the capacity to zero through the same call used by Shrink and SetCapacity.
      Module1.Array_ON_BrepRegion_SetCapacity((RegionArrayHeader*)ptr, 0);
    }
    /// <summary>
    /// Sets the count of the array.
    /// </summary>
    /// <param name="count">The desired new count of the array.</param>
    public unsafe void SetCount(int count)
    {
      ON_BrepRegionArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepRegionArray", "SetCount");
      // A count that is negative or larger than the capacity is silently ignored. Slots exposed by
      // raising the count are not initialized here.
      if ((count >= 0) && (count <= *CapacityField(ptr)))
        *CountField(ptr) = count;
    }
    /// <summary>
    /// Sets the capacity to the specified value. This reallocates the array.
    /// </summary>
    /// <param name="capacity">The desired new capacity of the array.</param>
    public unsafe void SetCapacity(int capacity)
    {
      ON_BrepRegionArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepRegionArray", "SetCapacity");
      Module1.Array_ON_BrepRegion_SetCapacity((RegionArrayHeader*)ptr, capacity);
    }
    /// <summary>
    /// Indexer property to access the array at an index.
    /// </summary>
    /// <param name="index">The index to access.</param>
    unsafe IOnBrepRegion IOnBrepRegionArray.this[int index]
    {
      get {
        ON_BrepRegionArray* cptr = m_cptr;
        if ((index >= 0) && (index < *CountField(cptr))) {
          ON_BrepRegion* ptr = ItemAt(cptr, index);
          if (ptr != null)
            return new OnBrepRegion(ptr, this);
        }
        return null;
      }
    }
    /// <summary>
    /// Gets the first entry in this array.
    /// </summary>
    internal virtual unsafe IOnBrepRegion iFirst()
    {
      ON_BrepRegionArray* cptr = m_cptr;
      if (*CountField(cptr) > 0) {
        ON_BrepRegion* ptr = ItemAt(cptr, 0);
        if (ptr != null)
          return new OnBrepRegion(ptr, this);
      }
      return null;
    }
    /// <summary>
    /// Gets the first entry in this array.
    /// </summary>
    IOnBrepRegion IOnBrepRegionArray.First()
    {
      return iFirst();
    }
    /// <summary>
    /// Gets the last entry in this array.
    /// </summary>
    internal virtual unsafe IOnBrepRegion iLast()
    {
      int num;
      ON_BrepRegionArray* cptr = m_cptr;
      num = *CountField(cptr);
      if (num > 0) {
        ON_BrepRegion* ptr = ItemAt(cptr, num - 1);
        if (ptr != null)
          return new OnBrepRegion(ptr, this);
      }
      return null;
    }
    /// <summary>
    /// Gets the last entry in this array.
    /// </summary>
    IOnBrepRegion IOnBrepRegionArray.Last()
    {
      return iLast();
    }
    /// <summary>
    /// Indexer method to get or set the element in the array at index.
    /// </summary>
    /// <param name="index">Index -- must be a valid index to an element in the array.</param>
    /// <returns>If the index is allowable, a new OnBrepRegion. Otherwise, null.</returns>
    public unsafe OnBrepRegion this[int index]
    {
      get {
        ON_BrepRegionArray* cptr = m_ptr;
        if (cptr == null)
          throw new ConstException("OnBrepRegionArray", "property_get");
        if ((index >= 0) && (index < *CountField(cptr))) {
          ON_BrepRegion* ptr = ItemAt(cptr, index);
          if (ptr != null)
            return new OnBrepRegion(ptr, false, this);
        }
        return null;
      }
      // An out-of-range index is silently ignored. A null value throws NullReferenceException when
      // its m_cptr is read.
      set {
        ON_BrepRegion* ptr;
        ON_BrepRegionArray* cptr = m_ptr;
        if (cptr == null)
          throw new ConstException("OnBrepRegionArray", "property_set");
        if ((index >= 0) && (index < *CountField(cptr))) {
          ptr = ItemAt(cptr, index);
          if (ptr != null)
            Module1.ON_BrepRegion_set_this(ptr, value.m_cptr);
        }
      }
    }
    /// <summary>
    /// Gets the first item in the array.
    /// </summary>
    /// <returns>A new OnBrepRegion if the array is non-empty. Otherwise, null.</returns>
    public unsafe OnBrepRegion First()
    {
      ON_BrepRegionArray* cptr = m_ptr;
      if (cptr == null)
        throw new ConstException("OnBrepRegionArray", "First");
      if (*CountField(cptr) > 0) {
        ON_BrepRegion* ptr = ItemAt(cptr, 0);
        if (ptr != null)
          return new OnBrepRegion(ptr, false, this);
      }
      return null;
    }
    /// <summary>
    /// Gets the last item in the array.
    /// </summary>
    /// <returns>A new OnBrepRegion if the array is non-empty. Otherwise, null.</returns>
    public unsafe OnBrepRegion Last()
    {
      int num;
      ON_BrepRegionArray* cptr = m_ptr;
      if (cptr == null)
        throw new ConstException("OnBrepRegionArray", "Last");
      num = *CountField(cptr);
      if (num > 0) {
        ON_BrepRegion* ptr = ItemAt(cptr, num - 1);
        if (ptr != null)
          return new OnBrepRegion(ptr, false, this);
      }
      return null;
    }
    /// <summary>
    /// Appends an item to the array.
    /// </summary>
    /// <param name="val">Item to append.</param>
    public unsafe void Append(IOnBrepRegion val)
    {
      ON_BrepRegionArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepRegionArray", "Append");
      // The cast throws InvalidCastException for any other IOnBrepRegion implementation.
      OnBrepRegion region = (OnBrepRegion) val;
      Module1.Array_ON_BrepRegion_Append_const((RegionArrayHeader*)ptr, region.m_cptr);
    }
    /// <summary>
    /// Inserts an item into the array at the specified index.
    /// </summary>
    /// <param name="index">Index to insert item.</param>
    /// <param name="val">Item to insert.</param>
    public unsafe void Insert(int index, IOnBrepRegion val)
    {
      ON_BrepRegionArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepRegionArray", "Insert");
      OnBrepRegion region = (OnBrepRegion) val;
      Module1.Array_ON_BrepRegion_Insert_const((RegionArrayHeader*)ptr, index, region.m_cptr);
    }
    /// <summary>
    /// Gets an enumerator over the items in this array.
    /// </summary>
    public virtual IEnumerator GetEnumerator()
    {
      return new NurbsArrayEnumerators.BrepRegionArrayEnumerator(this);
    }

    /// <summary>
    /// Reads this class from an archive.
    /// </summary>
    /// <param name="archive">Archive to read from.</param>
    /// <returns>True if successful, otherwise false.</returns>
    public unsafe bool Read(ref OnBinaryArchive archive)
    {
      bool flag = true;
      ON_BrepRegionArray* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnBrepRegionArray", "Read");
      ON_BinaryArchive* archive2 = archive.m_ptr;
      return ((flag == Module1.ON_BrepRegionArray_Read(ptr, archive2)) ? true : false);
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
      return ((flag == Module1.ON_BrepRegionArray_Write(m_cptr, archive2)) ? true : false);
    }
    /// <summary>
    /// Gets the size of this instance.
    /// </summary>
    /// <returns>Size in bytes.</returns>
    public unsafe uint SizeOf()
    {
      return Module1.ON_BrepRegionArray_SizeOf(m_cptr);
    }
    #endregion
    private void ReleaseOnDispose()
    {
      ReleaseOnFinalize();
      GC.SuppressFinalize(this);
    }

    private unsafe void ReleaseOnFinalize()
    {
      ON_BrepRegionArray* ptr = m_ptr;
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
    /// disposing is true from Dispose and false from the finalizer path. Each path calls its own
    /// release routine.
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
      // Finalization is suppressed only after the release above has completed.
      GC.SuppressFinalize(this);
    }
  }
}
