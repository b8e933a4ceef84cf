/*
 * Gives managed access to a native annotation arrow derived from OnGeometry, using the same read
 * pointer m_cptr and write pointer m_ptr as the other wrappers, with m_ptr null in the read-only
 * form. Points are exposed two ways. The m_tail and m_head properties wrap addresses inside the
 * arrow itself, while Tail(), Head() and Vector() create a new managed value and let native code
 * write the result into it. There is no public constructor; instances come from WrapNativePointer,
 * Cast, ConstCast and Duplicate.
 */
#pragma warning disable 1591

namespace MIROZO.OpenNURBS
{
  public class OnAnnotationArrow : OnGeometry, IOnAnnotationArrow
  {
    /// <summary>
    /// Read-only form. The flag is set only after both pointers are assigned, so if anything before
    /// it throws, the finally block disposes the base at once.
    /// </summary>
    internal unsafe OnAnnotationArrow (ON_AnnotationArrow* ptr, object owner) : base((ON_Geometry*)ptr, owner)
    {
      bool bCleanupOnError = false;
      try
      {
        m_cptr = ptr;
        m_ptr = null;
        bCleanupOnError = true;
      }
      finally
      {
        if ( !bCleanupOnError )
          base.Dispose(true);
      }
    }
    /// <summary>
    /// Writable form with the same failure guard. handleDelete and owner go to the base unchanged.
    /// </summary>
    internal unsafe OnAnnotationArrow (ON_AnnotationArrow* ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool handleDelete, object owner) : base((ON_Geometry*)ptr, handleDelete, owner)
    {
      bool bCleanupOnError = false;
      try
      {
        m_ptr = ptr;
        m_cptr = ptr;
        bCleanupOnError = true;
      }
      finally
      {
        if ( !bCleanupOnError )
          base.Dispose(true);
      }
    }

    /// <summary>
    /// Sets the pointers at three levels: this class, OnGeometry and OnObject. Each level declares
    /// its own m_cptr and m_ptr, and the casts to OnObject reach the fields hidden by the
    /// intermediate class.
    /// </summary>
    internal unsafe void SetPointers(ON_AnnotationArrow* cptr, ON_AnnotationArrow* ptr)
    {
      m_cptr = cptr;  // const pointer
      m_ptr = ptr;    // non-const pointer
      base.m_cptr = (ON_Geometry*)cptr;
      base.m_ptr = (ON_Geometry*)ptr;
      ((OnObject)this).m_cptr = (ON_Object*)cptr;
      ((OnObject)this).m_ptr = (ON_Object*)ptr;
    }

    internal unsafe ON_AnnotationArrow* m_ptr = null; // non-const pointer to this instance of ON_AnnotationArrow
    internal unsafe ON_AnnotationArrow* m_cptr = null; // const pointer to this instance of ON_AnnotationArrow

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(System.IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool bConstOnly)
    {
      // Fills the pointers only when both are null and ptr is non-zero, then passes the same
      // address to the base. Otherwise it returns false and changes nothing.
      if( null == m_cptr && null == m_ptr && ptr != System.IntPtr.Zero )
      {
        m_cptr = (ON_AnnotationArrow*)ptr.ToPointer();
        if( !bConstOnly )
          m_ptr = (ON_AnnotationArrow*)ptr.ToPointer();
        base.SetNativePointers(ptr, bConstOnly);
        return true;
      }
      return false;
    }

    /// <summary>
    /// A zero pointer gives null. A const wrapper ignores doDelete.
    /// </summary>
    public static unsafe OnAnnotationArrow WrapNativePointer(System.IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool isConst, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool doDelete, object owner)
    {
      if (ptr == System.IntPtr.Zero)
        return null;

      if (isConst)
        return new OnAnnotationArrow((ON_AnnotationArrow*)ptr.ToPointer(), owner);
      return new OnAnnotationArrow((ON_AnnotationArrow*)ptr.ToPointer(), doDelete, owner);
    }

    /// <summary>
    /// Same as the overload above, with no owner.
    /// </summary>
    public static unsafe OnAnnotationArrow WrapNativePointer(System.IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool isConst, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool doDelete)
    {
      if (ptr == System.IntPtr.Zero)
        return null;

      if (isConst)
        return new OnAnnotationArrow((ON_AnnotationArrow*)ptr.ToPointer(), null);
      return new OnAnnotationArrow((ON_AnnotationArrow*)ptr.ToPointer(), doDelete, null);
    }

    private unsafe void Cleanup()
    {
      m_ptr = null;
      m_cptr = null;
    }

