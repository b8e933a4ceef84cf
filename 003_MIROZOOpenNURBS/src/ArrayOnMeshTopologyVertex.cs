/*
 * Wraps a native array of mesh topology vertices that is read through m_cptr and changed through
 * m_ptr, so a view built with only m_cptr set is read-only. Each member that changes the array
 * throws ConstException when m_ptr is null. Count, capacity and element reads go straight to the
 * native struct fields, while reversing, resizing, appending and inserting are passed to the
 * native module functions. Element access builds a new wrapper at a slot of m_a, with this array
 * as its owner. Disposal frees the native array only when this wrapper owns it, then clears both
 * pointers, after which no member may be called.
 */
using System;
using System.Collections;

namespace MIROZO.OpenNURBS
{
  public partial class ArrayOnMeshTopologyVertex : IArrayOnMeshTopologyVertex, IDisposable
  {
    #region pointers & constructors...

    /// <summary>
    /// Null for read-only views, and every mutating member tests this pointer before it touches the
    /// array.
    /// </summary>
    internal unsafe NativeMeshTopologyVertexArray* m_ptr;   // non-const pointer to actual is set when available
    internal unsafe NativeMeshTopologyVertexArray* m_cptr;  // you should ALWAYS make sure the this value is not NULL before calling methods
    /// <summary>
    /// When true, FinalizeNativeArray destroys and deletes the native array; the wrapper is then
    /// its sole releaser.
    /// </summary>
    internal bool m_bDoDelete;    // only we should delete this instance
    /// <summary>
    /// Holding this reference keeps the owner reachable for as long as this wrapper is, which
    /// matters because the owner decides the native lifetime.
    /// </summary>
    internal object m_pOwnerObject;   // our owner that gets to decided when we should be deleted

    /// <summary>
    /// Leaves both pointers null so that a derived class can attach the native array later through
    /// SetNativePointers.
    /// </summary>
    protected unsafe ArrayOnMeshTopologyVertex(ValueType s)
    {
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// Builds a read-only view: only m_cptr is set, so reads work and every mutator throws
    /// ConstException.
    /// </summary>
    internal unsafe ArrayOnMeshTopologyVertex(NativeMeshTopologyVertexArray* ptr, object owner)
    {
      // NEVER created c# Const versions or ArrayOnMeshTopologyVertex classes
      m_cptr = ptr;     // const pointer
      m_ptr = null;     // no non-const pointer passed in
      m_bDoDelete = false;    // we do not delete ArrayOnMeshTopologyVertexs
      m_pOwnerObject = owner; // owner will decide when to destroy external instance
    }

    // NEW CONSTRUCTER FOR CASTING C PONTERS TO C# 

    internal unsafe ArrayOnMeshTopologyVertex(NativeMeshTopologyVertexArray* ptr, bool handleDelete)
    {
      // Writable, with no owner; handleDelete decides whether Dispose frees the native array.
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }


    internal unsafe ArrayOnMeshTopologyVertex(NativeMeshTopologyVertexArray* ptr, bool handleDelete, object owner)
    {
      // NEVER created c# Const versions or ArrayOnMeshTopologyVertex classes
      m_bDoDelete = handleDelete;
      m_ptr = ptr;    // possibly non-const
      m_cptr = ptr;   // c# const versions same as non-const
      m_pOwnerObject = owner; // owner will decide when to destroy external instance
    }

        /// <summary>
        /// Once cleared, Dispose only drops the pointers and leaves the native array alive for
        /// whoever now owns it.
        /// </summary>
        internal virtual void ReleaseOwnership() {
            m_bDoDelete = false;
        }
    #endregion

    #region helpful utillities used internally
    /// <summary>
    /// Sets both pointers with no checks; passing null for ptr turns the wrapper into a read-only
    /// view.
    /// </summary>
    internal unsafe void SetPointers(NativeMeshTopologyVertexArray* cptr, NativeMeshTopologyVertexArray* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    protected void SetDoDeleteFlag(bool on)
    {
      m_bDoDelete = on;
    }

    /// <summary>
    /// Attaches a native array only once: if either pointer is already set, or ptr is zero, nothing
    /// changes and false is returned.
    /// </summary>
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      if ((m_cptr == null) && (m_ptr == null) && (ptr != IntPtr.Zero))
      {
        m_cptr = (NativeMeshTopologyVertexArray*)ptr;
        // With bConstOnly, m_ptr stays null, so the wrapper can read but not modify.
        if (!bConstOnly)
        {
          m_ptr = (NativeMeshTopologyVertexArray*)ptr;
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
          // Uses m_cptr because it is set for both read-only and writable wrappers; after Dispose
          // this is IntPtr.Zero.
          IntPtr p = new IntPtr(m_cptr);
          return p;
        }
      }
    }

    /// <summary>
    /// A zero handle gives null rather than an empty wrapper. With isConst the doDelete
    /// argument is ignored and the view never releases the array.
    /// </summary>
    public static ArrayOnMeshTopologyVertex WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      unsafe
      {
        if (ptr == IntPtr.Zero)
        {
          return null;
        }
        else if (isConst)
        {
          return new ArrayOnMeshTopologyVertex((NativeMeshTopologyVertexArray*)ptr, owner);
        }
        return new ArrayOnMeshTopologyVertex((NativeMeshTopologyVertexArray*)ptr, doDelete, owner);
      }
    }

