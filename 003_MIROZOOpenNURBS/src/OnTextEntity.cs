/*
 * OnTextEntity wraps a native text entity using the same read pointer, write pointer and owner
 * scheme as the other annotation wrappers. SetPointers and SetNativePointers keep its pointer
 * copies in step across OnAnnotation, OnGeometry and OnObject. Font weight and height are read and
 * written directly in native memory at fixed byte offsets, while duplication, casting, the face
 * name and emergency destroy go through NativeMethods. Const wrappers, whose m_ptr is null, can
 * read but throw ConstException on every write.
 */
namespace MIROZO.OpenNURBS
{
    public partial class OnTextEntity : OnAnnotation, IOnTextEntity
    {

      internal unsafe ON_TextEntity* m_ptr;
      internal unsafe ON_TextEntity* m_cptr;

      /// <summary>
      /// Const wrapper: m_ptr stays null, so the setters below throw.
      /// </summary>
      internal unsafe OnTextEntity(ON_TextEntity* ptr, object owner) : base((ON_Annotation*)ptr, owner)
      {
        m_cptr = ptr;
        m_ptr = null;
      }

      /// <summary>
      /// Writable wrapper; handleDelete is passed on to the base class.
      /// </summary>
      internal unsafe OnTextEntity(ON_TextEntity* ptr, bool handleDelete, object owner) : base((ON_Annotation*)ptr, handleDelete, owner)
      {
        m_ptr = ptr;
        m_cptr = ptr;
      }

      /// <summary>
      /// Creates an empty wrapper for later binding through SetNativePointers. If the body throws,
      /// base disposal runs first.
      /// </summary>
      protected unsafe OnTextEntity(System.ValueType s) :
        base(s)
      {
        bool ok = false;
        try
        {
          m_ptr = null;
      m_cptr = null;
      ok = true;
    }
        finally
        {
          if( !ok ) 
            base.Dispose(true);
        }
      }

      /// <summary>
      /// Sets the same pointers at every hierarchy level, so base-class and derived calls reach one
      /// native object.
      /// </summary>
      internal unsafe void SetPointers(ON_TextEntity* cptr, ON_TextEntity* ptr)
        {
          m_cptr = cptr;
      m_ptr = ptr;
      base.m_cptr = (ON_Annotation*)cptr;
      base.m_ptr = (ON_Annotation*)ptr;
          ((OnGeometry) this ).m_cptr = (ON_Geometry*)cptr;
      ((OnGeometry) this ).m_ptr = (ON_Geometry*)ptr;
          ((OnObject) this ).m_cptr = (ON_Object*)cptr;
      ((OnObject) this ).m_ptr = (ON_Object*)ptr;

        }

        /// <summary>
        /// Binds only when both pointers are zero and ptr is non-zero, then forwards to the base
        /// class. Otherwise it returns false and changes nothing.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    protected unsafe new bool SetNativePointers(System.IntPtr ptr,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool bConstOnly)
      {
        if( System.IntPtr.Zero == (System.IntPtr)m_cptr && System.IntPtr.Zero == (System.IntPtr)m_ptr && ptr != System.IntPtr.Zero ) {
          m_cptr = (ON_TextEntity*)ptr.ToPointer();
          if(!bConstOnly)
            m_ptr = (ON_TextEntity*)ptr.ToPointer();
          base.SetNativePointers(ptr, bConstOnly);
          return true;
        }
        return false;
      }

      /// <summary>
      /// A zero pointer yields null. On the const path doDelete is ignored, and the
      /// wrapper never deletes but keeps the owner.
      /// </summary>
      public static unsafe OnTextEntity WrapNativePointer(System.IntPtr ptr,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool isConst,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool doDelete,object owner)
      {
        if(ptr == System.IntPtr.Zero)
                    return null;
        if (isConst)
          return new OnTextEntity((ON_TextEntity*)ptr.ToPointer(), owner);
        else
          return new OnTextEntity((ON_TextEntity*)ptr.ToPointer(), doDelete, owner);

      }
      public static unsafe OnTextEntity WrapNativePointer(System.IntPtr ptr,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool isConst,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool doDelete)
      {
        if(ptr == System.IntPtr.Zero)
                    return null;
        if (isConst)
          return new OnTextEntity((ON_TextEntity*)ptr.ToPointer(), null);
        else
          return new OnTextEntity((ON_TextEntity*)ptr.ToPointer(), doDelete, null);
      }

