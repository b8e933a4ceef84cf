/*
 * Wraps a native annotation as an OnGeometry subclass and is the base that the angular, linear and
 * radial dimension wrappers share. Every member reads through m_cptr and writes only through
 * m_ptr, so a wrapper built without m_ptr is read-only and its setters throw ConstException. The
 * m_-prefixed properties work directly on the native memory at fixed byte offsets. Plane, Point
 * and the other methods route through Module1 calls instead. Native sub-objects are returned as
 * new wrappers that view memory inside this object and pass this as their owner.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  using ON = OnEnumerations;
    public unsafe partial class OnAnnotation : OnGeometry, IOnAnnotation
    {
        /// <summary>
        /// This pair hides the OnGeometry pair. The constructors pass the same address down, and
        /// SetPointers keeps the levels in step after construction.
        /// </summary>
        new internal ON_Annotation* m_ptr;
        new internal ON_Annotation* m_cptr;

        protected OnAnnotation(ValueType s) : base(s) { }

        /// <summary>
        /// Read-only path: m_ptr is left null, and if setup throws, the partly built object is
        /// disposed through the base.
        /// </summary>
        internal OnAnnotation(ON_Annotation* ptr, object owner) :
          base((ON_Geometry*)ptr, owner)
        {
            bool bSuccess = false;
            try
            {
                m_cptr = ptr;
                m_ptr = null;
                bSuccess = true;
            }
            finally
            {
                if (!bSuccess)
                    base.Dispose(true);
            }
        }

        //Common to all constructors that take an native pointer
        //that MIGHT BE destroyed. Sets up the cptr and the new ptr
        internal OnAnnotation(ON_Annotation* ptr, bool handleDelete, object owner) :
          base((ON_Geometry*)ptr, handleDelete, owner)
        {
            bool bSuccess = false;
            try
            {
                this.m_ptr = ptr;
                m_cptr = ptr;
                bSuccess = true;
            }
            finally
            {
                if (!bSuccess)
                    base.Dispose(true);
            }
        }

        internal void SetPointers(ON_Annotation* cptr, ON_Annotation* ptr)
        {
            m_cptr = cptr;
            m_ptr = ptr;
            base.m_cptr = (ON_Geometry*)cptr;
            base.m_ptr = (ON_Geometry*)ptr;
            ((OnObject)this).m_cptr = (ON_Object*)cptr;
            ((OnObject)this).m_ptr = (ON_Object*)ptr;
        }

        /// <summary>
        /// Acts only when both pointers are still null and ptr is nonzero, then continues into
        /// OnGeometry. A second call on a bound wrapper returns false.
        /// </summary>
        protected bool SetNativePointers(IntPtr ptr, bool bConstOnly)
        {
            if ((null == m_cptr) && (null == m_ptr) && (ptr != IntPtr.Zero))
            {
                m_cptr = (ON_Annotation*)ptr.ToPointer();
                if (!bConstOnly)
                    m_ptr = (ON_Annotation*)ptr.ToPointer();
                base.SetNativePointers(ptr, bConstOnly);
                return true;
            }
            return false;
        }

        /// <summary>
        /// A zero handle yields null rather than a wrapper around nothing. With isConst, doDelete
        /// is ignored and a read-only wrapper is built that keeps owner.
        /// </summary>
        public static new OnAnnotation WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
        {
            if (ptr == IntPtr.Zero)
                return null;
            if (isConst)
                return new OnAnnotation((ON_Annotation*)ptr.ToPointer(), owner);

            return new OnAnnotation((ON_Annotation*)ptr.ToPointer(), doDelete, owner);
        }

        /// <summary>
        /// Same as the four-argument overload but with no owner attached.
        /// </summary>
        public static new OnAnnotation WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
        {
            if (ptr == IntPtr.Zero)
                return null;
            if (isConst)
                return new OnAnnotation((ON_Annotation*)ptr.ToPointer(), null);

            return new OnAnnotation((ON_Annotation*)ptr.ToPointer(), doDelete, null);
        }


        void ClearPointers()
        {
            m_ptr = m_cptr = null;
        }

        //properties
        public OnEnumerations.eAnnotationType m_type
        {
            get
            {
                // Reads a 32-bit value at byte offset 12 and casts it to the enum. The setter
                // writes the same four bytes, so a value outside the enum's members is still
                // stored as given.
                return (OnEnumerations.eAnnotationType)Marshal.ReadInt32((IntPtr)m_cptr, 12);
            }
            set
            {
                ON_Annotation* pThis = m_ptr;
                if (pThis == null) throw new ConstException("OnAnnotation", "property_m_type");
                Marshal.WriteInt32((IntPtr)pThis, 12, (Int32)value);
            }
        }

        public OnEnumerations.eTextDisplayMode m_textdisplaymode
        {
            get
            {
                return (OnEnumerations.eTextDisplayMode)Marshal.ReadInt32((IntPtr)m_cptr, 16);
            }
            set
            {
                ON_Annotation* pThis = m_ptr;
                if (pThis == null) throw new ConstException("OnAnnotation", "property_m_textdisplaymode");
                Marshal.WriteInt32((IntPtr)pThis, 16, (Int32)value);
            }
        }

        /// <summary>
        /// The interface view always wraps the plane read-only, even when this wrapper is writable.
        /// </summary>
        IOnPlane IOnAnnotation.m_plane
        {
            get
            {
                return new OnPlane((ON_Plane*)((byte*)m_cptr + 24), this);
            }
        }

        public OnPlane m_plane
        {
            get
            {
                ON_Annotation* pThis = m_ptr;
                // A read-only annotation yields a read-only plane. Otherwise the plane wrapper can
                // write in place, at byte offset 24 of this object.
                if (pThis == null) return new OnPlane((ON_Plane*)((byte*)m_cptr + 24), this);
                return new OnPlane((ON_Plane*)((byte*)pThis + 24), false, this);
            }
        }

        IArrayOn2dPoint IOnAnnotation.m_points
        {
            get
            {
                // The point array lives at byte offset 152 and is wrapped in place rather than
                // copied, so it is only valid while this annotation is.
                return new ArrayOn2dPoint((NativeOn2dPointArray*)((byte*)m_cptr + 152), this);
            }
        }

        public ArrayOn2dPoint m_points
        {
            get
            {
                ON_Annotation* pThis = m_ptr;
                if (pThis == null) return new ArrayOn2dPoint((NativeOn2dPointArray*)((byte*)m_cptr + 152), this);
                return new ArrayOn2dPoint((NativeOn2dPointArray*)((byte*)pThis + 152), false, this);
            }
        }

        public string m_usertext
        {
            get
            {
                // Reads the string object at byte offset 168 and copies its characters into a new
                // managed string. Later native edits do not change the returned value.
                return new string(Module1.ON_wString_Array((ON_wString*)((byte*)m_cptr + 168)));
            }
        }

        public string m_defaulttext
        {
            get
            {
                return new string(Module1.ON_wString_Array((ON_wString*)((byte*)m_cptr + 172)));
            }
        }

        public bool m_userpositionedtext
        {
            get
            {
                // Any nonzero byte at offset 176 reads as true. The setter normalizes to 1 or 0.
                return Marshal.ReadByte((IntPtr)m_cptr, 176) != 0;
            }
            set
            {
                ON_Annotation* pThis = m_ptr;
                if (pThis == null) throw new ConstException("OnAnnotation", "property_m_userpositionedtext");
                Marshal.WriteByte((IntPtr)pThis, 176, value ? (byte)1 : (byte)0);
            }
        }

        #region methods

        public void Create()
        {
            ON_Annotation* pThis = m_ptr;
            if (pThis == null) throw new ConstException("OnAnnotation", "Create");
            Module1.ON_Annotation_Create(pThis);
        }

        public void Destroy()
        {
            ON_Annotation* pThis = m_ptr;
            if (pThis == null) throw new ConstException("OnAnnotation", "Destroy");
            Module1.ON_Annotation_Destroy(pThis);
        }

        public void EmergencyDestroy()
        {
            ON_Annotation* pThis = m_ptr;
            if (pThis == null) throw new ConstException("OnAnnotation", "EmergencyDestroy");
            Module1.ON_Annotation_EmergencyDestroy(pThis);
        }

        public static IOn3dmAnnotationSettings AnnotationSettings()
        {
            // The settings wrapper has no owner and is built with the read-only constructor form.
            return new On3dmAnnotationSettings(Module1.ON_Annotation_AnnotationSettings(), null);
        }

        public bool IsText()
        {
            return Module1.ON_Annotation_IsText(m_cptr);
        }

        public bool IsLeader()
        {
            return Module1.ON_Annotation_IsLeader(m_cptr);
        }

        public bool IsDimension()
        {
            return Module1.ON_Annotation_IsDimension(m_cptr);
        }

        /// <summary>
        /// Virtual, so a dimension wrapper reached through an OnAnnotation reference still calls
        /// its own Module1 NumericValue entry point.
        /// </summary>
        public virtual double NumericValue()
        {
            return Module1.ON_Annotation_NumericValue(m_cptr);
        }

        public void SetType(OnEnumerations.eAnnotationType type)
        {
            ON_Annotation* pThis = m_ptr;
            if (pThis == null) throw new ConstException("OnAnnotation", "SetType");
            // The alias ON names OnEnumerations, so this cast keeps the same enum type.
            Module1.ON_Annotation_SetType(pThis, (ON.eAnnotationType)type);
        }

        public OnEnumerations.eAnnotationType Type()
        {
            return (OnEnumerations.eAnnotationType)Module1.ON_Annotation_Type(m_cptr);
        }

        public void SetTextDisplayMode(OnEnumerations.eTextDisplayMode mode)
        {
            ON_Annotation* pThis = m_ptr;
            if (pThis == null) throw new ConstException("OnAnnotation", "SetTextDisplayMode");
            Module1.ON_Annotation_SetTextDisplayMode(pThis, (ON.eTextDisplayMode)mode);
        }

        public OnEnumerations.eTextDisplayMode TextDisplayMode()
        {
            return (OnEnumerations.eTextDisplayMode)Module1.ON_Annotation_TextDisplayMode(m_cptr);
        }

        public void SetPlane(IOnPlane plane)
        {
            ON_Annotation* pThis = m_ptr;
            if (pThis == null) throw new ConstException("OnAnnotation", "SetPlane");

            // plane has to be an OnPlane; any other IOnPlane implementation makes this cast throw
            // InvalidCastException. Only its read pointer is passed.
            OnPlane p_plane = (OnPlane)plane;
            Module1.ON_Annotation_SetPlane(pThis, p_plane.m_cptr);
        }

        public int PointCount()
        {
            return Module1.ON_Annotation_PointCount(m_cptr);
        }

        public void SetPoints(IArrayOn2dPoint points)
        {
            ON_Annotation* pThis = m_ptr;
            if (pThis == null) throw new ConstException("OnAnnotation", "SetPoints");
            // The points argument likewise has to be an ArrayOn2dPoint.
            Module1.ON_Annotation_SetPoints(pThis, ((ArrayOn2dPoint)points).m_cptr);
        }

        public IArrayOn2dPoint Points()
        {
            return new ArrayOn2dPoint(Module1.ON_Annotation_Points(m_cptr), this);
        }

        public void SetPoint(int idx, IOn3dPoint point)
        {
            ON_Annotation* pThis = m_ptr;
            if (pThis == null) throw new ConstException("OnAnnotation", "SetPoint");
            // The 3D point is dereferenced and passed by value, so later changes to point do not
            // reach the annotation.
            Module1.ON_Annotation_SetPoint(pThis, idx, *((On3dPoint)point).constPointer);
        }

        public string UserText()
        {
            return new string(Module1.ON_wString_Array(Module1.ON_Annotation_UserText(m_cptr)));
        }

        public string DefaultText()
        {
            return new string(Module1.ON_wString_Array(Module1.ON_Annotation_DefaultText(m_cptr)));
        }

        public void SetUserPositionedText(int bUserPositionedText)
        {
            ON_Annotation* pThis = m_ptr;
            if (pThis == null) throw new ConstException("OnAnnotation", "SetUserPositionedText");
            // Takes an int flag, while the matching getter returns bool.
            Module1.ON_Annotation_SetUserPositionedText(pThis, bUserPositionedText);
        }

        public bool UserPositionedText()
        {
            return Module1.ON_Annotation_UserPositionedText(m_cptr);
        }

        public bool GetECStoWCSXform(ref OnXform xform)
        {
            // The result is written into the native transform behind xform. The ref parameter
            // itself is never reassigned.
            ON_Xform* ptr_xform = xform.m_ptr;
            return Module1.ON_Annotation_GetECStoWCSXform(m_cptr, ptr_xform);
        }

        public bool GeWCStoECSXform(ref OnXform xform)
        {
            ON_Xform* ptr_xform = xform.m_ptr;
            return Module1.ON_Annotation_GeWCStoECSXform(m_cptr, ptr_xform);
        }


        public OnAnnotation Duplicate()
        {
            ON_Annotation* ptr_rc = Module1.ON_Annotation_Duplicate(m_cptr);
            if (ptr_rc == null) return null;
            // The copy gets a writable wrapper with handleDelete true and no owner.
            return new OnAnnotation(ptr_rc, true, null);
        }

        //others

        public static OnAnnotation Cast(OnObject from)
        {
            // Starts from the writable pointer of from. A null result, meaning not an annotation,
            // returns null instead of a wrapper.
            ON_Annotation* ptr = Module1.ON_Annotation_Cast(from.m_ptr);
            if (ptr == null) return null;
            return new OnAnnotation(ptr, false, from);
        }

        public static IOnAnnotation ConstCast(IOnObject from)
        {
            // from has to be an OnObject, otherwise the cast throws.
            ON_Annotation* ptr = Module1.ON_Annotation_ConstCast(((OnObject)from).m_cptr);
            if (ptr == null) return null;
            return new OnAnnotation(ptr, from);
        }

        #endregion
        
        protected override void Dispose(bool disposing)
        {
            if (disposing)
                try { ClearPointers(); }finally{ base.Dispose(true); }
            else
                base.Dispose(false);
        }
        

      public unsafe bool IsRealObject()
      {
        return Module1.ON_Annotation_IsRealObject(m_cptr);
      }

      public unsafe OnPlane Plane()
      {
        // Unlike m_plane, Plane fills a fresh OnPlane. The result is a separate object, and
        // editing it leaves the annotation unchanged.
        OnPlane rc = new OnPlane();
        Module1.ON_Annotation_Plane(m_cptr, rc.m_ptr);
        return rc;
      }

      public unsafe On2dPoint Point(int idx)
      {
        On2dPoint rc = new On2dPoint();
        // idx is passed through unchecked, and the point is copied into a new On2dPoint.
        Module1.ON_Annotation_Point(m_cptr, idx, rc.m_ptr);
        return rc;
      }
    }
}