    /// <summary>
    /// Same as the four-argument overload with no owner reference.
    /// </summary>
    public static ArrayOnMeshTopologyVertex WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      unsafe
      {
        if (ptr == IntPtr.Zero)
        {
          return null;
        }
        else if (isConst)
        {
          return new ArrayOnMeshTopologyVertex((NativeMeshTopologyVertexArray*)ptr, null);
        }
        return new ArrayOnMeshTopologyVertex((NativeMeshTopologyVertexArray*)ptr, doDelete, null);
      }
    }
    #endregion

    #region IArrayOnMeshTopologyVertex implementation

    #region Count and Capacity properties
    /// <summary>
    /// Reads the native field directly; m_cptr must be non-null, so this must not be used after
    /// Dispose.
    /// </summary>
    public int m_count
    {
      get { unsafe { return m_cptr->m_count; } }
    }
    public int m_capacity
    {
      get { unsafe { return m_cptr->m_capacity; } }
    }
    #endregion

    
    #region IArrayOnMeshTopologyVertex implementation
    public void EmergencyDestroy()
    {
      unsafe
      {
        NativeMeshTopologyVertexArray* ptr = m_ptr;
        // Requires write access even though it only resets fields.
        if (ptr == null) throw new ConstException("ArrayOnMeshTopologyVertex", "EmergencyDestroy");

        // Zeroes the count and capacity and drops the element pointer without calling any native
        // release, so the array looks empty afterwards.
        ptr->m_count = 0;
        ptr->m_capacity = 0;
        ptr->m_a = null;
      }
    }

    /// <summary>
    /// Works on read-only views too, since only m_cptr is read.
    /// </summary>
    public int Count()
    {
      unsafe
      {
        NativeMeshTopologyVertexArray* ptr = m_cptr;
        return ptr->m_count;
      }
    }

    public int Capacity()
    {
      unsafe
      {
        NativeMeshTopologyVertexArray* ptr = m_cptr;
        return ptr->m_capacity;
      }
    }

    public uint SizeOfArray()
    {
      unsafe
      {
        NativeMeshTopologyVertexArray* ptr = m_cptr;
        // Bytes of allocated storage, not of used elements: a capacity of 10 gives 10 times the
        // element size, computed in uint.
        return (uint)((NativeMeshTopologyVertexArray*)ptr)->m_capacity * (uint)sizeof(ON_MeshTopologyVertex);
      }
    }

    public void Reverse()
    {
      unsafe
      {
        NativeMeshTopologyVertexArray* ptr = m_ptr;
        if (ptr == null) throw new ConstException("ArrayOnMeshTopologyVertex", "Reverse");
        // Reversal is done natively, in place.
        NativeMethods_SwigRuntimeInterfaceModule.MeshTopologyVertex_ON_MeshTopologyVertex_Array_Reverse(ptr);
      }

    }

    public void Reserve(int capacity)
    {

      unsafe
      {
        NativeMeshTopologyVertexArray* ptr = m_ptr;
        if (ptr == null) throw new ConstException("ArrayOnMeshTopologyVertex", "Reserve");
        // Only grows: with capacity 8, Reserve(5) does nothing and Reserve(12) calls
        // SetCapacity(12).
        if (((NativeMeshTopologyVertexArray*)ptr)->m_capacity < capacity)
          NativeMethods_SwigRuntimeInterfaceModule.MeshTopologyVertex_ON_MeshTopologyVertex_Array_SetCapacity(ptr, capacity);
      }
    }

