/*
 * Wraps a native array of intersection events in the same way: reads go through m_cptr, and
 * changes need m_ptr, without which ConstException is thrown. The parameterless constructor
 * allocates a native block and owns it, while the other constructors wrap arrays made elsewhere,
 * either as read-only views or with chosen ownership. Resizing, reversal, appending and inserting
 * call the native module, and count and element reads use the struct fields directly. Element
 * getters build OnX_EVENT wrappers at slots of m_a with this array as their owner. Dispose frees
 * the native array only when it is owned, then nulls both pointers.
 */
using System;
using System.Collections;

namespace MIROZO.OpenNURBS
{
  public partial class ArrayOnX_EVENT : IArrayOnX_EVENT, IDisposable
  {
    #region pointers & constructors...

    /// <summary>
    /// Set only for writable wrappers, and checked by every mutating member.
    /// </summary>
    internal unsafe NativeIntersectionEvent* m_ptr;   // non-const pointer to actual is set when available
    internal unsafe NativeIntersectionEvent* m_cptr;  // you should ALWAYS make sure the this value is not NULL before calling methods
    /// <summary>
    /// Controls whether FinalizeNativeArray destroys and deletes the native block.
    /// </summary>
    internal bool m_bDoDelete;    // only we should delete this instance
    /// <summary>
    /// This reference keeps the owner reachable while the wrapper lives.
    /// </summary>
    internal object m_pOwnerObject;   // our owner that gets to decided when we should be deleted

    /// <summary>
    /// Starts detached, with both pointers null, ready for SetNativePointers.
    /// </summary>
    protected unsafe ArrayOnX_EVENT(ValueType s)
    {
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// Allocates the native block through Module1.@new and marks it owned, so Dispose deletes it;
    /// there is no owner.
    /// </summary>
    public unsafe ArrayOnX_EVENT() : this((NativeIntersectionEvent*)Module1.@new(16u), true, null) { }

    /// <summary>
    /// Read-only view: m_ptr stays null and the wrapper never deletes the array.
    /// </summary>
    internal unsafe ArrayOnX_EVENT(NativeIntersectionEvent* ptr, object owner)
    {
      // NEVER created c# Const versions or ArrayOnX_EVENT classes
      m_cptr = ptr;     // const pointer
      m_ptr = null;     // no non-const pointer passed in
      m_bDoDelete = false;    // we do not delete ArrayOnX_EVENTs
      m_pOwnerObject = owner; // owner will decide when to destroy external instance
    }

    // NEW CONSTRUCTER FOR CASTING C PONTERS TO C# 

    internal unsafe ArrayOnX_EVENT(NativeIntersectionEvent* ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }


    internal unsafe ArrayOnX_EVENT(NativeIntersectionEvent* ptr, bool handleDelete, object owner)
    {
      // NEVER created c# Const versions or ArrayOnX_EVENT classes
      m_bDoDelete = handleDelete;
      m_ptr = ptr;    // possibly non-const
      m_cptr = ptr;   // c# const versions same as non-const
      m_pOwnerObject = owner; // owner will decide when to destroy external instance
    }

        /// <summary>
        /// Hands the native array to someone else; later disposal clears the pointers without
        /// deleting.
        /// </summary>
        internal virtual void ReleaseOwnership() {
            m_bDoDelete = false;
        }
    #endregion

    #region helpful utillities used internally
    /// <summary>
    /// No validation; a null ptr makes the wrapper read-only.
    /// </summary>
    internal unsafe void SetPointers(NativeIntersectionEvent* cptr, NativeIntersectionEvent* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    protected void SetDoDeleteFlag(bool on)
    {
      m_bDoDelete = on;
    }

    /// <summary>
    /// Succeeds only on a detached wrapper with a nonzero ptr; otherwise it returns false and
    /// leaves the state as it was.
    /// </summary>
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      if ((m_cptr == null) && (m_ptr == null) && (ptr != IntPtr.Zero))
      {
        m_cptr = (NativeIntersectionEvent*)ptr;
        if (!bConstOnly)
        {
          m_ptr = (NativeIntersectionEvent*)ptr;
        }
        return true;
      }
      return false;
    }


    protected void SetOwnerReference(object owner)
    {
      m_pOwnerObject = owner;
    }
    public IntPtr InternalPointer
    {
      get
      {
        unsafe
        {
          // Gives m_cptr, so read-only views report their array too; zero after Dispose.
          IntPtr p = new IntPtr(m_cptr);
          return p;
        }
      }
    }

    /// <summary>
    /// A zero handle gives null rather than an empty wrapper. With isConst the doDelete
    /// argument is ignored and the view never releases the array.
    /// </summary>
    public static ArrayOnX_EVENT WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      unsafe
      {
        if (ptr == IntPtr.Zero)
        {
          return null;
        }
        else if (isConst)
        {
          return new ArrayOnX_EVENT((NativeIntersectionEvent*)ptr, owner);
        }
        return new ArrayOnX_EVENT((NativeIntersectionEvent*)ptr, doDelete, owner);
      }
    }

