/*
 * OnAnnotation2 wraps a native annotation object through two raw pointers. m_cptr is used for
 * every read and m_ptr for every write; m_ptr stays null on const wrappers, so each setter and
 * mutator throws ConstException instead of writing. The field properties read and write native
 * memory directly at fixed byte offsets, while the other methods forward to NativeMethods entry
 * points. Wrappers come from the constructors, WrapNativePointer, Duplicate, Cast and ConstCast,
 * which differ in whether m_ptr is set, whether the object is marked for deletion and which object
 * is kept as owner. Nested plane, point array and user text members are returned as wrappers that
 * point into this object's memory, with this object as owner.
 */
namespace MIROZO.OpenNURBS
{
  using ON = OnEnumerations;
    public class OnAnnotation2 : OnGeometry, IOnAnnotation2
    {

      /// <summary>
      /// Writable pointer. Null marks a read-only wrapper, and every setter checks it before
      /// writing.
      /// </summary>
      internal unsafe ON_Annotation2* m_ptr;
      /// <summary>
      /// Read pointer used by all getters and query calls. It is set on both const and writable
      /// wrappers.
      /// </summary>
      internal unsafe ON_Annotation2* m_cptr;

      protected OnAnnotation2(System.ValueType s) : base(s) { }

      /// <summary>
      /// Const constructor: only m_cptr is set, so any later write attempt throws ConstException.
      /// If the body throws, the finally block disposes the base part before the exception leaves.
      /// </summary>
      internal unsafe OnAnnotation2(ON_Annotation2* ptr, object owner) :
        base((ON_Geometry*)ptr, owner)
      {
        bool ok = false;
        try
        {
      m_cptr = ptr;
      m_ptr = null;
      ok = true;
    }
        finally
        {
          if( !ok ) 
            base.Dispose(true);
        }
      }

    /// <summary>
    /// Writable constructor: both pointers refer to the same native object, and handleDelete is
    /// passed on to the base class.
    /// </summary>
    internal unsafe OnAnnotation2(ON_Annotation2* ptr,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool handleDelete, object owner)
        : base((ON_Geometry*)ptr, handleDelete, owner)
    {
      bool ok = false;
        try
        {
      m_ptr = ptr;
      m_cptr = ptr;
      ok = true;
    }
        finally
        {
          if( !ok ) base.Dispose(true);
        }
    }
      /// <summary>
      /// OnGeometry and OnObject hold their own typed pointer copies, so each level is updated
      /// here. Updating only this class's fields would leave base-class calls working on the
      /// previous object.
      /// </summary>
      internal unsafe void SetPointers(ON_Annotation2* cptr, ON_Annotation2* ptr)
        {
          m_cptr = cptr;
      m_ptr = ptr;
      base.m_cptr = (ON_Geometry*)cptr;
      base.m_ptr = (ON_Geometry*)ptr;
          ((OnObject) this ).m_cptr = (ON_Object*)cptr;
      ((OnObject) this ).m_ptr = (ON_Object*)ptr;

        }

        /// <summary>
        /// Binds a native pointer only to an empty wrapper. It returns true when both pointers are
        /// zero and ptr is non-zero; otherwise it returns false and changes nothing. With
        /// bConstOnly only m_cptr is set, so the wrapper stays read-only.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    protected unsafe new bool SetNativePointers(System.IntPtr ptr,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool bConstOnly)
      {
        if( System.IntPtr.Zero == (System.IntPtr)m_cptr && System.IntPtr.Zero == (System.IntPtr)m_ptr && ptr != System.IntPtr.Zero ) {
          m_cptr = (ON_Annotation2*)ptr.ToPointer();
          if(!bConstOnly)
            m_ptr = (ON_Annotation2*)ptr.ToPointer();
          base.SetNativePointers(ptr, bConstOnly);
          return true;
        }
        return false;
      }