    public void Shrink()
    {
      unsafe
      {
        NativeMeshTopologyVertexArray* ptr = m_ptr;
        if (ptr == null) throw new ConstException("ArrayOnMeshTopologyVertex", "Shrink");
        // Trims the capacity to the current count, for example count 3 and capacity 8 becomes
        // capacity 3.
        NativeMethods_SwigRuntimeInterfaceModule.MeshTopologyVertex_ON_MeshTopologyVertex_Array_SetCapacity(ptr, ((NativeMeshTopologyVertexArray*)ptr)->m_count);
      }
    }

    public void SetCount(int count)
    {
      unsafe
      {
        NativeMeshTopologyVertexArray* ptr = m_ptr;
        if (ptr == null) throw new ConstException("ArrayOnMeshTopologyVertex", "SetCount");
        // Values outside 0..capacity are ignored with no error; the count can never exceed the
        // allocated storage through this method.
        if (count >= 0 && count <= ((NativeMeshTopologyVertexArray*)ptr)->m_capacity)
          ((NativeMeshTopologyVertexArray*)ptr)->m_count = count;
      }
    }

    public void SetCapacity(int capacity)
    {
      unsafe
      {
        NativeMeshTopologyVertexArray* ptr = m_ptr;
        if (ptr == null) throw new ConstException("ArrayOnMeshTopologyVertex", "SetCapacity");
        // Unlike Reserve, passes any value straight to native code, so it can also shrink the
        // array.
        NativeMethods_SwigRuntimeInterfaceModule.MeshTopologyVertex_ON_MeshTopologyVertex_Array_SetCapacity(ptr, capacity);
      }
    }

    #endregion

    #region IArrayOnMeshTopologyVertex implementation

    IOnMeshTopologyVertex IArrayOnMeshTopologyVertex.this[int index]
    {
      get
      {
        unsafe
        {
          NativeMeshTopologyVertexArray* ptr = m_cptr;
          // Out-of-range indices, including negative ones, give null instead of throwing; this
          // getter needs only m_cptr, so read-only views can use it.
          if (index >= 0 && index < ((NativeMeshTopologyVertexArray*)ptr)->m_count)
          {
            ON_MeshTopologyVertex* callret = ((NativeMeshTopologyVertexArray*)ptr)->m_a + index;
            // The address is m_a plus index, so index 2 gives the third slot; the wrapper gets
            // this array as its owner.
            return callret == null ? null : new OnMeshTopologyVertex(callret, this);
          }
          return null;
        }
      }
    }

    /// <summary>
    /// Returns null for an empty array, and also when m_a itself is null.
    /// </summary>
    virtual internal IOnMeshTopologyVertex iFirst()
    {
      unsafe
      {
        NativeMeshTopologyVertexArray* ptr = m_cptr;
        if (((NativeMeshTopologyVertexArray*)ptr)->m_count > 0)
        {
          ON_MeshTopologyVertex* callret = ((NativeMeshTopologyVertexArray*)ptr)->m_a;
          return callret == null ? null : new OnMeshTopologyVertex(callret, this);
        }
        return null;
      }
    }

    IOnMeshTopologyVertex IArrayOnMeshTopologyVertex.First()
    {
      return this.iFirst();
    }


    virtual internal IOnMeshTopologyVertex iLast()
    {
      unsafe
      {
        NativeMeshTopologyVertexArray* ptr = this.m_cptr;
        int count = ((NativeMeshTopologyVertexArray*)ptr)->m_count;
        if (count > 0)
        {
          // The last slot is m_a + count - 1, so a count of 5 gives the slot at offset 4.
          ON_MeshTopologyVertex* callret = ((NativeMeshTopologyVertexArray*)ptr)->m_a + count - 1;
          return callret == null ? null : new OnMeshTopologyVertex(callret, this);
        }
        return null;
      }
    }

    IOnMeshTopologyVertex IArrayOnMeshTopologyVertex.Last()
    {
       return this.iLast();
    }



    public OnMeshTopologyVertex this[int index]
    {
      get
      {
        unsafe
        {
          NativeMeshTopologyVertexArray* ptr = m_ptr;
          // Unlike the interface indexer, this typed indexer demands write access and throws on
          // read-only views.
          if (ptr == null) throw new ConstException("ArrayOnMeshTopologyVertex", "property_get");
          if (index >= 0 && index < ((NativeMeshTopologyVertexArray*)ptr)->m_count)
          {
            ON_MeshTopologyVertex* callret = ((NativeMeshTopologyVertexArray*)ptr)->m_a + index;
            return callret == null ? null : new OnMeshTopologyVertex(callret, false, this);
          }
          return null;
        }
      }
    }


