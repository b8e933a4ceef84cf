/*
 * Wraps a native radial dimension in an OnAnnotation subclass. It keeps its own typed copy of the
 * read pointer m_cptr and the write pointer m_ptr, and leaving m_ptr null makes the wrapper
 * read-only. On top of the base it adds a NumericValue override, Duplicate, EmergencyDestroy, Cast
 * and ConstCast, each delegating to Module1. Construction, binding and disposal follow the same
 * pattern as the other annotation wrappers.
 */
using System;

namespace MIROZO.OpenNURBS
{
    public unsafe partial class OnRadialDimension : OnAnnotation, IOnRadialDimension
    {
        /// <summary>
        /// These fields shadow the base pointers. Field access binds by static type, so base
        /// methods keep using OnAnnotation's copy, which the constructors fill with the same
        /// address.
        /// </summary>
        new internal ON_RadialDimension* m_ptr;
        new internal ON_RadialDimension* m_cptr;

        /// <summary>
        /// Read-only form: m_ptr stays null, so mutating calls throw ConstException.
        /// </summary>
        internal unsafe OnRadialDimension(ON_RadialDimension* ptr, object owner) : base((ON_Annotation*)ptr, owner)
        {
          m_cptr = ptr;
          m_ptr = null;
        }

        internal unsafe OnRadialDimension(ON_RadialDimension* ptr, bool handleDelete, object owner) : base((ON_Annotation*)ptr, handleDelete, owner)
        {
          m_ptr = ptr;
          m_cptr = ptr;
        }

        /// <summary>
        /// Starts with no native object. If the null assignment throws, the finally block disposes
        /// through the base.
        /// </summary>
        protected OnRadialDimension(ValueType s) :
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
        /// Casting this to OnGeometry and OnObject reaches the fields hidden at those levels, so
        /// one call updates all four pairs.
        /// </summary>
        internal void SetPointers(ON_RadialDimension* cptr, ON_RadialDimension* ptr)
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
            // Binds only when nothing is bound yet and the handle is nonzero, and then continues
            // the binding in OnAnnotation. Otherwise it returns false.
            if ((null == m_cptr) && (null == m_ptr) && (ptr != IntPtr.Zero))
            {
                m_cptr = (ON_RadialDimension*)ptr.ToPointer();
                if (!bConstOnly)
                    m_ptr = (ON_RadialDimension*)ptr.ToPointer();
                base.SetNativePointers(ptr, bConstOnly);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Zero gives null. With isConst a read-only wrapper is built and doDelete is
        /// dropped.
        /// </summary>
        public static new OnRadialDimension WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
        {
            if (ptr == IntPtr.Zero)
                return null;
            if (isConst)
                return new OnRadialDimension((ON_RadialDimension*)ptr.ToPointer(), owner);

            return new OnRadialDimension((ON_RadialDimension*)ptr.ToPointer(), doDelete, owner);
        }

        public static new OnRadialDimension WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
        {
            if (ptr == IntPtr.Zero)
                return null;
            // Without an owner argument, the const form passes a null owner to the read-only
            // constructor.
            if (isConst)
                return new OnRadialDimension((ON_RadialDimension*)ptr.ToPointer(), null);

            return new OnRadialDimension((ON_RadialDimension*)ptr.ToPointer(), doDelete, null);
        }


        void ClearPointers()
        {
            m_ptr = m_cptr = null;
        }

        //methods

        public override double NumericValue()
        {
            // Overrides the virtual base method, so an OnAnnotation reference to this wrapper gets
            // the radial result.
            return Module1.ON_RadialDimension_NumericValue(m_cptr);
        }

        public void EmergencyDestroy()
        {
            ON_RadialDimension* pThis = m_ptr;
            // Throws ConstException on a read-only wrapper before any native call is made.
            if (pThis == null) throw new ConstException("OnRadialDimension", "EmergencyDestroy");
            Module1.ON_RadialDimension_EmergencyDestroy(pThis);
        }


        public OnRadialDimension Duplicate()
        {
            ON_RadialDimension* ptr_rc = Module1.ON_RadialDimension_Duplicate(m_cptr);
            if (ptr_rc == null) return null;
            // The duplicate gets handleDelete true and a null owner.
            return new OnRadialDimension(ptr_rc, true, null);
        }

        //others

        public static OnRadialDimension Cast(OnObject from)
        {
            // Reads from.m_ptr, the writable pointer at the OnObject level. The new wrapper keeps
            // from as owner with handleDelete false.
            ON_RadialDimension* ptr = Module1.ON_RadialDimension_Cast(from.m_ptr);
            if (ptr == null) return null;
            return new OnRadialDimension(ptr, false, from);
        }

        public static IOnRadialDimension ConstCast(IOnObject from)
        {
            ON_RadialDimension* ptr = Module1.ON_RadialDimension_ConstCast(((OnObject)from).m_cptr);
            if (ptr == null) return null;
            return new OnRadialDimension(ptr, from);
        }

        
        protected override void Dispose(bool disposing)
        {
            // When disposing, the local pointers are cleared first, and the finally block still
            // passes true to the base.
            if (disposing)
                try { ClearPointers(); }finally{ base.Dispose(true); }
            else
                base.Dispose(false);
        }
        
    }
}
