/*
 * OnLeader wraps a native leader annotation with the same scheme as the other annotation wrappers.
 * m_cptr serves reads and m_ptr serves writes, and m_ptr is null on const wrappers, so mutators
 * throw ConstException. The class keeps its own typed pointer copies next to those of
 * OnAnnotation, OnGeometry and OnObject, and SetPointers and SetNativePointers update them
 * together. Duplicate, Cast and ConstCast decide ownership: a duplicate is deleted by its own
 * wrapper, while a cast shares the source's object and keeps it as owner.
 */
namespace MIROZO.OpenNURBS
{
    public partial class OnLeader : OnAnnotation, IOnLeader
    {

      internal unsafe ON_Leader* m_ptr;
      internal unsafe ON_Leader* m_cptr;

      /// <summary>
      /// Const wrapper: only m_cptr is set.
      /// </summary>
      internal unsafe OnLeader(ON_Leader* ptr, object owner) : base((ON_Annotation*)ptr, owner)
      {
        m_cptr = ptr;
        m_ptr = null;
      }

      internal unsafe OnLeader(ON_Leader* ptr, bool handleDelete, object owner) : base((ON_Annotation*)ptr, handleDelete, owner)
      {
        m_ptr = ptr;
        m_cptr = ptr;
      }

      /// <summary>
      /// Creates an empty wrapper for later binding through SetNativePointers. If the body throws,
      /// base disposal runs before the exception leaves.
      /// </summary>
      protected unsafe OnLeader(System.ValueType s) :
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
      /// Writes the same cptr and ptr into every level of the hierarchy, so base-class methods and
      /// these methods address one native object.
      /// </summary>
      internal unsafe void SetPointers(ON_Leader* cptr, ON_Leader* ptr)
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
        /// Succeeds only for an empty wrapper and a non-zero ptr, and then passes the pointer on to
        /// the base class. Otherwise it returns false and changes nothing.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    protected unsafe new bool SetNativePointers(System.IntPtr ptr,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool bConstOnly)
      {
        if( System.IntPtr.Zero == (System.IntPtr)m_cptr && System.IntPtr.Zero == (System.IntPtr)m_ptr && ptr != System.IntPtr.Zero ) {
          m_cptr = (ON_Leader*)ptr.ToPointer();
          if(!bConstOnly)
            m_ptr = (ON_Leader*)ptr.ToPointer();
          base.SetNativePointers(ptr, bConstOnly);
          return true;
        }
        return false;
      }

      /// <summary>
      /// A zero pointer returns null. Const wrappers ignore doDelete.
      /// </summary>
      public static unsafe OnLeader WrapNativePointer(System.IntPtr ptr,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool isConst,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool doDelete,object owner)
      {
        if(ptr == System.IntPtr.Zero)
                    return null;
        if (isConst)
          return new OnLeader((ON_Leader*)ptr.ToPointer(), owner);
        else
          return new OnLeader((ON_Leader*)ptr.ToPointer(), doDelete, owner);

      }
      public static unsafe OnLeader WrapNativePointer(System.IntPtr ptr,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool isConst,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool doDelete)
      {
        if(ptr == System.IntPtr.Zero)
                    return null;
        if (isConst)
          return new OnLeader((ON_Leader*)ptr.ToPointer(), null);
        else
          return new OnLeader((ON_Leader*)ptr.ToPointer(), doDelete, null);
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
    /// Needs a writable wrapper; a const wrapper throws before the native call.
    /// </summary>
    public unsafe void EmergencyDestroy()
    {
      ON_Leader* p = m_ptr;
      if( null == p)
        throw new OpenNURBS.ConstException("OnLeader", "EmergencyDestroy");
      OpenNURBS.NativeMethods.OnLeader_EmergencyDestroy(p);
    }

    /// <summary>
    /// The duplicate is a new native object, so its wrapper is writable, deletes it and has no
    /// owner.
    /// </summary>
    public unsafe OnLeader Duplicate()
    {
      ON_Leader* pPtr = OpenNURBS.NativeMethods.OnLeader_Duplicate(m_cptr);
      if( null == pPtr )
        return null;
      return new OnLeader(pPtr, true, null); /* false == isConst, true == delete, null==owner */
    }
    /// <summary>
    /// Reads from.m_ptr. The result shares the source's native object, is not marked for deletion
    /// and keeps from as owner.
    /// </summary>
    public static unsafe OnLeader  Cast(OnObject from)
    {
      ON_Leader* pPtr = OpenNURBS.NativeMethods.OnLeader_Cast(from.m_ptr);
      if( null == pPtr )
        return null;
      return new OnLeader(pPtr, false, from); /* false == isConst, false == delete, from==owner */
    }

    /// <summary>
    /// Uses the source's read pointer and returns a const wrapper. from must be an OnObject.
    /// </summary>
    public static unsafe IOnLeader        ConstCast(IOnObject  from)
    {
      ON_Leader* pPtr = OpenNURBS.NativeMethods.OnLeader_ConstCast(((OnObject)from).m_cptr);
      if( null == pPtr )
        return null;
      return new OnLeader(pPtr, from); 
    }

    /// <summary>
    /// The finally block makes base disposal run after clearing the pointers, even if that step
    /// throws.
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


  }
}
