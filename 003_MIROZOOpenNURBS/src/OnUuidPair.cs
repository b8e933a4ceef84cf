/*
 * Wraps a native pair of UUIDs and exposes its two entries through an indexer, converting between
 * System.Guid and the native GUID layout. The getter reads through m_cptr; the setter needs m_ptr
 * and throws ConstException on read-only wrappers. The finalizer and Dispose both go through
 * Dispose(bool) to one of two release methods. Each deletes the native pair only when it is
 * writable, owned and not in shutdown, then nulls every field.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public class OnUuidPair : IOnUuidPair, IDisposable
    {
        internal unsafe ON_UuidPair* m_ptr;
        internal unsafe ON_UuidPair* m_cptr;
        internal object m_pOwnerObject;
        internal bool m_bDoDelete;

        /// <summary>
        /// Allocates raw native memory and constructs the pair in it. If construction throws, the
        /// finally block deletes the memory. A null allocation leaves both views null.
        /// </summary>
        public unsafe OnUuidPair()
        {
            this.m_bDoDelete = true;
            ON_UuidPair *pair;
            ON_UuidPair *memory = (ON_UuidPair *) Module1.@new(0x20);
            bool constructed = false;
            try
            {
                if (memory != null)
                {
                    pair = Module1.ON_UuidPair_New(memory);
                }
                else
                {
                    pair = null;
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
            this.m_ptr = pair;
            this.m_cptr = pair;
        }

        /// <summary>
        /// Leaves both views null and m_bDoDelete false so a subclass can attach a pointer later.
        /// </summary>
        protected unsafe OnUuidPair(ValueType s)
        {
            this.m_ptr = (ON_UuidPair *) 0;
            this.m_cptr = (ON_UuidPair *) 0;
        }
        /// <summary>
        /// Borrowed read-only wrapper: it never deletes, and it holds owner so the memory stays
        /// valid.
        /// </summary>
        internal unsafe OnUuidPair(ON_UuidPair *ptr, object owner)
        {
            this.m_cptr = ptr;
            this.m_ptr = (ON_UuidPair *) 0;
            this.m_bDoDelete = false;
            this.m_pOwnerObject = owner;
        }

        /// <summary>
        /// Writable wrapper; handleDelete decides whether release deletes the pair.
        /// </summary>
        internal unsafe OnUuidPair(ON_UuidPair *ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete)
        {
            this.m_bDoDelete = handleDelete;
            this.m_ptr = ptr;
            this.m_cptr = ptr;
            this.m_pOwnerObject = null;
        }
        internal unsafe OnUuidPair(ON_UuidPair *ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
        {
            this.m_bDoDelete = handleDelete;
            this.m_ptr = ptr;
            this.m_cptr = ptr;
            this.m_pOwnerObject = owner;
        }
        /// <summary>
        /// Stops release from deleting the native pair.
        /// </summary>
        internal virtual void ReleaseOwnership()
        {
            this.m_bDoDelete = false;
        }
        internal unsafe void SetPointers(ON_UuidPair *cptr, ON_UuidPair *ptr)
        {
            this.m_cptr = cptr;
            this.m_ptr = ptr;
        }
        protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
        {
            this.m_bDoDelete = on;
        }
        /// <summary>
        /// Attaches a pointer only when ptr is nonzero and both views are still null. bConstOnly
        /// leaves m_ptr null.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe protected bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
        {
            if ((ptr != System.IntPtr.Zero) && this.m_cptr == null && this.m_ptr == null)
            {
                this.m_cptr = (ON_UuidPair*) ptr.ToPointer();
                if (!bConstOnly)
                {
                    this.m_ptr = (ON_UuidPair*) ptr.ToPointer();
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
        /// Returns the readable pointer: nonzero for read-only wrappers, zero after release.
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
        /// Explicit-disposal release. It deletes the native pair only if the wrapper owns a
        /// writable pointer and g_InShutDown is false. It then resets all fields and suppresses
        /// finalization so the finalizer does not release again.
        /// </summary>
        unsafe private void ReleaseNative()
        {
            ON_UuidPair *nativePair = this.m_ptr;
            if ((nativePair != null) && this.m_bDoDelete)
            {
                bool inShutDown;
               inShutDown = Module1.g_InShutDown;
               if (!inShutDown)
               {
                   Module1.delete((void*)nativePair);
               }
            }
            this.m_bDoDelete = false;
            this.m_ptr = (ON_UuidPair*) 0;
            this.m_cptr = (ON_UuidPair*) 0;
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Finalizer-path counterpart of ReleaseNative. It is identical except that it does not
        /// call GC.SuppressFinalize.
        /// </summary>
        unsafe private void ReleaseNativeOnFinalize()
        {
            ON_UuidPair *nativePair = this.m_ptr;
            if ((nativePair != null) && this.m_bDoDelete)
            {
                bool inShutDown;
               inShutDown = Module1.g_InShutDown;
               if (!inShutDown)
               {
                   Module1.delete((void*)nativePair);
               }
            }
            this.m_bDoDelete = false;
            this.m_ptr = (ON_UuidPair*) 0;
            this.m_cptr = (ON_UuidPair*) 0;
        }


        /// <summary>
        /// A zero pointer gives null. isConst selects the borrowed read-only constructor and
        /// ignores doDelete.
        /// </summary>
        public unsafe static OnUuidPair WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
        {
            if (ptr == System.IntPtr.Zero)
            {
                return null;
            }
            if (isConst)
            {
                return new OnUuidPair((ON_UuidPair*) ptr.ToPointer(), owner);
            }
            return new OnUuidPair((ON_UuidPair*) ptr.ToPointer(), doDelete, owner);
        }

        public unsafe static OnUuidPair WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
        {
            if (ptr == System.IntPtr.Zero)
            {
                return null;
            }
            if (isConst)
            {
                return new OnUuidPair((ON_UuidPair*) ptr.ToPointer(), null);
            }
            return new OnUuidPair((ON_UuidPair*) ptr.ToPointer(), doDelete, null);
        }

        /// <summary>
        /// Exposed under the indexer name m_uuid. The two entries lie back to back, 16 bytes apart,
        /// from the start of the native pair.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("m_uuid")]
        public unsafe Guid this[int index]
        {
            get
            {
                // The cast to uint folds negatives into one range check: -1 becomes 4294967295,
                // which is above 1 and throws, so only 0 and 1 pass.
                uint num = (uint) index;
                if (num > 1)
                {
                    throw new IndexOutOfRangeException();
                }
                // Index 0 reads offset 0, and index 1 reads offset 16.
                _GUID* uidPtr = (_GUID*) ((byte*) this.m_cptr + index * 16);
                return Module1.CopyFromON_UUID(uidPtr);
            }
            set
            {
                // Setting requires the writable view.
                ON_UuidPair *nativePair = this.m_ptr;
                if (nativePair == null)
                {
                    throw new ConstException("OnUuidPair", "property_m_uuid");
                }
                uint num = (uint) index;
                if (num > 1)
                {
                    throw new IndexOutOfRangeException();
                }
                Guid guid = value;
                // Same offset rule as the getter, but based on the writable pointer.
                _GUID *uidPtr = (_GUID*) ((byte*) nativePair + index * 16);
                Module1.CopyToON_UUID(ref guid, uidPtr);
            }
        }

        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
        {

            if (disposing)
            {
                this.ReleaseNative();
            }
            else
            {
                this.ReleaseNativeOnFinalize();
            }
        }

        public void Dispose()
        {
            this.Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Releases through the non-disposing path. It does not run after Dispose, because Dispose
        /// suppresses finalization.
        /// </summary>
        ~OnUuidPair()
        {
            this.Dispose(false);
        }
    }

}