      /// <summary>
      /// A zero pointer returns null. On the const path doDelete is ignored.
      /// </summary>
      public static unsafe OnAnnotation2 WrapNativePointer(System.IntPtr ptr,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool isConst,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool doDelete,object owner)
      {
        if(ptr == System.IntPtr.Zero)
                    return null;
        if (isConst)
          return new OnAnnotation2((ON_Annotation2*)ptr.ToPointer(), owner);
        else
          return new OnAnnotation2((ON_Annotation2*)ptr.ToPointer(), doDelete, owner);

      }
      /// <summary>
      /// Same as the overload above, but with no owner object.
      /// </summary>
      public static unsafe OnAnnotation2 WrapNativePointer(System.IntPtr ptr,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool isConst,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool doDelete)
      {
        if(ptr == System.IntPtr.Zero)
                    return null;
        if (isConst)
          return new OnAnnotation2((ON_Annotation2*)ptr.ToPointer(), null);
        else
          return new OnAnnotation2((ON_Annotation2*)ptr.ToPointer(), doDelete, null);
      }


      /// <summary>
      /// Clears only this class's pointer copies and makes no native call itself.
      /// </summary>
      private unsafe void unmanagedDispose()
      {
          m_ptr = null;
        m_cptr = null;
      }


    /// <summary>
    /// Reads an int at byte offset 12 of the native object and casts it to the enum. The setter
    /// writes the enum's int value back at the same offset.
    /// </summary>
    public unsafe OnEnumerations.eAnnotationType m_type
    {
      get { 
        return (OnEnumerations.eAnnotationType)(*((int*)((System.IntPtr)m_cptr + 12)));
      }
      set
      {
        ON_Annotation2* p = m_ptr;
        if(null == p)
          throw new OpenNURBS.ConstException("OnAnnotation2", "property_m_type");
        *((int*)((System.IntPtr)p + 12)) = (int)value;
      }
    }

    /// <summary>
    /// Same pattern as m_type, at byte offset 16.
    /// </summary>
    public unsafe OnEnumerations.eTextDisplayMode m_textdisplaymode
    {
      get { 
        return (OnEnumerations.eTextDisplayMode)(*((int*)((System.IntPtr)m_cptr + 16)));
      }
      set
      {
        ON_Annotation2* p = m_ptr;
        if(null == p)
          throw new OpenNURBS.ConstException("OnAnnotation2", "property_m_textdisplaymode");
        *((int*)((System.IntPtr)p + 16)) = (int)value;
      }
    }

    /// <summary>
    /// The interface view returns a const plane wrapper over the embedded plane at offset 24, even
    /// when this wrapper is writable.
    /// </summary>
    unsafe IOnPlane IOnAnnotation2.m_plane 
    {
      get { 
                return new OnPlane((ON_Plane*)((System.IntPtr)m_cptr + 24), this);
      }
    }

    /// <summary>
    /// Writable wrappers get a plane wrapper with handleDelete false over the same embedded memory,
    /// so edits through it change this annotation. Const wrappers get a read-only plane.
    /// </summary>
    public unsafe OnPlane m_plane 
    {
      get { 
        ON_Annotation2* p = m_ptr;
        if (null==p)
                   return new OnPlane((ON_Plane*)((System.IntPtr)m_cptr + 24), this);
        return new OnPlane((ON_Plane*)((System.IntPtr)p + 24),false,this);
      }
    }


    /// <summary>
    /// Interface view: a read-only wrapper over the embedded point array at offset 152.
    /// </summary>
    unsafe IOn2dPointArray IOnAnnotation2.m_points 
    {
      get { 
                return new On2dPointArray((ON_2dPointArray*)((System.IntPtr)m_cptr + 152), this);
      }
    }

    public unsafe On2dPointArray m_points 
    {
      get { 
        ON_Annotation2* p = m_ptr;
        if (null==p)
                   return new On2dPointArray((ON_2dPointArray*)((System.IntPtr)m_cptr + 152), this);
        return new On2dPointArray((ON_2dPointArray*)((System.IntPtr)p + 152),false,this);
      }
      // Assignment copies value's points into the embedded array through ON_2dPointArray_Copy
      // instead of storing the wrapper. Later changes to value therefore do not reach this
      // annotation.
      set {
        ON_Annotation2* p = m_ptr;
        if (null == p)
          throw new OpenNURBS.ConstException("OnAnnotation2", "property_m_points");
                OpenNURBS.NativeMethods.ON_2dPointArray_Copy((ON_2dPointArray*)((System.IntPtr)p + 152), value.m_cptr);
      }
    }

    /// <summary>
    /// Interface view: a read-only wrapper over the embedded user text at offset 168.
    /// </summary>
    unsafe IOnAnnotation2Text IOnAnnotation2.m_usertext 
    {
      get { 
                return new OnAnnotation2Text((ON_Annotation2Text*)((System.IntPtr)m_cptr + 168), this);
      }
    }