    /// <summary>
    /// Forwards the same choices with a null owner.
    /// </summary>
    public static ArrayOnX_EVENT WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      unsafe
      {
        if (ptr == IntPtr.Zero)
        {
          return null;
        }
        else if (isConst)
        {
          return new ArrayOnX_EVENT((NativeIntersectionEvent*)ptr, null);
        }
        return new ArrayOnX_EVENT((NativeIntersectionEvent*)ptr, doDelete, null);
      }
    }
    #endregion

    #region IArrayOnX_EVENT implementation

    #region Count and Capacity properties
    public int m_count
    {
      // Dereferences m_cptr without a check, so it must not run after Dispose.
      get { unsafe { return m_cptr->m_count; } }
    }
    public int m_capacity
    {
      get { unsafe { return m_cptr->m_capacity; } }
    }
    #endregion

    
    #region IArrayOnX_EVENT implementation
    public void EmergencyDestroy()
    {
      unsafe
      {
        NativeIntersectionEvent* ptr = m_ptr;
        if (ptr == null) throw new ConstException("ArrayOnX_EVENT", "EmergencyDestroy");

        // Marks the array empty and drops the element pointer without any native release call.
        ptr->m_count = 0;
        ptr->m_capacity = 0;
        ptr->m_a = null;
      }
    }

    /// <summary>
    /// Readable on any wrapper that still has m_cptr.
    /// </summary>
    public int Count()
    {
      unsafe
      {
        NativeIntersectionEvent* ptr = m_cptr;
        return ptr->m_count;
      }
    }

    public int Capacity()
    {
      unsafe
      {
        NativeIntersectionEvent* ptr = m_cptr;
        return ptr->m_capacity;
      }
    }

    public uint SizeOfArray()
    {
      unsafe
      {
        NativeIntersectionEvent* ptr = m_cptr;
        // Allocated bytes: capacity times the element size, so capacity 4 gives four element
        // sizes.
        return (uint)((NativeIntersectionEvent*)ptr)->m_capacity * (uint)sizeof(ON_X_EVENT);
      }
    }

    public void Reverse()
    {
      unsafe
      {
        NativeIntersectionEvent* ptr = m_ptr;
        if (ptr == null) throw new ConstException("ArrayOnX_EVENT", "Reverse");
        NativeMethods_SwigRuntimeInterfaceModule.X_EVENT_ON_X_EVENT_Array_Reverse(ptr);
      }

    }

    public void Reserve(int capacity)
    {

      unsafe
      {
        NativeIntersectionEvent* ptr = m_ptr;
        if (ptr == null) throw new ConstException("ArrayOnX_EVENT", "Reserve");
        // Never shrinks: native SetCapacity is called only when the requested value exceeds the
        // current capacity.
        if (((NativeIntersectionEvent*)ptr)->m_capacity < capacity)
          NativeMethods_SwigRuntimeInterfaceModule.X_EVENT_ON_X_EVENT_Array_SetCapacity(ptr, capacity);
      }
    }

