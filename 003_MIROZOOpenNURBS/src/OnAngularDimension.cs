/*
 * Wraps a native angular dimension in an OnAnnotation subclass that holds two raw pointers. m_cptr
 * is used for reads and m_ptr for writes, and a null m_ptr marks a read-only wrapper whose
 * mutators throw ConstException. Wrappers come from WrapNativePointer, Cast, ConstCast or
 * Duplicate, and each picks the constructor that fixes ownership and writability. Angle and Radius
 * read and write doubles directly at fixed byte offsets of the native object. NumericValue,
 * Duplicate and EmergencyDestroy go through Module1 calls. Each inheritance level keeps its own
 * hidden pointer pair, so SetPointers and SetNativePointers have to update every level together.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public unsafe partial class OnAngularDimension : OnAnnotation, IOnAngularDimension
    {
        /// <summary>
        /// These fields hide the base pointer fields. Field access binds by static type, so
        /// OnAnnotation code keeps reading its own pair, which the base constructor call fills with
        /// the same address.
        /// </summary>
        new internal ON_AngularDimension* m_ptr;
        new internal ON_AngularDimension* m_cptr;

        /// <summary>
        /// Builds a read-only wrapper: m_ptr stays null so every setter throws ConstException, and
        /// owner goes to the base.
        /// </summary>
        internal unsafe OnAngularDimension(ON_AngularDimension* ptr, object owner) : base((ON_Annotation*)ptr, owner)
        {
          m_cptr = ptr;
          m_ptr = null;
        }

        /// <summary>
        /// Builds a writable wrapper with both pointers equal. Duplicate passes handleDelete true,
        /// and Cast passes false with the source object as owner.
        /// </summary>
        internal unsafe OnAngularDimension(ON_AngularDimension* ptr, bool handleDelete, object owner) : base((ON_Annotation*)ptr, handleDelete, owner)
        {
          m_ptr = ptr;
          m_cptr = ptr;
        }

        protected OnAngularDimension(ValueType s) :
          base(s)
        {
            bool bSuccess = false;
            try
            {
                // If this assignment throws, the finally block hands the half-built object to
                // base.Dispose(true).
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
        /// Casting this to a base type reaches that level's hidden field, so the same pair lands in
        /// all four levels. Skipping one would leave that level's methods working on a stale
        /// pointer.
        /// </summary>
        internal void SetPointers(ON_AngularDimension* cptr, ON_AngularDimension* ptr)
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
            // Binds only a still-empty wrapper to a nonzero handle and then chains to OnAnnotation
            // for its own pair. In any other case it returns false and changes nothing. With
            // bConstOnly, m_ptr stays null.
            if ((null == m_cptr) && (null == m_ptr) && (ptr != IntPtr.Zero))
            {
                m_cptr = (ON_AngularDimension*)ptr.ToPointer();
                if (!bConstOnly)
                    m_ptr = (ON_AngularDimension*)ptr.ToPointer();
                base.SetNativePointers(ptr, bConstOnly);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Zero gives null. With isConst a read-only wrapper is built and doDelete is
        /// dropped.
        /// </summary>
        public static new OnAngularDimension WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
        {
            if (ptr == IntPtr.Zero)
                return null;
            if (isConst)
                return new OnAngularDimension((ON_AngularDimension*)ptr.ToPointer(), owner);

            return new OnAngularDimension((ON_AngularDimension*)ptr.ToPointer(), doDelete, owner);
        }

        public static new OnAngularDimension WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
        {
            if (ptr == IntPtr.Zero)
                return null;
            if (isConst)
                return new OnAngularDimension((ON_AngularDimension*)ptr.ToPointer(), null);

            return new OnAngularDimension((ON_AngularDimension*)ptr.ToPointer(), doDelete, null);
        }


        void ClearPointers()
        {
            m_ptr = m_cptr = null;
        }

        //methods

        public void EmergencyDestroy()
        {
            ON_AngularDimension* pThis = m_ptr;
            if (pThis == null) throw new ConstException("OnAngularDimension", "EmergencyDestroy");
            Module1.ON_AngularDimension_EmergencyDestroy(pThis);
        }

        public void SetAngle(double angle)
        {
            ON_AngularDimension* pThis = m_ptr;
            if (pThis == null) throw new ConstException("OnAngularDimension", "SetAngle");
            // Stores the double's raw IEEE 754 bits at byte offset 184, so 1.0 is written as
            // 0x3FF0000000000000. Angle reads the same eight bytes back through m_cptr.
            Marshal.WriteInt64((IntPtr)pThis, 184, BitConverter.DoubleToInt64Bits(angle));
        }

        public double Angle()
        {
            return BitConverter.Int64BitsToDouble(Marshal.ReadInt64((IntPtr)m_cptr, 184));
        }

        public void SetRadius(double radius)
        {
            ON_AngularDimension* pThis = m_ptr;
            if (pThis == null) throw new ConstException("OnAngularDimension", "SetRadius");
            Marshal.WriteInt64((IntPtr)pThis, 192, BitConverter.DoubleToInt64Bits(radius));
        }

        public double Radius()
        {
            return BitConverter.Int64BitsToDouble(Marshal.ReadInt64((IntPtr)m_cptr, 192));
        }

        public override double NumericValue()
        {
            return Module1.ON_AngularDimension_NumericValue(m_cptr);
        }


        public OnAngularDimension Duplicate()
        {
            ON_AngularDimension* ptr_rc = Module1.ON_AngularDimension_Duplicate(m_cptr);
            if (ptr_rc == null) return null;
            return new OnAngularDimension(ptr_rc, true, null);
        }

        //others

        public static OnAngularDimension Cast(OnObject from)
        {
            // Uses the writable pointer of from and keeps from as owner with handleDelete false.
            ON_AngularDimension* ptr = Module1.ON_AngularDimension_Cast(from.m_ptr);
            if (ptr == null) return null;
            return new OnAngularDimension(ptr, false, from);
        }

        public static IOnAngularDimension ConstCast(IOnObject from)
        {
            ON_AngularDimension* ptr = Module1.ON_AngularDimension_ConstCast(((OnObject)from).m_cptr);
            if (ptr == null) return null;
            return new OnAngularDimension(ptr, from);
        }

        
        protected override void Dispose(bool disposing)
        {
            // The finally block makes base.Dispose(true) run even if clearing throws. The
            // finalizer path leaves the pointers untouched.
            if (disposing)
                try { ClearPointers(); }finally{ base.Dispose(true); }
            else
                base.Dispose(false);
        }
        
    }
}
