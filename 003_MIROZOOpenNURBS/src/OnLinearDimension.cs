/*
 * Wraps a native linear dimension in an OnAnnotation subclass. It adds a hidden typed pointer
 * pair: m_cptr for reads and m_ptr for writes, where a null m_ptr means read-only. It also
 * overrides NumericValue and provides Duplicate, EmergencyDestroy, Cast and ConstCast through
 * Module1 calls. Construction, pointer binding and disposal follow the same pattern as the other
 * annotation wrappers, updating each inheritance level's own copy of the pointers.
 */
using System;

namespace MIROZO.OpenNURBS
{
    public unsafe partial class OnLinearDimension : OnAnnotation, IOnLinearDimension
    {
        /// <summary>
        /// These fields shadow OnAnnotation's pair. Base code reads its own copy, which the base
        /// constructor call sets to the same address.
        /// </summary>
        new internal ON_LinearDimension* m_ptr;
        new internal ON_LinearDimension* m_cptr;

        /// <summary>
        /// Read-only wrapper: m_ptr stays null, so EmergencyDestroy throws ConstException.
        /// </summary>
        internal unsafe OnLinearDimension(ON_LinearDimension* ptr, object owner) : base((ON_Annotation*)ptr, owner)
        {
          m_cptr = ptr;
          m_ptr = null;
        }

        internal unsafe OnLinearDimension(ON_LinearDimension* ptr, bool handleDelete, object owner) : base((ON_Annotation*)ptr, handleDelete, owner)
        {
          m_ptr = ptr;
          m_cptr = ptr;
        }

        /// <summary>
        /// Leaves both pointers null for a later SetNativePointers call. If that assignment throws,
        /// the object is disposed through the base.
        /// </summary>
        protected OnLinearDimension(ValueType s) :
          base(s)
        {
            bool bSuccess = false;
            try
            {
                m_ptr = m_cptr = null;
                bSuccess = true;
            }
            finally
            {
                if (!bSuccess)
                    base.Dispose(true);
            }
        }

        /// <summary>
        /// Every level's hidden pair is assigned through a cast to that level's type, so all four
        /// levels end up on the same native object.
        /// </summary>
        internal void SetPointers(ON_LinearDimension* cptr, ON_LinearDimension* ptr)
        {
            m_cptr = cptr;
            m_ptr = ptr;
            base.m_cptr = (ON_Annotation*)cptr;
            base.m_ptr = (ON_Annotation*)ptr;
            ((OnGeometry)this).m_cptr = (ON_Geometry*)cptr;
            ((OnGeometry)this).m_ptr = (ON_Geometry*)ptr;
            ((OnObject)this).m_cptr = (ON_Object*)cptr;
            ((OnObject)this).m_ptr = (ON_Object*)ptr;
        }

        protected bool SetNativePointers(IntPtr ptr, bool bConstOnly)
        {
            // Only a wrapper with both pointers still null accepts a nonzero handle. Passing
            // IntPtr.Zero or rebinding returns false.
            if ((null == m_cptr) && (null == m_ptr) && (ptr != IntPtr.Zero))
            {
                m_cptr = (ON_LinearDimension*)ptr.ToPointer();
                if (!bConstOnly)
                    m_ptr = (ON_LinearDimension*)ptr.ToPointer();
                base.SetNativePointers(ptr, bConstOnly);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Zero gives null. With isConst a read-only wrapper is built and doDelete is
        /// dropped.
        /// </summary>
        public static new OnLinearDimension WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
        {
            if (ptr == IntPtr.Zero)
                return null;
            // A const request drops doDelete and builds the read-only form with owner attached.
            if (isConst)
                return new OnLinearDimension((ON_LinearDimension*)ptr.ToPointer(), owner);

            return new OnLinearDimension((ON_LinearDimension*)ptr.ToPointer(), doDelete, owner);
        }

        public static new OnLinearDimension WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
        {
            if (ptr == IntPtr.Zero)
                return null;
            if (isConst)
                return new OnLinearDimension((ON_LinearDimension*)ptr.ToPointer(), null);

            return new OnLinearDimension((ON_LinearDimension*)ptr.ToPointer(), doDelete, null);
        }


        void ClearPointers()
        {
            m_ptr = m_cptr = null;
        }

        //methods

        public override double NumericValue()
        {
            // Overrides the virtual base method, so callers holding an OnAnnotation reference
            // still get the linear version.
            return Module1.ON_LinearDimension_NumericValue(m_cptr);
        }

        public void EmergencyDestroy()
        {
            ON_LinearDimension* pThis = m_ptr;
            if (pThis == null) throw new ConstException("OnLinearDimension", "EmergencyDestroy");
            Module1.ON_LinearDimension_EmergencyDestroy(pThis);
        }


        public OnLinearDimension Duplicate()
        {
            ON_LinearDimension* ptr_rc = Module1.ON_LinearDimension_Duplicate(m_cptr);
            if (ptr_rc == null) return null;
            // The duplicate gets handleDelete true and no owner, unlike Cast, which passes false
            // and keeps the source as owner.
            return new OnLinearDimension(ptr_rc, true, null);
        }

        //others

        public static OnLinearDimension Cast(OnObject from)
        {
            ON_LinearDimension* ptr = Module1.ON_LinearDimension_Cast(from.m_ptr);
            if (ptr == null) return null;
            return new OnLinearDimension(ptr, false, from);
        }

        public static IOnLinearDimension ConstCast(IOnObject from)
        {
            // from has to be an OnObject. Its read pointer is converted, and a failed conversion
            // returns null.
            ON_LinearDimension* ptr = Module1.ON_LinearDimension_ConstCast(((OnObject)from).m_cptr);
            if (ptr == null) return null;
            return new OnLinearDimension(ptr, from);
        }

        
        protected override void Dispose(bool disposing)
        {
            // On the finalizer path the pointers are not cleared, and only base.Dispose(false)
            // runs.
            if (disposing)
                try { ClearPointers(); }finally{ base.Dispose(true); }
            else
                base.Dispose(false);
        }
        
    }
}