    public void Shrink()
    {
      unsafe
      {
        NativeIntersectionEvent* ptr = m_ptr;
        if (ptr == null) throw new ConstException("ArrayOnX_EVENT", "Shrink");
        // Capacity becomes the count; with count 0 the request is for zero capacity.
        NativeMethods_SwigRuntimeInterfaceModule.X_EVENT_ON_X_EVENT_Array_SetCapacity(ptr, ((NativeIntersectionEvent*)ptr)->m_count);
      }
    }

    public void SetCount(int count)
    {
      unsafe
      {
        NativeIntersectionEvent* ptr = m_ptr;
        if (ptr == null) throw new ConstException("ArrayOnX_EVENT", "SetCount");
        // Out-of-range counts, such as -1 or capacity + 1, are silently ignored.
        if (count >= 0 && count <= ((NativeIntersectionEvent*)ptr)->m_capacity)
          ((NativeIntersectionEvent*)ptr)->m_count = count;
      }
    }

    public void SetCapacity(int capacity)
    {
      unsafe
      {
        NativeIntersectionEvent* ptr = m_ptr;
        if (ptr == null) throw new ConstException("ArrayOnX_EVENT", "SetCapacity");
        // Any value is forwarded, so a smaller value reduces the capacity.
        NativeMethods_SwigRuntimeInterfaceModule.X_EVENT_ON_X_EVENT_Array_SetCapacity(ptr, capacity);
      }
    }

    #endregion

    #region IArrayOnX_EVENT implementation

    IOnX_EVENT IArrayOnX_EVENT.this[int index]
    {
      get
      {
            unsafe
            {
                NativeIntersectionEvent* ptr = m_cptr;
                // Read-only safe; an invalid index returns null rather than throwing.
                if (index >= 0 && index < ((NativeIntersectionEvent*)ptr)->m_count)
                {
                    ON_X_EVENT* callret = ((NativeIntersectionEvent*)ptr)->m_a + index;
                    // The wrapper addresses slot m_a + index, for example index 0 gives m_a
                    // itself, and it has this array as its owner.
                    return callret == null ? null : new OnX_EVENT(callret, this);
                }
                return null;
            }
        }
    }

    virtual internal IOnX_EVENT iFirst()
    {
      unsafe
      {
        NativeIntersectionEvent* ptr = m_cptr;
        // Empty arrays give null.
        if (((NativeIntersectionEvent*)ptr)->m_count > 0)
        {
          ON_X_EVENT* callret = ((NativeIntersectionEvent*)ptr)->m_a;
          return callret == null ? null : new OnX_EVENT(callret, this);
        }
        return null;
      }
    }

    IOnX_EVENT IArrayOnX_EVENT.First()
    {
      return this.iFirst();
    }


    virtual internal IOnX_EVENT iLast()
    {
      unsafe
      {
        NativeIntersectionEvent* ptr = this.m_cptr;
        int count = ((NativeIntersectionEvent*)ptr)->m_count;
        if (count > 0)
        {
          // Offset count - 1 selects the last used slot, not the last allocated one.
          ON_X_EVENT* callret = ((NativeIntersectionEvent*)ptr)->m_a + count - 1;
          return callret == null ? null : new OnX_EVENT(callret, this);
        }
        return null;
      }
    }

    IOnX_EVENT IArrayOnX_EVENT.Last()
    {
       return this.iLast();
    }



    public OnX_EVENT this[int index]
    {
      get
      {
        unsafe
        {
          NativeIntersectionEvent* ptr = m_ptr;
          // Requires a writable wrapper, unlike the interface indexer, which works on m_cptr.
          if (ptr == null) throw new ConstException("ArrayOnX_EVENT", "property_get");
          if (index >= 0 && index < ((NativeIntersectionEvent*)ptr)->m_count)
          {
            ON_X_EVENT* callret = ((NativeIntersectionEvent*)ptr)->m_a + index;
            return callret == null ? null : new OnX_EVENT(callret, false, this);
          }
          return null;
        }
      }
    }


