/*
 * Wraps a native ON_DisplayMaterialRef, a 32-byte record of two GUIDs, reading through m_cptr and
 * writing through m_ptr with an ownership flag, as the colour wrapper does. The public constructor
 * allocates and constructs the record and owns it. The internal constructors and WrapNativePointer
 * adopt an existing pointer. Both GUIDs are exposed read-only by reading byte offsets 0 and 0x10.
 * Equality and ordering operators pass both m_cptr pointers to native comparison calls, and
 * Dispose deletes the record only when it is owned and the module is not shutting down.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public class OnDisplayMaterialRef : IOnDisplayMaterialRef, IDisposable
    {
        internal unsafe ON_DisplayMaterialRef* m_ptr;
        internal unsafe ON_DisplayMaterialRef* m_cptr;
        internal object m_pOwnerObject;
        internal bool m_bDoDelete;

        public unsafe OnDisplayMaterialRef()
        {
            this.m_bDoDelete = true;
            // 0x20 is 32 bytes, covering the two 16-byte GUIDs read at offsets 0 and 0x10. If
            // ON_DisplayMaterialRef_New throws, the finally block frees the block. A null
            // allocation leaves both pointers null.
            ON_DisplayMaterialRef* mem = (ON_DisplayMaterialRef*)Module1.@new(0x20);
            ON_DisplayMaterialRef* PTR = null;
            bool constructed = false;
            try
            {
                if (null != mem)
                {
                    PTR = Module1.ON_DisplayMaterialRef_New(mem);
                }
                constructed = true;
            }
            finally
            {
                if (!constructed)
                {
                    Module1.delete((void*)mem);
                }
            }
            this.m_ptr = this.m_cptr = ((ON_DisplayMaterialRef*)PTR);
        }

        /// <summary>
        /// Leaves both pointers null so a derived class can attach a record later through
        /// SetNativePointers.
        /// </summary>
        protected unsafe OnDisplayMaterialRef(ValueType s)
        {
            this.m_ptr = this.m_cptr = null;
        }

        /// <summary>
        /// Const wrapper: m_ptr stays null and ownership is off, so disposal never deletes the
        /// record.
        /// </summary>
        internal unsafe OnDisplayMaterialRef(ON_DisplayMaterialRef* ptr, object owner)
        {
            this.m_cptr = ptr;
            this.m_ptr = null;
            this.m_bDoDelete = false;
            this.m_pOwnerObject = owner;
        }

        /// <summary>
        /// Writable wrapper; handleDelete decides whether disposal deletes the record.
        /// </summary>
        internal unsafe OnDisplayMaterialRef(ON_DisplayMaterialRef* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete)
        {
            this.m_bDoDelete = handleDelete;
            this.m_ptr = this.m_cptr = ptr;
            this.m_pOwnerObject = null;
        }

        internal unsafe OnDisplayMaterialRef(ON_DisplayMaterialRef* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
        {
            this.m_bDoDelete = handleDelete;
            this.m_ptr = this.m_cptr = ptr;
            this.m_pOwnerObject = owner;
        }

        /// <summary>
        /// Afterwards, disposal clears the pointers without deleting the record.
        /// </summary>
        internal virtual void ReleaseOwnership()
        {
            this.m_bDoDelete = false;
        }

        internal unsafe void SetPointers(ON_DisplayMaterialRef* cptr, ON_DisplayMaterialRef* ptr)
        {
            this.m_cptr = cptr;
            this.m_ptr = ptr;
        }

        protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
        {
            this.m_bDoDelete = on;
        }

        /// <summary>
        /// Attaches only when both pointers are null and ptr is non-zero, returning false
        /// otherwise. bConstOnly true leaves m_ptr null.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
        {
            if (((null == this.m_cptr) && (null == this.m_ptr)) && !(ptr == IntPtr.Zero))
            {
                this.m_cptr = (ON_DisplayMaterialRef*) ptr.ToPointer();
                if (!bConstOnly)
                {
                    this.m_ptr = (ON_DisplayMaterialRef*) ptr.ToPointer();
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
        /// Returns m_cptr, so const wrappers report their native address too.
        /// </summary>
        public unsafe IntPtr InternalPointer
        {
            get
            {
                ON_DisplayMaterialRef* cptr = this.m_cptr;
                IntPtr ptr = new IntPtr((void*) cptr);
                return ptr;
            }
        }
        
        /// <summary>
        /// Deletes through m_ptr only when the record is owned and Module1.g_InShutDown is false,
        /// with a plain delete and no separate destructor call. It then clears the pointers and
        /// flag, so a repeat call deletes nothing.
        /// </summary>
        private unsafe void DestroyNative()
        {
            ON_DisplayMaterialRef* hThisOpaque = this.m_ptr;
            if (((null != hThisOpaque) && this.m_bDoDelete) && !Module1.g_InShutDown)
            {
                Module1.delete((void*) hThisOpaque);
            }
            this.m_bDoDelete=false;
            this.m_ptr = null;
            this.m_cptr = null;
            GC.SuppressFinalize(this);
        }


        /// <summary>
        /// As DestroyNative but without GC.SuppressFinalize; used by Dispose(false).
        /// </summary>
        private unsafe void ReleaseNative()
        {
            ON_DisplayMaterialRef* hThisOpaque = this.m_ptr;
            if (((null != hThisOpaque) && this.m_bDoDelete) && !Module1.g_InShutDown)
            {
                Module1.delete((void*) hThisOpaque);
            }
            this.m_bDoDelete=false;
            this.m_ptr = null;
            this.m_cptr = null;
        }

        /// <summary>
        /// A zero pointer gives null. isConst true ignores doDelete and yields a non-owning,
        /// read-only wrapper.
        /// </summary>
        public static unsafe OnDisplayMaterialRef WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
        {
            if (ptr == IntPtr.Zero)
            {
                return null;
            }
            if (isConst)
            {
                return new OnDisplayMaterialRef((ON_DisplayMaterialRef*) ptr.ToPointer(), owner);
            }
            return new OnDisplayMaterialRef((ON_DisplayMaterialRef*) ptr.ToPointer(), doDelete, owner);
        }

        /// <summary>
        /// Same as the four-argument form, with no owner reference kept.
        /// </summary>
        public static unsafe OnDisplayMaterialRef WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
        {
            if (ptr == IntPtr.Zero)
            {
                return null;
            }
            if (isConst)
            {
                return new OnDisplayMaterialRef((ON_DisplayMaterialRef*) ptr.ToPointer(), null);
            }
            return new OnDisplayMaterialRef((ON_DisplayMaterialRef*) ptr.ToPointer(), doDelete, null);
        }

        /// <summary>
        /// Copies the GUID at offset 0 of the native record into a managed Guid. No setter exists,
        /// so it works the same on const wrappers.
        /// </summary>
        public unsafe Guid m_viewport_id
        {
            get
            {
                return Module1.CopyFromON_UUID((_GUID*)this.m_cptr);
            }
        }

        /// <summary>
        /// Offset 0x10 is 16, the first byte after the first GUID. The Guid is returned by value,
        /// so later native changes don't alter it.
        /// </summary>
        public unsafe Guid m_display_material_id
        {
            get
            {
                return Module1.CopyFromON_UUID((_GUID*)((byte*)this.m_cptr + 0x10));
            }
        }

        /// <summary>
        /// A null other throws when its m_cptr is read, and a non-OnDisplayMaterialRef throws on
        /// the cast.
        /// </summary>
        public unsafe int Compare(IOnDisplayMaterialRef other)
        {
            OnDisplayMaterialRef otherRef = (OnDisplayMaterialRef) other;
            ON_DisplayMaterialRef* otherPtr = otherRef.m_cptr;
            return Module1.ON_DisplayMaterialRef_Compare(this.m_cptr, otherPtr);
        }

        /// <summary>
        /// Two nulls are equal and one null is unequal. The object casts test references directly
        /// instead of re-entering this operator. A non-null arg2 of another IOnDisplayMaterialRef
        /// type throws on the cast.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public static unsafe bool operator ==(OnDisplayMaterialRef arg1, IOnDisplayMaterialRef arg2)
        {
            if ((object)arg1 == null)
            {
                return (object)arg2 == null;
            }
            if ((object)arg2 == null)
            {
                return false;
            }
            OnDisplayMaterialRef otherRef = (OnDisplayMaterialRef) arg2;
            ON_DisplayMaterialRef* otherPtr = otherRef.m_cptr;
            // The left side is read through m_cptr, so a const wrapper on the left is compared
            // correctly by the native call.
            return Module1.ON_DisplayMaterialRef_op_Eq(arg1.m_cptr, otherPtr);
        }

        /// <summary>
        /// Defined as the negation of ==, so it follows the same null rules.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public static bool operator !=(OnDisplayMaterialRef arg1, IOnDisplayMaterialRef arg2)
        {
            return !(arg1 == arg2);
        }

        /// <summary>
        /// The ordering operators have no null checks, and a non-OnDisplayMaterialRef argument
        /// throws on the cast. Like ==, they read the left side through m_cptr.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public static unsafe bool operator <(OnDisplayMaterialRef arg1, IOnDisplayMaterialRef arg2)
        {
            OnDisplayMaterialRef otherRef = (OnDisplayMaterialRef) arg2;
            ON_DisplayMaterialRef* otherPtr = otherRef.m_cptr;
            return Module1.ON_DisplayMaterialRef_op_Lt(arg1.m_cptr, otherPtr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public static unsafe bool operator <=(OnDisplayMaterialRef arg1, IOnDisplayMaterialRef arg2)
        {
            OnDisplayMaterialRef otherRef = (OnDisplayMaterialRef) arg2;
            ON_DisplayMaterialRef* otherPtr = otherRef.m_cptr;
            return Module1.ON_DisplayMaterialRef_op_Le(arg1.m_cptr, otherPtr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public static unsafe bool operator >(OnDisplayMaterialRef arg1, IOnDisplayMaterialRef arg2)
        {
            OnDisplayMaterialRef otherRef = (OnDisplayMaterialRef) arg2;
            ON_DisplayMaterialRef* otherPtr = otherRef.m_cptr;
            return Module1.ON_DisplayMaterialRef_op_Gt(arg1.m_cptr, otherPtr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public static unsafe bool operator >=(OnDisplayMaterialRef arg1, IOnDisplayMaterialRef arg2)
        {
            OnDisplayMaterialRef otherRef = (OnDisplayMaterialRef) arg2;
            ON_DisplayMaterialRef* otherPtr = otherRef.m_cptr;
            return Module1.ON_DisplayMaterialRef_op_Ge(arg1.m_cptr, otherPtr);
        }

        /// <summary>
        /// true runs DestroyNative; false runs ReleaseNative.
        /// </summary>
        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
        {
            if (disposing)
            {
                this.DestroyNative();
                return;
            }
            this.ReleaseNative();
        }

        public void Dispose()
        {
            this.Dispose(true);
            GC.SuppressFinalize(this);
        }
    }
}