    /// <summary>
    /// The writable path passes handleDelete false, so disposing the returned OnAnnotation2Text
    /// does not delete memory that belongs to this annotation.
    /// </summary>
    public unsafe OnAnnotation2Text m_usertext 
    {
      get { 
        ON_Annotation2* p = m_ptr;
        if (null==p)
                   return new OnAnnotation2Text((ON_Annotation2Text*)((System.IntPtr)m_cptr + 168), this);
        return new OnAnnotation2Text((ON_Annotation2Text*)((System.IntPtr)p + 168),false,this);
      }
    }    


    /// <summary>
    /// Any non-zero byte at offset 188 reads as true. The setter stores a one-byte bool there.
    /// </summary>
    public unsafe bool m_userpositionedtext
    {
      [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
        get
        {
      return (0 != ((byte*)((System.IntPtr)m_cptr + 188))[0]);
        }
      [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
      set
    {
      ON_Annotation2* p = m_ptr;
      if (null == p)
        throw new OpenNURBS.ConstException("OnAnnotation2", "property_m_userpositionedtext");
        ((bool*)((System.IntPtr)p + 188))[0] = value;
      }
    }

      /// <summary>
      /// Direct int field at offset 192. SetIndex and Index reach annotation state through native
      /// calls instead.
      /// </summary>
      public unsafe int m_index
    {
      get
      {
                return ((int*)((System.IntPtr)m_cptr + 192))[0];
            }
    set
    {
      ON_Annotation2* p = m_ptr;
      if (null == p)
        throw new OpenNURBS.ConstException("OnAnnotation2", "property_m_index");
        ((int*)((System.IntPtr)p + 192))[0] = value;
    }
}

      /// <summary>
      /// Direct double at offset 200. SetHeight and Height go through native calls instead.
      /// </summary>
      public unsafe double m_textheight
    {
      get
      {
                return ((double*)((System.IntPtr)m_cptr + 200))[0];
            }
    set
    {
      ON_Annotation2* p = m_ptr;
      if (null == p)
        throw new OpenNURBS.ConstException("OnAnnotation2", "property_m_textheight");
        ((double*)((System.IntPtr)p + 200))[0] = value;

    }
}

      /// <summary>
      /// The value is stored as a signed int and reinterpreted as uint. A stored -1 reads back as
      /// 4294967295, and setting 4294967295 writes -1.
      /// </summary>
      public unsafe uint m_justification
    {
      get
      {
                return (uint)((int*)((System.IntPtr)m_cptr + 208))[0];
            }
      set
      {
        ON_Annotation2* p = m_ptr;
        if (null == p)
          throw new OpenNURBS.ConstException("OnAnnotation2", "property_m_justification");
        ((int*)((System.IntPtr)p + 208))[0] = (int)value;
      }

    }

      /// <summary>
      /// Create, Destroy and EmergencyDestroy change the native object. Each needs a writable
      /// wrapper and throws ConstException on a const one before reaching native code.
      /// </summary>
      public unsafe void Create()
      {
        ON_Annotation2* p = m_ptr;
        if (null == p)
          throw new OpenNURBS.ConstException("OnAnnotation2", "Create");
        OpenNURBS.NativeMethods.OnAnnotation2_Create((ON_Annotation2*)p);
      }
      public unsafe void Destroy()
      {
        ON_Annotation2* p = m_ptr;
        if (null == p)
          throw new OpenNURBS.ConstException("OnAnnotation2", "Destroy");
        OpenNURBS.NativeMethods.OnAnnotation2_Destroy((ON_Annotation2*)p);
      }
      public unsafe void EmergencyDestroy() {
        ON_Annotation2* p = m_ptr;
        if (null == p)
          throw new OpenNURBS.ConstException("OnAnnotation2", "EmergencyDestroy");
        OpenNURBS.NativeMethods.OnAnnotation2_EmergencyDestroy((ON_Annotation2*)p);
      }


      /// <summary>
      /// The Is queries and the plain getters below run on m_cptr, so they also work on const
      /// wrappers.
      /// </summary>
      [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
      public unsafe bool IsText()
      {
        return OpenNURBS.NativeMethods.OnAnnotation2_IsText(m_cptr);
      }
      [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
      public unsafe bool IsLeader()
      {
        return OpenNURBS.NativeMethods.OnAnnotation2_IsLeader(m_cptr);
      }

      [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
      public unsafe bool IsDimension()
      {
        return OpenNURBS.NativeMethods.OnAnnotation2_IsDimension(m_cptr);
      }

      public unsafe int Index()
      {
                return OpenNURBS.NativeMethods.OnAnnotation2_Index(m_cptr);
            }
      public unsafe void SetIndex(int arg1)
      {
        ON_Annotation2* p = m_ptr;
        if (null == p)
          throw new OpenNURBS.ConstException("OnAnnotation2", "SetIndex");
                OpenNURBS.NativeMethods.OnAnnotation2_SetIndex(p, arg1);
            }

      public unsafe void SetHeight(double arg1)
      {
        ON_Annotation2* p = m_ptr;
        if (null == p)
          throw new OpenNURBS.ConstException("OnAnnotation2", "SetHeight");
                OpenNURBS.NativeMethods.OnAnnotation2_SetHeight(p, arg1);
            }
      public virtual unsafe double Height()
      {
                return OpenNURBS.NativeMethods.OnAnnotation2_Height(m_cptr);
            }
      

    
      /// <summary>
      /// The wrapper enum is cast to the native enum type through the ON alias before the call.
      /// </summary>
      public unsafe void SetType(OnEnumerations.eAnnotationType arg1)
    {
      ON_Annotation2* p = m_ptr;
      if(null == p)
        throw new OpenNURBS.ConstException("OnAnnotation2", "SetType");
        OpenNURBS.NativeMethods.OnAnnotation2_SetType(p, (ON.eAnnotationType)arg1);
    }
    public unsafe OnEnumerations.eAnnotationType Type()
    {
      return (OnEnumerations.eAnnotationType)OpenNURBS.NativeMethods.OnAnnotation2_Type(m_cptr);
    }



      /// <summary>
      /// arg1 is cast to OnPlane, so any other IOnPlane implementation throws InvalidCastException.
      /// Its read pointer is passed as the source plane.
      /// </summary>
      public unsafe void SetPlane(IOnPlane arg1)
      {
        ON_Annotation2* p = m_ptr;
        if (null == p)
          throw new OpenNURBS.ConstException("OnAnnotation2", "SetPlane");
        OnPlane ballArg1 = (OnPlane)arg1;
                OpenNURBS.NativeMethods.OnAnnotation2_SetPlane(p, ballArg1.m_cptr);
            }
      /// <summary>
      /// Wraps the plane pointer returned by the native call as a const wrapper, with this
      /// annotation as owner.
      /// </summary>
      public unsafe IOnPlane Plane()
      {
        return new OnPlane(OpenNURBS.NativeMethods.OnAnnotation2_Plane(m_cptr),this);
      }


      public unsafe int PointCount()
      {
                return OpenNURBS.NativeMethods.OnAnnotation2_PointCount(m_cptr);
            }
      /// <summary>
      /// This is a mutating call, so it throws ConstException on a const wrapper before reaching
      /// native code.
      /// </summary>
      public unsafe void SetPointCount(int count)
      {
        ON_Annotation2* p = m_ptr;
        if (null == p)
          throw new OpenNURBS.ConstException("OnAnnotation2", "SetPointCount");
                OpenNURBS.NativeMethods.OnAnnotation2_SetPointCount(p, count);
            }

      /// <summary>
      /// As with SetPlane, arg1 must be an On2dPointArray, and its read pointer is passed as the
      /// source.
      /// </summary>
      public unsafe void SetPoints(IOn2dPointArray arg1)
      {
        ON_Annotation2* p = m_ptr;
        if (null == p)
          throw new OpenNURBS.ConstException("OnAnnotation2", "SetPoints");
        On2dPointArray ballArg1 = (On2dPointArray)arg1;
        OpenNURBS.NativeMethods.OnAnnotation2_SetPoints(p, ballArg1.m_cptr);
      }
      public unsafe IOn2dPointArray Points()
      {
        return new On2dPointArray(OpenNURBS.NativeMethods.OnAnnotation2_Points(m_cptr), this);
      }

      /// <summary>
      /// index is passed through without a check on this side. pt must be an On2dPoint, and its
      /// read pointer is passed.
      /// </summary>
      public unsafe void SetPoint(int index, IOn2dPoint pt)
      {
        ON_Annotation2* p = m_ptr;
        if (null == p)
          throw new OpenNURBS.ConstException("OnAnnotation2", "SetPoint");
        On2dPoint ballpt = (On2dPoint)pt;
                OpenNURBS.NativeMethods.OnAnnotation2_SetPoint(p,index, ballpt.m_cptr);
            }

      /// <summary>
      /// The native string is fetched, ON_wString_Array returns its character buffer, and new
      /// string copies characters up to the terminating null into a managed string.
      /// </summary>
      public unsafe string UserText()
      {
        return new string(OpenNURBS.NativeMethods.ON_wString_Array(OpenNURBS.NativeMethods.OnAnnotation2_GetUserString(m_cptr)));
      }
      /// <summary>
      /// The native entry point takes an int, so the flag is passed as 0 for false and 1 for true.
      /// </summary>
      public unsafe void SetUserPositionedText([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool bUserPositionedText)
      {
        ON_Annotation2* p = m_ptr;
        if (null == p)
          throw new OpenNURBS.ConstException("OnAnnotation2", "SetUserPositionedText");
        int intArg1;
        if (bUserPositionedText == false)
          intArg1 = 0;
        else
          intArg1 = 1;
        OpenNURBS.NativeMethods.OnAnnotation2_SetUserPositionedText(p, intArg1);
      }

      [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
       public unsafe bool UserPositionedText()
      {
                return OpenNURBS.NativeMethods.OnAnnotation2_UserPositionedText(m_cptr);
            }

      public unsafe void SetTextDisplayMode(OnEnumerations.eTextDisplayMode arg1)
      {
        ON_Annotation2* p = m_ptr;
        if (null == p)
          throw new OpenNURBS.ConstException("OnAnnotation2", "SetTextDisplayMode");
                OpenNURBS.NativeMethods.OnAnnotation2_SetTextDisplayMode(p, (ON.eTextDisplayMode)arg1);
            }
      public unsafe OnEnumerations.eTextDisplayMode TextDisplayMode()
      {
        return (OnEnumerations.eTextDisplayMode)OpenNURBS.NativeMethods.OnAnnotation2_TextDisplayMode(m_cptr);
      }

      // Get the transform from the text coordinate system where the text and leader tails
      // are located to world coordinates.
      //
      // Returns:
      //  true    the transform was computed.
      //  false   something prevented the transform from being computed.   
      [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
      public unsafe bool GetECStoWCSXform(ref OnXform arg1)
      {
        // The result is written into the native matrix behind arg1.m_ptr, so arg1 must be a
        // writable OnXform. Only a native return of exactly 1 counts as success; 0 or any other
        // value gives false.
        ON_Xform* ballArg1 = arg1.m_ptr;
                int rc = OpenNURBS.NativeMethods.OnAnnotation2_GetECStoWCSXform(m_cptr, ballArg1);
                return (rc==1) ? true : false;
      }
      // Get the transform from world coordinates to the text coordinate system where text and the leader tails lie.   
      //
      // Returns:
      //  true    the transform was computed.
      //  false   something prevented the transform from being computed.   
      [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
      public unsafe bool GetWCStoECSXform(ref OnXform xform)
      {
        // Same contract as GetECStoWCSXform: xform needs a writable pointer, and only a return of
        // 1 means true.
        ON_Xform* ptr = xform.m_ptr;
                int rc = OpenNURBS.NativeMethods.OnAnnotation2_GetWCStoECSXform(m_cptr,ptr);
                return (rc==1) ? true : false;
      }

      public unsafe void ReservePoints(int length)
      {
        ON_Annotation2* p = m_ptr;
        if (null == p)
          throw new OpenNURBS.ConstException("OnAnnotation2", "ReservePoints");
                OpenNURBS.NativeMethods.OnAnnotation2_ReservePoints(p,length);
            }
      /// <summary>
      /// Static method: it needs no annotation and converts the native default text pointer into a
      /// managed string.
      /// </summary>
      public static unsafe string DefaultText()
      {
        return new string(OpenNURBS.NativeMethods.OnAnnotation2_DefaultText());
      }


      [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
      public unsafe bool GetTextPoint(ref On2dPoint text_2d_point)
      {
        // The native call fills the point through text_2d_point.m_ptr, so the caller's point must
        // be writable.
        ON_2dPoint* ptr = text_2d_point.m_ptr;
                bool rc = OpenNURBS.NativeMethods.OnAnnotation2_GetTextPoint(m_cptr, ptr);
        return rc;
            }

      /// <summary>
      /// The copy is a new native object, so its wrapper is writable, marked for deletion and has
      /// no owner. A null native result returns null.
      /// </summary>
      public unsafe OnAnnotation2 Duplicate()
      {
        ON_Annotation2* pPtr = OpenNURBS.NativeMethods.OnAnnotation2_Duplicate(m_cptr);
        if (null == pPtr)
          return null;
        return new OnAnnotation2(pPtr, true, null); /* false == isConst, true == delete, null==owner */
      }
      /// <summary>
      /// Uses the source's writable pointer. The result shares the same native object, is not
      /// marked for deletion and keeps from as owner. A null native result returns null.
      /// </summary>
      public static unsafe OnAnnotation2 Cast(OnObject from)
      {
        ON_Annotation2* pPtr = OpenNURBS.NativeMethods.OnAnnotation2_Cast(from.m_ptr);
        if (null == pPtr)
          return null;
        return new OnAnnotation2(pPtr, false, from); /* false == isConst, false == delete, from==owner */
      }

      /// <summary>
      /// Uses the source's read pointer and returns a const wrapper. from must be an OnObject
      /// because it is cast to one.
      /// </summary>
      public static unsafe IOnAnnotation2 ConstCast(IOnObject from)
      {
        ON_Annotation2* pPtr = OpenNURBS.NativeMethods.OnAnnotation2_ConstCast(((OnObject)from).m_cptr);
        if (null == pPtr)
          return null;
        return new OnAnnotation2(pPtr, from);
      }

    /// <summary>
    /// On explicit disposal, the finally block makes base.Dispose(true) run even if clearing this
    /// class's pointers throws. Finalizer-driven disposal goes straight to the base class.
    /// </summary>
    protected override void Dispose([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool a)
    {
      if (a)
        {
          try
            {
              unmanagedDispose();
            }
          finally
            {
              base.Dispose(true);
            }
        } else {
          base.Dispose(false);
        }
    }


      /// <summary>
      /// Read-only query run on m_cptr, so it works on const wrappers.
      /// </summary>
      public unsafe double NumericValue()
      {
        return NativeMethods.ON_Annotation2_NumericValue(m_cptr);
      }

      /// <summary>
      /// Returns a fresh On2dPoint that the native call fills through its writable pointer. index
      /// is not checked on this side.
      /// </summary>
      public unsafe On2dPoint Point(int index)
      {
        On2dPoint rc = new On2dPoint();
        NativeMethods.ON_Annotation2_Point(m_cptr, index, rc.m_ptr);
        return rc;
      }

      /// <summary>
      /// Null font, dimstyle or viewport arguments are passed as null pointers. Non-null ones must
      /// be the concrete OnFont, OnDimStyle and OnViewport types. The result lands in xform's
      /// writable matrix.
      /// </summary>
      public unsafe bool GetTextXform(System.Drawing.Rectangle gdi_text_rect, IOnFont font, IOnDimStyle dimstyle, double dimscale, IOnViewport vp, ref OnXform xform)
      {
        return NativeMethods.ON_Annotation2_GetTextXform(m_cptr, gdi_text_rect, font == null ? null : ((OnFont)font).m_cptr, dimstyle == null ? null : ((OnDimStyle)dimstyle).m_cptr, dimscale, vp == null ? null : ((OnViewport)vp).m_cptr, xform.m_ptr);
      }

      /// <summary>
      /// This overload takes raw text metrics and camera axes instead of font, style and viewport
      /// objects. Null camera vectors are passed as null pointers, and the result is written
      /// through xform.m_ptr.
      /// </summary>
      public unsafe bool GetTextXform(System.Drawing.Rectangle gdi_text_rect, int gdi_height_of_I, double dimstyle_textheight, double dimstyle_textgap, OnEnumerations.eTextDisplayMode dimstyle_textalignment, double dimscale, IOn3dVector cameraX, IOn3dVector cameraY, ref OnXform xform)
      {
        return NativeMethods.ON_Annotation2_GetTextXform(m_cptr, gdi_text_rect, gdi_height_of_I, dimstyle_textheight, dimstyle_textgap, dimstyle_textalignment, dimscale, cameraX == null ? null : ((On3dVector)cameraX).m_cptr, cameraY == null ? null : ((On3dVector)cameraY).m_cptr, xform.m_ptr);
      }
    }
}