    unsafe IOn3dPoint IOnAnnotationArrow.m_tail
    {
      get{
        ON_AnnotationArrow* pThis = m_cptr;
        return new On3dPoint((ON_3dPoint*)(((int*)pThis)+4), (object)this);
      }
    }

    /// <summary>
    /// Wraps ((int*)pThis)+4, byte offset 16 of this arrow. It uses the writable form with
    /// handleDelete false and this as owner when m_ptr is set, otherwise the read-only form.
    /// </summary>
    public unsafe On3dPoint m_tail
    {
      get{
        ON_AnnotationArrow* pThis = m_ptr;
        if( null != pThis )
        {
          return new On3dPoint((ON_3dPoint*)(((int*)pThis)+4), false, (object)this);}
        return new On3dPoint((ON_3dPoint*)(((int*)m_cptr)+4), (object)this);
      }
    }

    unsafe IOn3dPoint IOnAnnotationArrow.m_head
    {
      get{
        ON_AnnotationArrow* pThis = m_cptr;
        return new On3dPoint((ON_3dPoint*)(((int*)pThis)+10), (object)this);
      }
    }

    /// <summary>
    /// Same rules as m_tail, at ((int*)pThis)+10, byte offset 40, which is 24 bytes after the tail.
    /// </summary>
    public unsafe On3dPoint m_head
    {
      get{
        ON_AnnotationArrow* pThis = m_ptr;
        if( null != pThis )
        {
          return new On3dPoint((ON_3dPoint*)(((int*)pThis)+10), false, (object)this);}
        return new On3dPoint((ON_3dPoint*)(((int*)m_cptr)+10), (object)this);
      }
    }

    // Duplicate
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe ON_AnnotationArrow* OnAnnotationArrow_Duplicate(ON_AnnotationArrow* ptr_to_wrapper) => OnNative.ON_AnnotationArrow_Duplicate(ptr_to_wrapper);

    /// <summary>
    /// Duplicates from the read pointer and wraps the result writable with handleDelete true and no
    /// owner. A null native result gives null.
    /// </summary>
    public unsafe OnAnnotationArrow Duplicate()
    {
      ON_AnnotationArrow* rvnonconst = OnAnnotationArrow_Duplicate(m_cptr);
      if( null == rvnonconst ) return null;
      return new OnAnnotationArrow(rvnonconst, true, null);
    }
    // Cast
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe ON_AnnotationArrow* Cast(ON_Object* from) => OnNative.ON_AnnotationArrow_Cast(from);

    /// <summary>
    /// Uses from.m_ptr and wraps a hit writable with handleDelete false and from as owner.
    /// ConstCast below uses the read pointer and returns a read-only wrapper.
    /// </summary>
    public static unsafe OnAnnotationArrow Cast(OnObject from)
    {
      ON_AnnotationArrow* rvfrom = Cast(from.m_ptr);
      return (null == rvfrom)?null:new OnAnnotationArrow(rvfrom, false, (object)from);
    }
    // ConstCast
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe ON_AnnotationArrow* ConstCast(ON_Object* from) => OnNative.ON_AnnotationArrow_Cast(from);

    public static unsafe IOnAnnotationArrow ConstCast(IOnObject from)
    {
      ON_AnnotationArrow* rvfrom = ConstCast(((OnObject)from).m_cptr);
      return (null == rvfrom)?null:new OnAnnotationArrow(rvfrom, (object)from);
    }

    /// <summary>
    /// Clears this class's pointers first, then calls base.Dispose(true) in finally so the base
    /// still runs if Cleanup throws.
    /// </summary>
    protected override void Dispose(bool disposing)
    {
      if (disposing)
      {
        try{Cleanup();}
        finally{base.Dispose(true);}
      }
      else
        base.Dispose(false);
    }

    /// <summary>
    /// Native code reads this arrow through m_cptr and writes through the new vector's m_ptr,
    /// unlike m_head and m_tail, which wrap addresses inside the arrow.
    /// </summary>
    public unsafe On3dVector Vector()
    {
      On3dVector rc = new On3dVector();
      Module1.ON_AnnotationArrow_Vector(m_cptr, rc.m_ptr);
      return rc;
    }

    /// <summary>
    /// Same pattern as Vector, for the head point.
    /// </summary>
    public unsafe On3dPoint Head()
    {
      On3dPoint rc = new On3dPoint();
      Module1.ON_AnnotationArrow_Head(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe On3dPoint Tail()
    {
      On3dPoint rc = new On3dPoint();
      Module1.ON_AnnotationArrow_Tail(m_cptr, rc.m_ptr);
      return rc;
    }
  }
}

#pragma warning restore 1591
