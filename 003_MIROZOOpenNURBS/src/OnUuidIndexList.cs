/*
 * Manages a native UUID-to-index list from managed code, either by allocating and constructing one
 * itself or by wrapping a pointer handed over by other code. It keeps a readable pointer m_cptr
 * and a writable pointer m_ptr; m_ptr is null for read-only wrappers, so Empty throws
 * ConstException on them. m_bDoDelete decides whether release frees the native list, and
 * m_pOwnerObject keeps a managed owner reachable while this wrapper borrows its memory. Release
 * destroys and deletes the list only when it is writable, owned and the module is not shutting
 * down, then nulls every field so later release calls do nothing.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public partial class OnUuidIndexList : IOnUuidIndexList, IDisposable
    {
        /// <summary>
        /// Writable view; null for borrowed read-only wrappers.
        /// </summary>
        internal unsafe ON_UuidIndexList* m_ptr;
        /// <summary>
        /// Readable view, used by Count and InternalPointer.
        /// </summary>
        internal unsafe ON_UuidIndexList* m_cptr;
        /// <summary>
        /// Keeps the object that owns the native memory reachable for as long as this wrapper is.
        /// </summary>
        internal object m_pOwnerObject;
        /// <summary>
        /// When false, releasing the wrapper leaves the native list alive.
        /// </summary>
        internal bool m_bDoDelete;

        /// <summary>
        /// Allocates raw native memory, then constructs the list in it with the given capacity. If
        /// the construction call throws, constructed stays false and the finally block frees the
        /// raw memory so it does not leak. If allocation returns null, the wrapper ends up with
        /// null pointers and no exception is raised.
        /// </summary>
        public unsafe OnUuidIndexList(int capacity)
        {
            this.m_bDoDelete = true;
            ON_UuidIndexList *list;
            ON_UuidIndexList *memory = (ON_UuidIndexList *) Module1.@new(0x18);
            bool constructed = false;
            try
            {
                if (memory != null)
                {
                    list = Module1.ON_UuidIndexList_New(memory, capacity);
                }
                else
                {
                    list = null;
                }
                constructed = true;
            }
            finally
            {
                if (!constructed)
                {
                    Module1.delete((void*) memory);
                }
            }
            this.m_ptr = list;
            this.m_cptr = list;
        }

        /// <summary>
        /// Same allocate-then-construct sequence, but without a capacity argument.
        /// </summary>
        public unsafe OnUuidIndexList()
        {
            this.m_bDoDelete = true;
            ON_UuidIndexList *list;
            ON_UuidIndexList *memory = (ON_UuidIndexList *) Module1.@new(0x18);
            bool constructed = false;
            try
            {
                if (memory != null)
                {
                    list = Module1.ON_UuidIndexList_New(memory);
                }
                else
                {
                    list = null;
                }
                constructed = true;
            }
            finally
            {
                if (!constructed)
                {
                    Module1.delete((void*) memory);
                }
            }
            this.m_ptr = list;
            this.m_cptr = list;
        }

        /// <summary>
        /// Copies another list. other must be an OnUuidIndexList: a different implementation throws
        /// InvalidCastException, and null throws NullReferenceException. The source's readable
        /// pointer feeds the native copy constructor. The new list is owned by this wrapper however
        /// the source was wrapped.
        /// </summary>
        public unsafe OnUuidIndexList(IOnUuidIndexList other)
        {
            ON_UuidIndexList *list;
            OnUuidIndexList source = (OnUuidIndexList) other;
            this.m_bDoDelete = true;
            ON_UuidIndexList *cptr = source.m_cptr;
            ON_UuidIndexList *memory = (ON_UuidIndexList *) Module1.@new(0x18);
            bool constructed = false;
            try
            {
                if (memory != null)
                {
                    list = Module1.ON_UuidIndexList_New(memory, cptr);
                }
                else
                {
                    list = null;
                }
                constructed = true;
            }
            finally
            {
                if (!constructed)
                {
                    Module1.delete((void*) memory);
                }
            }
            this.m_ptr = list;
            this.m_cptr = list;
        }

        /// <summary>
        /// Leaves both pointers null and m_bDoDelete false so a subclass can attach a pointer later
        /// through SetNativePointers or SetPointers. The ValueType argument is not used.
        /// </summary>
        protected unsafe OnUuidIndexList(ValueType s)
        {
            this.m_ptr = (ON_UuidIndexList *) 0;
            this.m_cptr = (ON_UuidIndexList *) 0;
        }
        /// <summary>
        /// Borrowed read-only wrapper: it never deletes the list, and it holds owner so the memory
        /// stays valid.
        /// </summary>
        internal unsafe OnUuidIndexList(ON_UuidIndexList *ptr, object owner)
        {
            this.m_cptr = ptr;
            this.m_ptr = (ON_UuidIndexList *) 0;
            this.m_bDoDelete = false;
            this.m_pOwnerObject = owner;
        }

        /// <summary>
        /// Writable wrapper; handleDelete decides whether release frees the list.
        /// </summary>
        internal unsafe OnUuidIndexList(ON_UuidIndexList *ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete)
        {
            this.m_bDoDelete = handleDelete;
            this.m_ptr = ptr;
            this.m_cptr = ptr;
            this.m_pOwnerObject = null;
        }
        internal unsafe OnUuidIndexList(ON_UuidIndexList *ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
        {
            this.m_bDoDelete = handleDelete;
            this.m_ptr = ptr;
            this.m_cptr = ptr;
            this.m_pOwnerObject = owner;
        }
        /// <summary>
        /// After this call, releasing the wrapper leaves the native list in place.
        /// </summary>
        internal virtual void ReleaseOwnership()
        {
            this.m_bDoDelete = false;
        }
        internal unsafe void SetPointers(ON_UuidIndexList *cptr, ON_UuidIndexList *ptr)
        {
            this.m_cptr = cptr;
            this.m_ptr = ptr;
        }
        protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
        {
            this.m_bDoDelete = on;
        }
        /// <summary>
        /// Succeeds only once, when ptr is nonzero and both views are still null. bConstOnly leaves
        /// m_ptr null. Ownership is untouched here; SetDoDeleteFlag sets it.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe protected bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
        {
            if ((ptr != System.IntPtr.Zero) && this.m_cptr == null && this.m_ptr == null)
            {
                this.m_cptr = (ON_UuidIndexList*) ptr.ToPointer();
                if (!bConstOnly)
                {
                    this.m_ptr = (ON_UuidIndexList*) ptr.ToPointer();
                }
                return true;
            }

            return false;
        }

        protected void SetOwnerReference(object owner)
        {
            this.m_pOwnerObject = owner;
        }
        /// <summary>
        /// Returns the readable pointer, so a read-only wrapper still yields a nonzero address.
        /// After release it is zero.
        /// </summary>
        unsafe public IntPtr InternalPointer
        {
            get
            {
                IntPtr r = new IntPtr(this.m_cptr);
                return r;
            }
        }

        /// <summary>
        /// A zero pointer gives null. isConst selects the borrowed read-only constructor and
        /// ignores doDelete.
        /// </summary>
        public unsafe static OnUuidIndexList WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
        {
            if (ptr == System.IntPtr.Zero)
            {
                return null;
            }
            if (isConst)
            {
                return new OnUuidIndexList((ON_UuidIndexList*) ptr.ToPointer(), owner);
            }
            return new OnUuidIndexList((ON_UuidIndexList*) ptr.ToPointer(), doDelete, owner);
        }

        public unsafe static OnUuidIndexList WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
        {
            if (ptr == System.IntPtr.Zero)
            {
                return null;
            }
            if (isConst)
            {
                return new OnUuidIndexList((ON_UuidIndexList*) ptr.ToPointer(), null);
            }
            return new OnUuidIndexList((ON_UuidIndexList*) ptr.ToPointer(), doDelete, null);
        }

        /// <summary>
        /// Reads through m_cptr, so it works on read-only wrappers.
        /// </summary>
        public unsafe int Count()
        {
            return Module1.ON_UuidIndexList_Count(this.m_cptr);
        }

        /// <summary>
        /// Requires the writable view and throws ConstException on a read-only wrapper.
        /// </summary>
        public unsafe void Empty()
        {
            ON_UuidIndexList *list = this.m_ptr;
            if (list == null)
            {
                throw new ConstException("OnUuidIndexList", "Empty");
            }
            Module1.ON_UuidIndexList_Empty(list);
        }


        /// <summary>
        /// Explicit-disposal path: performs the same release as finalization, then removes the
        /// object from the finalization queue.
        /// </summary>
        private void ReleaseOnDispose()
        {
          ReleaseOnFinalize();
          GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Frees only when m_ptr is set, so read-only wrappers never free, and skips freeing while
        /// g_InShutDown is set. The native contents are destroyed before the memory is deleted. All
        /// fields are reset in every case, so a second call finds m_ptr null and does nothing.
        /// </summary>
        private unsafe void ReleaseOnFinalize()
        {
          ON_UuidIndexList* ptr = m_ptr;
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
        /// true means a managed Dispose call; false means the finalizer path.
        /// </summary>
        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
        {

            if (disposing)
            {
                this.ReleaseOnDispose();
            }
            else
            {
                this.ReleaseOnFinalize();
            }
        }

        public void Dispose()
        {
            this.Dispose(true);
            GC.SuppressFinalize(this);
        }
    }

}
