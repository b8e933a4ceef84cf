/*
 * Wraps a native UUID list so managed code can count its entries, copy them out, resize, clear and
 * serialize it. m_cptr serves every read, and m_ptr is required for any change; m_ptr is null for
 * read-only wrappers, which then throw ConstException. m_bDoDelete and m_pOwnerObject decide who
 * keeps the native memory alive. Lists created here are built by allocating raw memory and
 * constructing in place, and that memory is freed again if construction throws. Release destroys
 * and deletes the list only for owned, writable wrappers outside shutdown, then clears all fields.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public partial class OnUuidList : IOnUuidList, IDisposable
    {
        /// <summary>
        /// Writable view; null for borrowed read-only wrappers.
        /// </summary>
        internal unsafe ON_UuidList* m_ptr;
        /// <summary>
        /// Readable view, used by Count, Array, Write and InternalPointer.
        /// </summary>
        internal unsafe ON_UuidList* m_cptr;
        /// <summary>
        /// Keeps the object that owns the native memory reachable for as long as this wrapper is.
        /// </summary>
        internal object m_pOwnerObject;
        /// <summary>
        /// When false, releasing the wrapper leaves the native list alive.
        /// </summary>
        internal bool m_bDoDelete;

        /// <summary>
        /// Allocates raw native memory and constructs the list with the given capacity. If
        /// construction throws, the finally block deletes the raw memory. A null allocation leaves
        /// both views null without an exception.
        /// </summary>
        public unsafe OnUuidList(int capacity)
        {
            this.m_bDoDelete = true;
            ON_UuidList *list;
            ON_UuidList *memory = (ON_UuidList *) Module1.@new(0x18);
            bool constructed = false;
            try
            {
                if (memory != null)
                {
                    list = Module1.ON_UuidList_New(memory, capacity);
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
        public unsafe OnUuidList()
        {
            this.m_bDoDelete = true;
            ON_UuidList *list;
            ON_UuidList *memory = (ON_UuidList *) Module1.@new(0x18);
            bool constructed = false;
            try
            {
                if (memory != null)
                {
                    list = Module1.ON_UuidList_New(memory);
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
        /// Copy constructor. other must be an OnUuidList, or the cast throws InvalidCastException;
        /// null throws NullReferenceException. The source is read through its readable pointer, and
        /// the copy is always owned by this wrapper.
        /// </summary>
        public unsafe OnUuidList(IOnUuidList other)
        {
            ON_UuidList *list;
            OnUuidList source = (OnUuidList) other;
            this.m_bDoDelete = true;
            ON_UuidList *cptr = source.m_cptr;
            ON_UuidList *memory = (ON_UuidList *) Module1.@new(0x18);
            bool constructed = false;
            try
            {
                if (memory != null)
                {
                    list = Module1.ON_UuidList_New(memory, cptr);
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
        /// Leaves both views null and m_bDoDelete false so a subclass can attach a pointer later.
        /// </summary>
        protected unsafe OnUuidList(ValueType s)
        {
            this.m_ptr = (ON_UuidList *) 0;
            this.m_cptr = (ON_UuidList *) 0;
        }
        /// <summary>
        /// Borrowed read-only wrapper: it never deletes, and it holds owner so the memory stays
        /// valid.
        /// </summary>
        internal unsafe OnUuidList(ON_UuidList *ptr, object owner)
        {
            this.m_cptr = ptr;
            this.m_ptr = (ON_UuidList *) 0;
            this.m_bDoDelete = false;
            this.m_pOwnerObject = owner;
        }

        /// <summary>
        /// Writable wrapper with no owner reference; handleDelete decides whether release frees the
        /// list.
        /// </summary>
        internal unsafe OnUuidList(ON_UuidList *ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete)
        {
            this.m_bDoDelete = handleDelete;
            this.m_ptr = ptr;
            this.m_cptr = ptr;
            this.m_pOwnerObject = null;
        }
        internal unsafe OnUuidList(ON_UuidList *ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
        {
            this.m_bDoDelete = handleDelete;
            this.m_ptr = ptr;
            this.m_cptr = ptr;
            this.m_pOwnerObject = owner;
        }


        /// <summary>
        /// Makes release leave the native list in place, so the list outlives this wrapper.
        /// </summary>
        internal virtual void ReleaseOwnership()
        {
            this.m_bDoDelete = false;
        }
        internal unsafe void SetPointers(ON_UuidList *cptr, ON_UuidList *ptr)
        {
            this.m_cptr = cptr;
            this.m_ptr = ptr;
        }
        protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
        {
            this.m_bDoDelete = on;
        }
        /// <summary>
        /// Succeeds once only: ptr must be nonzero and both views still null, otherwise false is
        /// returned. bConstOnly leaves the wrapper read-only.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe protected bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
        {
            if ((ptr != System.IntPtr.Zero) && this.m_cptr == null && this.m_ptr == null)
            {
                this.m_cptr = (ON_UuidList*) ptr.ToPointer();
                if (!bConstOnly)
                {
                    this.m_ptr = (ON_UuidList*) ptr.ToPointer();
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
        /// Returns the readable pointer, which is nonzero even for read-only wrappers and zero
        /// after release.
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
        /// A zero pointer gives null. For isConst, doDelete is ignored and the wrapper never frees
        /// the list.
        /// </summary>
        public unsafe static OnUuidList WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
        {
            if (ptr == System.IntPtr.Zero)
            {
                return null;
            }
            if (isConst)
            {
                return new OnUuidList((ON_UuidList*) ptr.ToPointer(), owner);
            }
            return new OnUuidList((ON_UuidList*) ptr.ToPointer(), doDelete, owner);
        }

        public unsafe static OnUuidList WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
        {
            if (ptr == System.IntPtr.Zero)
            {
                return null;
            }
            if (isConst)
            {
                return new OnUuidList((ON_UuidList*) ptr.ToPointer(), null);
            }
            return new OnUuidList((ON_UuidList*) ptr.ToPointer(), doDelete, null);
        }

        /// <summary>
        /// Reads through m_cptr, so it works on read-only wrappers.
        /// </summary>
        public unsafe int Count()
        {
            return Module1.ON_UuidList_Count(this.m_cptr);
        }

        /// <summary>
        /// Returns null rather than an empty array when the count is below 1. Otherwise it takes
        /// the start of the native storage from ON_UuidList_get_m_viewport_ids and copies count
        /// entries in order. With count 3, for example, it reads offsets 0, 16 and 32.
        /// </summary>
        public unsafe Guid[] Array()
        {
            int count = Module1.ON_UuidList_Count(this.m_cptr);
            if (count < 1)
            {
                return null;
            }
            Guid[] guids = new Guid[count];
            _GUID *uuid = Module1.ON_UuidList_get_m_viewport_ids(this.m_cptr);
            for (int i = 0; i < count; i++)
            {
                guids[i] = Module1.CopyFromON_UUID(uuid);
                // A GUID is 16 bytes, so this steps to the next entry.
                uuid = (_GUID*) ((byte*) uuid + 16);
            }
            return guids;
        }

        /// <summary>
        /// Requires the writable view; the native call clears the entries.
        /// </summary>
        public unsafe void Empty()
        {
            ON_UuidList *list = this.m_ptr;
            if (list == null)
            {
                throw new ConstException("OnUuidList", "Empty");
            }
            Module1.ON_UuidList_Empty(list);
        }

        /// <summary>
        /// Requires the writable view. This call only reaches the native Destroy; the wrapper and
        /// its pointers stay as they are.
        /// </summary>
        public unsafe void Destroy()
        {
            ON_UuidList *list = this.m_ptr;
            if (list == null)
            {
                throw new ConstException("OnUuidList", "Destroy");
            }
            Module1.ON_UuidList_Destroy(list);
        }

        /// <summary>
        /// Requires the writable view; capacity is passed on unchecked.
        /// </summary>
        public unsafe void Reserve(int capacity)
        {
            ON_UuidList *list = this.m_ptr;
            if (list == null)
            {
                throw new ConstException("OnUuidList", "Reserve");
            }
            Module1.ON_UuidList_Reserve(list, capacity);
        }

        /// <summary>
        /// Requires the writable view and throws ConstException with the method name otherwise.
        /// </summary>
        public unsafe void Compact()
        {
            ON_UuidList *list = this.m_ptr;
            if (list == null)
            {
                throw new ConstException("OnUuidList", "Compact");
            }
            Module1.ON_UuidList_Compact(list);
        }

        /// <summary>
        /// Writing only reads the list, so m_cptr is used and read-only wrappers can be written.
        /// Only the archive's writable pointer is passed.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe public bool Write(ref OnBinaryArchive archive)
        {
            ON_BinaryArchive *nativeArchive = archive.m_ptr;
            return Module1.ON_UuidList_Write(this.m_cptr, nativeArchive);
        }
        /// <summary>
        /// Reading fills the list, so the writable view is required.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe public bool Read(ref OnBinaryArchive archive)
        {
            ON_UuidList *list = this.m_ptr;
            if (list == null)
            {
                throw new ConstException("OnUuidList", "Read");
            }
            ON_BinaryArchive *nativeArchive = archive.m_ptr;
            return Module1.ON_UuidList_Read(list, nativeArchive);
        }

        /// <summary>
        /// Explicit-disposal path: performs the same release as finalization, then suppresses
        /// finalization.
        /// </summary>
        private void ReleaseOnDispose()
        {
          ReleaseOnFinalize();
          GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Frees only when the wrapper is writable, owns the list and g_InShutDown is false. The
        /// contents are destroyed before the memory is deleted. All fields are reset afterwards, so
        /// repeated calls are harmless.
        /// </summary>
        private unsafe void ReleaseOnFinalize()
        {
          ON_UuidList* ptr = m_ptr;
          if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
          {
            Module1.ON_SimpleArray_Destroy(ptr);
            Module1.delete(ptr);
          }
          m_bDoDelete = false;
          m_ptr = null;
          m_cptr = null;
        }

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