    /// <summary>
    /// The writable counterpart of iFirst: same null-on-empty result, but it throws ConstException
    /// without m_ptr.
    /// </summary>
    public OnMeshTopologyVertex First()
    {

      unsafe
      {
        NativeMeshTopologyVertexArray* ptr = m_ptr;
        if (ptr == null) throw new ConstException("ArrayOnMeshTopologyVertex", "First");
        if (((NativeMeshTopologyVertexArray*)ptr)->m_count > 0)
        {
          ON_MeshTopologyVertex* callret = ((NativeMeshTopologyVertexArray*)ptr)->m_a;
          return callret == null ? null : new OnMeshTopologyVertex(callret, false, this);
        }
        return null;
      }
    }

    /// <summary>
    /// Requires m_ptr, and returns null when the count is zero.
    /// </summary>
    public OnMeshTopologyVertex Last()
    {

      unsafe
      {
        NativeMeshTopologyVertexArray* ptr = m_ptr;
        if (ptr == null) throw new ConstException("ArrayOnMeshTopologyVertex", "Last");
        int count = ((NativeMeshTopologyVertexArray*)ptr)->m_count;
        if (count > 0)
        {
          ON_MeshTopologyVertex* callret = ((NativeMeshTopologyVertexArray*)ptr)->m_a + count - 1;
          return callret == null ? null : new OnMeshTopologyVertex(callret, false, this);
        }
        return null;
      }
    }


    public void Append(IOnMeshTopologyVertex val)
    {
      unsafe
      {
        NativeMeshTopologyVertexArray* ptr = m_ptr;
        if (ptr == null) throw new ConstException("ArrayOnMeshTopologyVertex", "Append");
        // The cast throws InvalidCastException for any other IOnMeshTopologyVertex implementation,
        // and a null val fails when its pointer is read.
        OnMeshTopologyVertex g_val = (OnMeshTopologyVertex)val;

        // The value's native pointer is passed to the native append.
        NativeMethods_SwigRuntimeInterfaceModule.MeshTopologyVertex_ON_MeshTopologyVertex_Array_Append(ptr, g_val.ConstNativePointer);
      }
    }

    public void Insert(int index, IOnMeshTopologyVertex val)
    {
      unsafe
      {
        NativeMeshTopologyVertexArray* ptr = m_ptr;
        if (ptr == null) throw new ConstException("ArrayOnMeshTopologyVertex", "Insert");
        OnMeshTopologyVertex g_val = (OnMeshTopologyVertex)val;

        // Index handling is left entirely to the native insert.
        NativeMethods_SwigRuntimeInterfaceModule.MeshTopologyVertex_ON_MeshTopologyVertex_Array_Insert(ptr, index, g_val.ConstNativePointer);
      }
    }

    #endregion


    #endregion


    #region IEnumerable Members
    public virtual IEnumerator GetEnumerator()
    {
      // The enumerator is given this wrapper, so it sees the same native array and the same
      // pointers.
      return new NurbsArrayEnumerators.MeshTopologyVertexArrayEnumerator(this);
    }
    #endregion


        #region IDisposable Members

        private void ReleaseNativeArray()
        {
          // Frees first, then stops the finalizer, so the release happens only once.
          FinalizeNativeArray();
          GC.SuppressFinalize(this);
        }

        private unsafe void FinalizeNativeArray()
        {
          NativeMeshTopologyVertexArray* ptr = m_ptr;
          // Frees only when writable, owned and not during module shutdown; read-only and borrowed
          // arrays are never deleted.
          if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
          {
            // The native contents are destroyed before the array object itself is deleted; this
            // order must be kept.
            Module1.ON_SimpleArray_Destroy(ptr);
            Module1.delete(ptr);
          }
          // Clearing these makes a second Dispose a no-op, because m_ptr is then null.
          m_bDoDelete = false;
          m_ptr = null;
          m_cptr = null;
        }

        protected virtual void Dispose(bool disposing)
        {
            // Both paths end in FinalizeNativeArray; only the explicit path also suppresses
            // finalization.
            if (disposing) ReleaseNativeArray();
            else { FinalizeNativeArray(); }
        }

        /// <summary>
        /// Tell the garbage collector that the object doesn't require finalization.
        /// If Dispose is called, the finalizer doesn't have to run.
        /// </summary>
        public void Dispose()
        {
            // The argument true selects ReleaseNativeArray, which frees the owned native array and
            // clears the pointers.
            Dispose(true);
            GC.SuppressFinalize(this);
        }
        #endregion

  }
}
