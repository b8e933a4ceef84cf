/*
 * Wraps a native ON_UnitSystem of 0x18 = 24 bytes: an int unit code at offset 0, a double custom
 * scale at offset 8 and an ON_wString name at offset 0x10. Reads go through m_cptr and writes
 * through m_ptr. A null m_ptr makes the setters, Default and Read throw ConstException. Properties
 * read and write those offsets directly, while validation, defaults, archive I/O and dumping are
 * native calls. Disposal of an owned object runs the native destructor before freeing its memory.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  using ON = OnEnumerations;
    public class OnUnitSystem : IOnUnitSystem, IDisposable
    {
        internal unsafe ON_UnitSystem* m_ptr;
        internal unsafe ON_UnitSystem* m_cptr;
        internal object m_pOwnerObject;
        internal bool m_bDoDelete;

        /// <summary>
        /// ON is an alias for OnEnumerations, so the cast passes the same enum value to the native
        /// constructor.
        /// </summary>
        public unsafe OnUnitSystem(OnEnumerations.unit_system arg1)
        {
            this.m_bDoDelete = true;
            // If the native constructor throws, constructed stays false and the finally block
            // frees the 24 bytes. A null allocation leaves both pointers null.
            ON_UnitSystem* mem = (ON_UnitSystem*)Module1.@new(0x18);
            ON_UnitSystem* PTR = null;
            bool constructed = false;
            try
            {
                if (null != mem)
                {
                    PTR = Module1.ON_UnitSystem_New(mem, ((ON.unit_system)arg1));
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
            this.m_ptr = this.m_cptr = ((ON_UnitSystem*)PTR);
        }
        
        public unsafe OnUnitSystem()
        {
            this.m_bDoDelete = true;
            ON_UnitSystem* mem = (ON_UnitSystem*)Module1.@new(0x18);
            ON_UnitSystem* PTR = null;
            bool constructed = false;
            try
            {
                if (null != mem)
                {
                    PTR = Module1.ON_UnitSystem_New(mem);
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
            this.m_ptr = this.m_cptr = ((ON_UnitSystem*)PTR);
        }

        /// <summary>
        /// Copies through the source's m_cptr, so a const source can be copied, and the copy is
        /// writable and owned. A null other throws when its m_cptr is read, and a non-OnUnitSystem
        /// throws on the cast.
        /// </summary>
        public unsafe OnUnitSystem(IOnUnitSystem other)
        {
            OnUnitSystem source = (OnUnitSystem) other;
            this.m_bDoDelete = true;
            ON_UnitSystem* That = source.m_cptr;
            void* mem = Module1.@new(0x18);
            ON_UnitSystem* cptr = (ON_UnitSystem*)mem;
            bool copied = false;
            try
            {
                // Copies the unit code at offset 0 and the scale at offset 8 by direct memory
                // writes, then the name at 0x10 through ON_wString_Assign.
                if (null != cptr)
                {
                    *((int*)cptr) = *((int*)That);
                    *((double*)((byte*)cptr + 8)) = *((double*)((byte*)That + 8));
                    Module1.ON_wString_Assign((ON_wString*)((byte*)cptr + 0x10), (ON_wString*)((byte*)That + 0x10));
                }
                copied = true;
            }
            finally
            {
                // Frees the block only if a copy step threw before copied was set.
                if (!copied)
                {
                    Module1.delete(mem);
                }
            }
            this.m_ptr = this.m_cptr = cptr;
        }

        protected unsafe OnUnitSystem(ValueType s)
        {
            this.m_ptr = this.m_cptr = null;
        }

        /// <summary>
        /// Const wrapper: m_ptr stays null and ownership is off, so the object is read-only and
        /// never deleted here.
        /// </summary>
        internal unsafe OnUnitSystem(ON_UnitSystem* ptr, object owner)
        {
            this.m_cptr = ptr;
            this.m_ptr = null;
            this.m_bDoDelete = false;
            this.m_pOwnerObject = owner;
        }

        /// <summary>
        /// Writable wrapper; handleDelete decides whether disposal destroys and frees the native
        /// object.
        /// </summary>
        internal unsafe OnUnitSystem(ON_UnitSystem* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete)
        {
            this.m_bDoDelete = handleDelete;
            this.m_ptr = this.m_cptr = ptr;
            this.m_pOwnerObject = null;
        }

        internal unsafe OnUnitSystem(ON_UnitSystem* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
        {
            this.m_bDoDelete = handleDelete;
            this.m_ptr = this.m_cptr = ptr;
            this.m_pOwnerObject = owner;
        }

        /// <summary>
        /// Afterwards, disposal clears the pointers without destroying the native object.
        /// </summary>
        internal virtual void ReleaseOwnership()
        {
            this.m_bDoDelete = false;
        }

        internal unsafe void SetPointers(ON_UnitSystem* cptr, ON_UnitSystem* ptr)
        {
            this.m_cptr = cptr;
            this.m_ptr = ptr;
        }

        protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
        {
            this.m_bDoDelete = on;
        }

        /// <summary>
        /// Attaches only when both pointers are null and ptr is non-zero. bConstOnly true leaves
        /// m_ptr null.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
        {
            if (((null == this.m_cptr) && (null == this.m_ptr)) && !(ptr == IntPtr.Zero))
            {
                this.m_cptr = (ON_UnitSystem*) ptr.ToPointer();
                if (!bConstOnly)
                {
                    this.m_ptr = (ON_UnitSystem*) ptr.ToPointer();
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
                ON_UnitSystem* cptr = this.m_cptr;
                IntPtr ptr = new IntPtr((void*) cptr);
                return ptr;
            }
        }

        /// <summary>
        /// For an owned object outside shutdown, ON_UnitSystem_Dtor runs before the 24 bytes are
        /// freed, unlike the plain delete used for ON_Color. The pointers and flag are then
        /// cleared, so a repeat call does nothing.
        /// </summary>
        private unsafe void DestroyNative()
        {
            ON_UnitSystem* ptr;
            ON_UnitSystem* hThisOpaque = this.m_ptr;
            if (((null != hThisOpaque) && this.m_bDoDelete) && !Module1.g_InShutDown)
            {
                ptr = hThisOpaque;
                Module1.ON_UnitSystem_Dtor(ptr);
                Module1.delete((void*) ptr);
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
            ON_UnitSystem* ptr;
            ON_UnitSystem* hThisOpaque = this.m_ptr;
            if (((null != hThisOpaque) && this.m_bDoDelete) && !Module1.g_InShutDown)
            {
                ptr = hThisOpaque;
                Module1.ON_UnitSystem_Dtor(ptr);
                Module1.delete((void*) ptr);
            }
            this.m_bDoDelete=false;
            this.m_ptr = null;
            this.m_cptr = null;
        }

        /// <summary>
        /// Returns null for a zero pointer. A const wrapper ignores doDelete and never
        /// frees the native object.
        /// </summary>
        public static unsafe OnUnitSystem WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
        {
            if (ptr == IntPtr.Zero)
            {
                return null;
            }
            if (isConst)
            {
                return new OnUnitSystem((ON_UnitSystem*) ptr.ToPointer(), owner);
            }
            return new OnUnitSystem((ON_UnitSystem*) ptr.ToPointer(), doDelete, owner);
        }

        /// <summary>
        /// Same as the four-argument form, with no owner reference kept.
        /// </summary>
        public static unsafe OnUnitSystem WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
        {
            if (ptr == IntPtr.Zero)
            {
                return null;
            }
            if (isConst)
            {
                return new OnUnitSystem((ON_UnitSystem*) ptr.ToPointer(), null);
            }
            return new OnUnitSystem((ON_UnitSystem*) ptr.ToPointer(), doDelete, null);
        }

        /// <summary>
        /// The getter reinterprets the int at offset 0 as the enum with no range check. The setter
        /// writes that int through m_ptr.
        /// </summary>
        public unsafe OnEnumerations.unit_system m_unit_system
        {
            get
            {
                int num = *(((int*) this.m_cptr));
                return (OnEnumerations.unit_system) num;
            }
            set
            {
                ON_UnitSystem* cptr = this.m_ptr;
                if (null == cptr)
                {
                    throw new ConstException("OnUnitSystem", "property_m_unit_system");
                }
                *(((int*) cptr)) = (int) value;
            }
        }

        /// <summary>
        /// The double at offset 8, read through m_cptr and written through m_ptr.
        /// </summary>
        public unsafe double m_custom_unit_scale
        {
            get
            {
                return *(((double*) ((byte*)this.m_cptr + 8)));
            }
            set
            {
                ON_UnitSystem* ptr = this.m_ptr;
                if (null == ptr)
                {
                    throw new ConstException("OnUnitSystem", "property_m_custom_unit_scale");
                }
                *(((double*) ((byte*)ptr + 8))) = value;
            }
        }

        /// <summary>
        /// Read-only. new string(char*) copies the native characters up to the terminating null, so
        /// the result does not follow later native changes.
        /// </summary>
        public unsafe string m_custom_unit_name
        {
            get
            {
                string str = new string(Module1.ON_wString_Array((ON_wString*)((byte*)this.m_cptr + 0x10)));
                return str;
            }
        }

        /// <summary>
        /// Native validity check through m_cptr, so const wrappers can call it.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool IsValid()
        {
            return Module1.ON_UnitSystem_IsValid(this.m_cptr);
        }

        /// <summary>
        /// Resets the object natively through m_ptr; const wrappers throw ConstException.
        /// </summary>
        public unsafe void Default()
        {
            ON_UnitSystem* cptr = this.m_ptr;
            if (null == cptr)
            {
                throw new ConstException("OnUnitSystem", "Default");
            }
            Module1.ON_UnitSystem_Default(cptr);
            return;
        }

        /// <summary>
        /// Reading overwrites this object, so it needs m_ptr and throws ConstException on a const
        /// wrapper. The archive is passed by its m_ptr.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool Read(ref OnBinaryArchive arg1)
        {
            ON_UnitSystem* cptr = this.m_ptr;
            if (null == cptr)
            {
                throw new ConstException("OnUnitSystem", "Read");
            }
            ON_BinaryArchive* archive = arg1.m_ptr;
            return Module1.ON_UnitSystem_Read(cptr, archive);
        }

        /// <summary>
        /// Writing only reads this object, so m_cptr is used; the archive still goes by its m_ptr.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool Write(ref OnBinaryArchive arg1)
        {
            ON_BinaryArchive* archive = arg1.m_ptr;
            return Module1.ON_UnitSystem_Write(this.m_cptr, archive);
        }

        /// <summary>
        /// Dumps through m_cptr into the log's m_ptr.
        /// </summary>
        public unsafe void Dump(ref OnTextLog arg1)
        {
            Module1.ON_UnitSystem_Dump(this.m_cptr, arg1.m_ptr);
        }

        /// <summary>
        /// true runs DestroyNative; false runs ReleaseNative. Both clear pointers and ownership.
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