    public OnX_EVENT First()
    {

      unsafe
      {
        NativeIntersectionEvent* ptr = m_ptr;
        if (ptr == null) throw new ConstException("ArrayOnX_EVENT", "First");
        // Returns null when empty, after the write-access check.
        if (((NativeIntersectionEvent*)ptr)->m_count > 0)
        {
          ON_X_EVENT* callret = ((NativeIntersectionEvent*)ptr)->m_a;
          return callret == null ? null : new OnX_EVENT(callret, false, this);
        }
        return null;
      }
    }

    public OnX_EVENT Last()
    {

      unsafe
      {
        NativeIntersectionEvent* ptr = m_ptr;
        if (ptr == null) throw new ConstException("ArrayOnX_EVENT", "Last");
        // The count is read once and then used for both the test and the offset.
        int count = ((NativeIntersectionEvent*)ptr)->m_count;
        if (count > 0)
        {
          ON_X_EVENT* callret = ((NativeIntersectionEvent*)ptr)->m_a + count - 1;
          return callret == null ? null : new OnX_EVENT(callret, false, this);
        }
        return null;
      }
    }


    public void Append(IOnX_EVENT val)
    {
      unsafe
      {
        NativeIntersectionEvent* ptr = m_ptr;
        if (ptr == null) throw new ConstException("ArrayOnX_EVENT", "Append");
        // Only the concrete OnX_EVENT type is accepted; others make the cast throw.
        OnX_EVENT g_val = (OnX_EVENT)val;

        // The event's native pointer is given to the native append.
        NativeMethods_SwigRuntimeInterfaceModule.X_EVENT_ON_X_EVENT_Array_Append(ptr, g_val.constNativePointer);
      }
    }

    public void Insert(int index, IOnX_EVENT val)
    {
      unsafe
      {
        NativeIntersectionEvent* ptr = m_ptr;
        if (ptr == null) throw new ConstException("ArrayOnX_EVENT", "Insert");
        OnX_EVENT g_val = (OnX_EVENT)val;

        // The index is passed on unchecked to the native insert.
        NativeMethods_SwigRuntimeInterfaceModule.X_EVENT_ON_X_EVENT_Array_Insert(ptr, index, g_val.constNativePointer);
      }
    }

    #endregion


    #endregion


    #region IEnumerable Members
    public virtual IEnumerator GetEnumerator()
    {
      // The enumerator walks this same wrapper and its native array.
      return new NurbsArrayEnumerators.EventArrayEnumerator(this);
    }
    #endregion


        #region IDisposable Members

        private void ReleaseNativeArray()
        {
          // Release happens before finalization is suppressed.
          FinalizeNativeArray();
          GC.SuppressFinalize(this);
        }

        private unsafe void FinalizeNativeArray()
        {
          NativeIntersectionEvent* ptr = m_ptr;
          // Deletes only an owned, writable array, and skips the delete while the module is
          // shutting down.
          if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
          {
            Module1.ON_SimpleArray_Destroy(ptr);
            Module1.delete(ptr);
          }
          // Resetting the flag and pointers turns later Dispose calls into no-ops.
          m_bDoDelete = false;
          m_ptr = null;
          m_cptr = null;
        }

        protected virtual void Dispose(bool disposing)
        {
            // Explicit disposal takes the path that also suppresses finalization.
            if (disposing) ReleaseNativeArray();
            else { FinalizeNativeArray(); }
        }

        /// <summary>
        /// Tell the garbage collector that the object doesn't require finalization.
        /// If Dispose is called, the finalizer doesn't have to run.
        /// </summary>
        public void Dispose()
        {
            // Frees the owned array and detaches the wrapper.
            Dispose(true);
            GC.SuppressFinalize(this);
        }
        #endregion

  }
}
