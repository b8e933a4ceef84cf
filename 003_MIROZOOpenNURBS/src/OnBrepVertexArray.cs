/*
 * Manages a native ON_BrepVertexArray through a read pointer m_cptr and a write pointer m_ptr.
 * Count and capacity are read directly at fixed byte offsets, while growth, removal and
 * serialization go to Module1. The public constructor allocates and constructs a new native array
 * owned by this wrapper; the pointer constructors and WrapNativePointer wrap existing memory, and
 * m_bDoDelete decides whether disposal frees it. Element addresses are computed as the buffer
 * address plus index times 80 bytes, and each element is wrapped in an OnBrepVertex that keeps
 * this array as owner. Mutators, Read and the public indexer need m_ptr and throw ConstException
 * on a read-only wrapper.
 */
using System;                            // for IntPtr
using System.Runtime.InteropServices;	// for MarshalAs

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// OnBrepVertexArray wrapper class
  /// </summary>
  public partial class OnBrepVertexArray :
    System.IDisposable,
    MIROZO.OpenNURBS.IOnBrepVertexArray
  {
    /// <summary>
    /// Writable pointer; null on a read-only wrapper.
    /// </summary>
    internal unsafe ON_BrepVertexArray* m_ptr;
    /// <summary>
    /// Read pointer used by getters, the interface indexer, Write and SizeOf.
    /// </summary>
    internal unsafe ON_BrepVertexArray* m_cptr;

    /// <summary>
    /// Holds a reference to the object the native array belongs to, keeping that object reachable
    /// while this wrapper is.
    /// </summary>
    internal object m_pOwnerObject;
    /// <summary>
    /// When true and m_ptr is set, ReleaseOnFinalize destroys and deletes the native array.
    /// </summary>
    internal bool m_bDoDelete;
    public unsafe OnBrepVertexArray()
    {
      m_bDoDelete = true;
      ON_BrepVertexArray* tempret_value;
      // Allocates 16 bytes and constructs the array in place. If construction throws, the raw
      // block is freed before rethrowing; if allocation returns null, both pointers stay null.
      ON_BrepVertexArray* ret_value = (ON_BrepVertexArray*)Module1.@new(16);
      try
      {
        if (ret_value != null)
        {
          tempret_value = Module1.ON_BrepVertexArray_New((ON_BrepVertexArray*)ret_value);
        }
        else
          tempret_value = (ON_BrepVertexArray*)0;
      }
      catch
      {
        Module1.delete((void*)ret_value);
        throw;
      }
      m_ptr = tempret_value;
      m_cptr = tempret_value;
    }

    /// <summary>
    /// Leaves the wrapper empty, so a later SetNativePointers call can attach a pointer;
    /// m_bDoDelete keeps its default of false.
    /// </summary>
    protected unsafe OnBrepVertexArray(System.ValueType s)
    {
      m_ptr = (ON_BrepVertexArray*)0;
      m_cptr = (ON_BrepVertexArray*)0;
    }

    /// <summary>
    /// Read-only wrapper that never deletes the array.
    /// </summary>
    internal unsafe OnBrepVertexArray(ON_BrepVertexArray* ptr, object owner)
    {
      m_cptr = ptr;
      m_ptr = (ON_BrepVertexArray*)0;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }
    internal unsafe OnBrepVertexArray(ON_BrepVertexArray* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }
    internal unsafe OnBrepVertexArray(ON_BrepVertexArray* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }
    /// <summary>
    /// After this call, disposal only clears the pointers and leaves the native array alive.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }
    internal unsafe void SetPointers( ON_BrepVertexArray* cptr, ON_BrepVertexArray* ptr )
    {
      m_cptr = cptr;
      m_ptr  = ptr;
    }
    #region protected member functions
    protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
    {
      m_bDoDelete = on;
    }
    [return: MarshalAs(UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
    {
      // Accepts a pointer only when the wrapper holds none and ptr is non-zero; with bConstOnly
      // set, m_ptr stays null.
      if (0 == (Int32)m_cptr && 0 == (Int32)m_ptr && ptr != IntPtr.Zero)
      {
        m_cptr = (ON_BrepVertexArray*)ptr.ToPointer();
        if(!bConstOnly)
          m_ptr = (ON_BrepVertexArray*)ptr.ToPointer();
        return true;
      }
      return false;
    }
    protected void SetOwnerReference(object owner)
    {
      m_pOwnerObject = owner;
    }
    #endregion
    public unsafe IntPtr InternalPointer
    {
      get
      {
        // Built from m_cptr, so the result is non-zero for read-only wrappers too.
        IntPtr ptr = new IntPtr((ON_BrepVertexArray*)m_cptr);
        return ptr;
      }
    }

    /// <summary>
    /// Wraps the OnBrepVertexArray at ptr, or returns null if ptr is zero
    /// </summary>
    public static unsafe OnBrepVertexArray WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
      {
        return null;
      }
      if (isConst)
        return new OnBrepVertexArray((ON_BrepVertexArray*)ptr.ToPointer(), owner);
      return new OnBrepVertexArray((ON_BrepVertexArray*)ptr.ToPointer(),  doDelete, owner);
    }

    /// <summary>
    /// Wraps the OnBrepVertexArray at ptr, or returns null if ptr is zero
    /// </summary>
    public static unsafe OnBrepVertexArray WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
    {
      if (ptr == IntPtr.Zero)
      {
        return null;
      }
      if (isConst)
        return new OnBrepVertexArray((ON_BrepVertexArray*)ptr.ToPointer(), null);
      return new OnBrepVertexArray( (ON_BrepVertexArray*)ptr.ToPointer(),  doDelete, null);
    }
    #region other constructors
    #endregion

    #region data members
    public unsafe int m_count
    {
      get
      {
        // The count is the int at byte offset 8, and the capacity is the int at offset 12; Count
        // and Capacity read the same fields.
        return *(Int32*)((byte*)m_cptr + 8);
      }
    }

    public unsafe int m_capacity
    {
      get
      {
        return *(Int32*)((byte*)m_cptr + 12);
      }
    }
    #endregion
    #region public member functions
    public unsafe void EmergencyDestroy()
    {
      VertexArrayNative* tempThis;
      ON_BrepVertexArray* tempThis2 = m_ptr;
      if (0 == (Int32)tempThis2)
        throw new ConstException("OnBrepVertexArray", "EmergencyDestroy");
      // Zeroes the count, the capacity and the int at offset 4 without any native call, so this
      // call frees nothing.
      tempThis = (VertexArrayNative*)tempThis2;
      *(Int32*)((byte*)tempThis + 8) = 0;
      *(Int32*)((byte*)tempThis + 12) = 0;
      *(Int32*)((byte*)tempThis + 4) = 0;
    }

    public unsafe int Count()
    {
      return *(Int32*)((byte*)m_cptr + 8);
    }

    public unsafe int Capacity()
    {
      return *(Int32*)((byte*)m_cptr + 12);
    }

    public unsafe uint SizeOfArray()
    {
      // Capacity times 80 bytes per element, computed in int before the cast to uint; for example,
      // a capacity of 10 gives 800.
      return ((uint)(*(Int32*)((byte*)m_cptr + 12) * 80));
    }

    public virtual unsafe void Remove([In] int index)
    {
      ON_BrepVertexArray* tempThis = m_ptr;
      if (0 == (Int32)tempThis)
        throw new ConstException("OnBrepVertexArray", "Remove");
      Module1.Array_ON_BrepVertex_Remove((VertexArrayNative*)tempThis, index);
    }

    public unsafe void Remove()
    {
      ON_BrepVertexArray* tempThis = m_ptr;
      if (0 == (Int32)tempThis)
        throw new ConstException("OnBrepVertexArray", "Remove");
      // Removes the last element by passing count minus 1; on an empty array this passes -1 to the
      // native Remove.
      Module1.Array_ON_BrepVertex_Remove((VertexArrayNative*)tempThis, *(Int32*)((byte*)tempThis + 8) - 1);
    }

    public unsafe void Empty()
    {
      ON_BrepVertexArray* tempThis = m_ptr;
      if (0 == (Int32)tempThis)
        throw new ConstException("OnBrepVertexArray", "Empty");
      Module1.Array_ON_BrepVertex_Empty((VertexArrayNative*)tempThis);
    }

    public unsafe void Reverse()
    {
      ON_BrepVertexArray* tempThis = m_ptr;
      if (0 == (Int32)tempThis)
        throw new ConstException("OnBrepVertexArray", "Reverse");
      Module1.Array_ON_BrepVertex_Reverse((VertexArrayNative*)tempThis);
    }

    public unsafe void Swap([In] int index0, [In] int index1)
    {
      ON_BrepVertexArray* tempThis = m_ptr;
      if (0 == (Int32)tempThis)
        throw new ConstException("OnBrepVertexArray", "Swap");
      Module1.Array_ON_BrepVertex_Swap((VertexArrayNative*)tempThis, index0, index1);
    }

    public unsafe void Zero()
    {
      ON_BrepVertexArray* tempThis = m_ptr;
      if (0 == (Int32)tempThis)
        throw new ConstException("OnBrepVertexArray", "Zero");
      Module1.Array_ON_BrepVertex_Zero((VertexArrayNative*)tempThis);
    }

    public unsafe void Reserve([In] int capacity)
    {
      VertexArrayNative* tempThis;
      ON_BrepVertexArray* tempThis2 = m_ptr;
      if (0 == (Int32)tempThis2)
        throw new ConstException("OnBrepVertexArray", "Reserve");
      tempThis = (VertexArrayNative*)tempThis2;
      // Only grows the capacity: with a capacity of 8, Reserve(5) does nothing and Reserve(12)
      // calls SetCapacity(12).
      if (*(Int32*)((byte*)tempThis + 12) < capacity)
      {
        Module1.Array_ON_BrepVertex_SetCapacity(tempThis, capacity);
      }
    }

    public unsafe void Shrink()
    {
      ON_BrepVertexArray* tempThis = m_ptr;
      if (0 == (Int32)tempThis)
        throw new ConstException("OnBrepVertexArray", "Shrink");
      // Sets the capacity to the current count.
      Module1.Array_ON_BrepVertex_SetCapacity((VertexArrayNative*)tempThis, *(Int32*)((byte*)tempThis + 8));
    }

    public unsafe void Destroy()
    {
      ON_BrepVertexArray* tempThis = m_ptr;
      if (0 == (Int32)tempThis)
        throw new ConstException("OnBrepVertexArray", "Destroy");
      // Sets the capacity to zero through the same native call that Reserve and Shrink use.
      Module1.Array_ON_BrepVertex_SetCapacity((VertexArrayNative*)tempThis, 0);
    }

    public unsafe void SetCount([In] int count)
    {
      VertexArrayNative* tempThis;
      ON_BrepVertexArray* tempThis2 = m_ptr;
      if (0 == (Int32)tempThis2)
        throw new ConstException("OnBrepVertexArray", "SetCount");
      tempThis = (VertexArrayNative*)tempThis2;
      // Changes only the count field and never allocates; a count outside 0 to capacity is
      // silently ignored. For example, with a capacity of 4, SetCount(5) leaves the count
      // unchanged.
      if (count >= 0 && count <= *(Int32*)((byte*)tempThis + 12))
      {
        *(Int32*)((byte*)tempThis + 8) =  count;
      }
    }

    public unsafe void SetCapacity([In] int capacity)
    {
      ON_BrepVertexArray* tempThis = m_ptr;
      if (0 == (Int32)tempThis)
        throw new ConstException("OnBrepVertexArray", "SetCapacity");
      Module1.Array_ON_BrepVertex_SetCapacity((VertexArrayNative*)tempThis, capacity);
    }

    unsafe MIROZO.OpenNURBS.IOnBrepVertex MIROZO.OpenNURBS.IOnBrepVertexArray.this[int index]
    {
      get
      {
        // Reads through m_cptr, so this works on read-only wrappers; an out-of-range index returns
        // null instead of throwing.
        VertexArrayNative* tempThis = (VertexArrayNative*)m_cptr;
        ON_BrepVertex* retval;
        if (index >= 0 && index < *(Int32*)((byte*)tempThis + 8))
        {
          // Address is buffer plus index times 80; for example, index 2 lies 160 bytes past the
          // first element.
          retval = (ON_BrepVertex*)((index * 80) + Handles.Ptr<byte>(*(int*)((byte*)tempThis + 4)));
          if (0 != (Int32)retval)
            return new OnBrepVertex(retval, this);
        }
        return null;
      }
    }
    /// <summary>
    /// Returns null when the count is zero.
    /// </summary>
    internal virtual unsafe IOnBrepVertex iFirst()
    {
      VertexArrayNative* tempThis = (VertexArrayNative*)m_cptr;
      ON_BrepVertex* retval;
      if (*(Int32*)((byte*)tempThis + 8) > 0)
      {
        retval = (ON_BrepVertex*)Handles.Ptr<byte>(*(int*)((byte*)tempThis + 4));
        if (0 != (Int32)retval)
          return new OnBrepVertex(retval, this);
      }
      return null;
    }
    IOnBrepVertex IOnBrepVertexArray.First()
    {
      return iFirst();
    }
    internal virtual unsafe IOnBrepVertex iLast()
    {
      VertexArrayNative* tempThis = (VertexArrayNative*)m_cptr;
      ON_BrepVertex* retval;
      int thisCount;
      thisCount = *(Int32*)((byte*)tempThis + 8);
      if (thisCount > 0)
      {
        // The last element lies count times 80 minus 80 bytes past the start; for example, a count
        // of 3 gives 160.
        retval = (ON_BrepVertex*)(Handles.Ptr<byte>(*(int*)((byte*)tempThis + 4)) + ((thisCount * 80) - 80));
        if (0 != (Int32)retval)
          return new OnBrepVertex(retval, this);
      }
      return null;
    }
    IOnBrepVertex IOnBrepVertexArray.Last()
    {
      return iLast();
    }
    /// <summary>
    /// Unlike the interface indexer, the getter also requires m_ptr, and it wraps the element with
    /// handleDelete false.
    /// </summary>
    public unsafe OnBrepVertex this[int index]
    {
      get
      {
        VertexArrayNative* tempThis;
        ON_BrepVertex* retval;
        ON_BrepVertexArray* tempThis2 = m_ptr;
        if (0 == (Int32)tempThis2)
          throw new ConstException("OnBrepVertexArray", "property_get");
        tempThis = (VertexArrayNative*)tempThis2;
        if (index >= 0 && index < *(Int32*)((byte*)tempThis + 8))
        {
          retval = (ON_BrepVertex*)((index * 80) + Handles.Ptr<byte>(*(int*)((byte*)tempThis + 4)));
          if (0 != (Int32)retval)
            return new OnBrepVertex(retval, false, this);
        }
        return null;
      }
      set
      {
        VertexArrayNative* tempThis;
        ON_BrepVertex* retval;
        ON_BrepVertexArray* tempThis2 = m_ptr;
        if (0 == (Int32)tempThis2)
          throw new ConstException("OnBrepVertexArray", "property_set");
        tempThis = (VertexArrayNative*)tempThis2;
        // An out-of-range index is silently ignored. value must be non-null, because reading
        // value.m_cptr on null throws NullReferenceException.
        if (index >= 0 && index < *(Int32*)((byte*)tempThis + 8))
        {
          retval = (ON_BrepVertex*)((index * 80) + Handles.Ptr<byte>(*(int*)((byte*)tempThis + 4)));
          if (0 != (Int32)retval)
          {
            // Copies value's native vertex into the existing slot instead of replacing the slot.
            Module1.ON_BrepVertex_set_this((ON_BrepVertex*)retval, (ON_BrepVertex*)value.m_cptr);
          }
        }
      }
    }

    public unsafe OnBrepVertex First()
    {
      VertexArrayNative* tempThis;
      ON_BrepVertex* retval;
      ON_BrepVertexArray* tempThis2 = m_ptr;
      if (0 == (Int32)tempThis2)
        throw new ConstException("OnBrepVertexArray", "First");
      tempThis = (VertexArrayNative*)tempThis2;
      if (*(Int32*)((byte*)tempThis + 8) > 0)
      {
        retval = (ON_BrepVertex*)Handles.Ptr<byte>(*(int*)((byte*)tempThis + 4));
        if (0 != (Int32)retval)
          return new OnBrepVertex(retval, false, this);
      }
      return null;
    }

    public unsafe OnBrepVertex Last()
    {
      VertexArrayNative* tempThis;
      ON_BrepVertex* retval;
      int thisCount;
      ON_BrepVertexArray* tempThis2 = m_ptr;
      if (0 == (Int32)tempThis2)
        throw new ConstException("OnBrepVertexArray", "Last");
      tempThis = (VertexArrayNative*)tempThis2;
      thisCount = *(Int32*)((byte*)tempThis + 8);
      if (thisCount > 0)
      {
        retval = (ON_BrepVertex*)(Handles.Ptr<byte>(*(int*)((byte*)tempThis + 4)) + ((thisCount * 80) - 80));
        if (0 != (Int32)retval)
          return new OnBrepVertex(retval, false, this);
      }
      return null;
    }

    public unsafe void Append( IOnBrepVertex val)
    {
      ON_BrepVertexArray* tempThis = m_ptr;
      if (0 == (Int32)tempThis)
        throw new ConstException("OnBrepVertexArray", "Append");
      OnBrepVertex tempval0 = (OnBrepVertex)val;
      // val must really be an OnBrepVertex for the cast to succeed; its read pointer is what gets
      // appended.
      Module1.Array_ON_BrepVertex_Append_const((VertexArrayNative*)tempThis, (ON_BrepVertex*)tempval0.m_cptr);
    }

    public unsafe void Insert([In] int index, IOnBrepVertex val)
    {
      ON_BrepVertexArray* tempThis = m_ptr;
      if (0 == (Int32)tempThis)
        throw new ConstException("OnBrepVertexArray", "Insert");
      OnBrepVertex tempval1 = (OnBrepVertex)val;
      // Same cast requirement as Append; the index is passed to the native insert unchecked.
      Module1.Array_ON_BrepVertex_Insert_const((VertexArrayNative*)tempThis, index, (ON_BrepVertex*)tempval1.m_cptr);
    }

    public virtual System.Collections.IEnumerator GetEnumerator()
    {
      System.Collections.IEnumerator it = new global::NurbsArrayEnumerators.OnBrepVertexArrayEnumerator(this);
      return it;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Read(ref OnBinaryArchive archive)
    {
      ON_BrepVertexArray* tempThis = m_ptr;
      if (0 == (Int32)tempThis)
        throw new ConstException("OnBrepVertexArray", "Read");
      ON_BinaryArchive* pInArchive0 = archive.m_ptr;
      // The native int result counts as success only when it equals 1.
      bool result_true_false = Module1.ON_BrepVertexArray_Read((ON_BrepVertexArray*)tempThis, pInArchive0) == 1;
      return(result_true_false);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Write(ref OnBinaryArchive archive)
    {
      // Uses the read pointer, so read-only wrappers can be written out too.
      ON_BrepVertexArray* tempThis = (ON_BrepVertexArray*)m_cptr;
      ON_BinaryArchive* pInArchive0 = archive.m_ptr;
      bool result_true_false = Module1.ON_BrepVertexArray_Write((ON_BrepVertexArray*)tempThis, pInArchive0) == 1;
      return(result_true_false);
    }

    public unsafe uint SizeOf()
    {
      uint result = Module1.ON_BrepVertexArray_SizeOf((ON_BrepVertexArray*)m_cptr);
      return(result);
    }

    #endregion

    #region constructors and destructors
    #region delete helpers
    private void ReleaseOnDispose()
    {
      ReleaseOnFinalize();
      GC.SuppressFinalize(this);
    }

    private unsafe void ReleaseOnFinalize()
    {
      // Frees the array only when m_ptr is set, the wrapper owns the array and
      // Module1.g_InShutDown is false; ON_SimpleArray_Destroy runs before delete. Every path ends
      // with no pointers and no ownership, so a second call does nothing.
      ON_BrepVertexArray* ptr = m_ptr;
      if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
      {
        Module1.ON_SimpleArray_Destroy(ptr);
        Module1.delete(ptr);
      }
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
    }

    protected virtual void Dispose([MarshalAs(UnmanagedType.U1)]bool disposing)
    {
      // Explicit disposal also suppresses finalization; the finalizer path only releases.
      if(disposing)
        ReleaseOnDispose();
      else
        ReleaseOnFinalize();
    }
    /// <summary>
    /// Disposable Pattern
    /// </summary>
    public void Dispose()
    {
      Dispose(true);
      System.GC.SuppressFinalize(this);
    }

    #endregion
    #endregion
  }
}