      /// <summary>
      /// Clears only this class's pointer copies and makes no native call.
      /// </summary>
      private unsafe void unmanagedDispose()
      {
          m_ptr = null;
        m_cptr = null;
      }

    /// <summary>
    /// Mutating call: throws ConstException on a const wrapper.
    /// </summary>
    public unsafe void EmergencyDestroy()
    {
      ON_TextEntity* p = m_ptr;
      if( null == p)
        throw new OpenNURBS.ConstException("OnTextEntity", "EmergencyDestroy");
      OpenNURBS.NativeMethods.OnTextEntity_EmergencyDestroy(p);
    }

    /// <summary>
    /// Writes the int straight into native memory at offset 188. FontWeight reads the same slot
    /// through m_cptr.
    /// </summary>
    public unsafe void SetFontWeight(int weight)
    {
      ON_TextEntity* p = m_ptr;
      if( null == p)
        throw new OpenNURBS.ConstException("OnTextEntity", "SetFontWeight");
{*((int*)((System.IntPtr)p + 188)) = weight;}
    }
    public unsafe int FontWeight()
    {
      return *((int*)((System.IntPtr)m_cptr + 188));
    }
    /// <summary>
    /// Stores the double at offset 192 directly, without a native call. Height reads it back
    /// through m_cptr.
    /// </summary>
    public unsafe void SetHeight(double height)
    {
      ON_TextEntity* p = m_ptr;
      if( null == p)
        throw new OpenNURBS.ConstException("OnTextEntity", "SetHeight");
{*((double*)((System.IntPtr)p + 192)) = height;}
    }
    public unsafe double Height()
    {
      return *((double*)((System.IntPtr)m_cptr + 192));
    }


    /// <summary>
    /// The duplicate is a new native object, so its wrapper is writable, deletes it and has no
    /// owner. A null native result returns null.
    /// </summary>
    public unsafe OnTextEntity Duplicate()
    {
      ON_TextEntity* pPtr = OpenNURBS.NativeMethods.OnTextEntity_Duplicate(m_cptr);
      if( null == pPtr )
        return null;
      return new OnTextEntity(pPtr, true, null); /* false == isConst, true == delete, null==owner */
    }
    /// <summary>
    /// Uses the source's writable pointer. The result shares the native object, does not delete it
    /// and keeps from as owner.
    /// </summary>
    public static unsafe OnTextEntity  Cast(OnObject from)
    {
      ON_TextEntity* pPtr = OpenNURBS.NativeMethods.OnTextEntity_Cast(from.m_ptr);
      if( null == pPtr )
        return null;
      return new OnTextEntity(pPtr, false, from); /* false == isConst, false == delete, from==owner */
    }

    /// <summary>
    /// Uses the source's read pointer and returns a const wrapper. from must be an OnObject.
    /// </summary>
    public static unsafe IOnTextEntity        ConstCast(IOnObject  from)
    {
      ON_TextEntity* pPtr = OpenNURBS.NativeMethods.OnTextEntity_ConstCast(((OnObject)from).m_cptr);
      if( null == pPtr )
        return null;
      return new OnTextEntity(pPtr, from); 
    }

    /// <summary>
    /// The finally block makes base disposal run after this class's pointers are cleared, even if
    /// clearing throws.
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
    /// Read-only query through m_cptr, so it works on const wrappers.
    /// </summary>
    public unsafe string FaceName()
    {
      return NativeMethods.ON_TextEntity_FaceName(m_cptr);
    }
  }
}
