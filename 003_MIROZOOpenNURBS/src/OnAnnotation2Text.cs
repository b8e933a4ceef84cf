/*
 * OnAnnotation2Text wraps a native annotation text object and tracks ownership itself through
 * m_bDoDelete and m_pOwnerObject. Reads go through m_cptr and writes through m_ptr, which const
 * wrappers leave null. Dispose or the finalizer releases the native object, but only when the
 * wrapper is writable, owns the object and the SDK is not shutting down. Either path then clears
 * both pointers and the ownership flag.
 */
namespace MIROZO.OpenNURBS
{
    public class OnAnnotation2Text : System.IDisposable, IOnAnnotation2Text
    {

      internal unsafe ON_Annotation2Text* m_ptr; 
      internal unsafe ON_Annotation2Text* m_cptr;
      internal object m_pOwnerObject = null;
      internal bool                  m_bDoDelete;

      /// <summary>
      /// Allocates a new native object, so this wrapper owns it and deletes it on disposal.
      /// </summary>
      public unsafe OnAnnotation2Text() 
        {
      ON_Annotation2Text* _retval = OpenNURBS.NativeMethods.OnAnnotation2Text_New();
      m_bDoDelete = true;
      m_ptr = _retval;
      m_cptr = _retval;
    }

    protected unsafe OnAnnotation2Text(System.ValueType s)
      {
      m_ptr = null;
      m_cptr = null;
        }

      /// <summary>
      /// Const wrapper: m_ptr stays null, so it never deletes and every setter throws. The owner
      /// reference is kept on the wrapper.
      /// </summary>
      internal unsafe OnAnnotation2Text( ON_Annotation2Text* ptr, object owner )
        {
      this.m_cptr = ptr;
      this.m_ptr = null;
      this.m_bDoDelete = false;
      this.m_pOwnerObject = owner;
        }

      internal unsafe OnAnnotation2Text( ON_Annotation2Text* ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool handleDelete )
        {
      this.m_bDoDelete = handleDelete;
      this.m_ptr = ptr;
      this.m_cptr = ptr;
      this.m_pOwnerObject = null;
        }

        internal unsafe OnAnnotation2Text( ON_Annotation2Text* ptr,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool handleDelete, object owner)
        {
      this.m_bDoDelete = handleDelete;
      this.m_ptr = ptr;
      this.m_cptr = ptr;
      this.m_pOwnerObject = owner;
        }

    /// <summary>
    /// After this call, disposal clears the pointers without deleting the native object.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
        }

      internal unsafe void SetPointers(ON_Annotation2Text* cptr, ON_Annotation2Text* ptr)
        {
          m_cptr = cptr;
      m_ptr = ptr;
        }

    protected void SetDoDeleteFlag([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool on)
      {
        m_bDoDelete = on;
      }

        /// <summary>
        /// Binds a pointer only when both pointers are zero and ptr is non-zero. bConstOnly leaves
        /// m_ptr null so the wrapper stays read-only. Ownership flags are not changed.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(System.IntPtr ptr,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool bConstOnly)
      {
        if( System.IntPtr.Zero == (System.IntPtr)m_cptr && System.IntPtr.Zero == (System.IntPtr)m_ptr && ptr != System.IntPtr.Zero ) {
          m_cptr = (ON_Annotation2Text*)ptr.ToPointer();
          if(!bConstOnly)
            m_ptr = (ON_Annotation2Text*)ptr.ToPointer();
          return true;
        }
        return false;
      }

    protected void SetOwnerReference(object owner)
      {
        m_pOwnerObject = owner;
      }

      /// <summary>
      /// A zero pointer gives null. On the const path doDelete is ignored.
      /// </summary>
      public static unsafe OnAnnotation2Text WrapNativePointer(System.IntPtr ptr,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool isConst,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool doDelete,object owner)
      {
        if(ptr == System.IntPtr.Zero)
                    return null;
        if (isConst)
          return new OnAnnotation2Text((ON_Annotation2Text*)ptr.ToPointer(), owner);
        else
          return new OnAnnotation2Text((ON_Annotation2Text*)ptr.ToPointer(), doDelete, owner);

      }
      public static unsafe OnAnnotation2Text WrapNativePointer(System.IntPtr ptr,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool isConst,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool doDelete)
      {
        if(ptr == System.IntPtr.Zero)
                    return null;
        if (isConst)
          return new OnAnnotation2Text((ON_Annotation2Text*)ptr.ToPointer(), null);
        else
          return new OnAnnotation2Text((ON_Annotation2Text*)ptr.ToPointer(), doDelete, null);
      }


    /// <summary>
    /// Exposes the read pointer, so const wrappers also return a non-zero value.
    /// </summary>
    public unsafe global::System.IntPtr InternalPointer
    {
       get
       {
          System.IntPtr ret = new System.IntPtr(m_cptr);
          return ret;
       }
    }


      /// <summary>
      /// The native Destroy runs before Delete. Afterwards m_bDoDelete is cleared and both pointers
      /// are nulled, so a second Dispose finds nothing to delete.
      /// </summary>
      private unsafe void unmanagedDispose()
      {
        ON_Annotation2Text* ptr = m_ptr;
if (null != ptr && m_bDoDelete && !OpenNURBS.NativeMethods.OnSDK_InShutDown())
  {
    ON_Annotation2Text* _p = ptr;
    OpenNURBS.NativeMethods.OnAnnotation2Text_Destroy(_p);
    OpenNURBS.NativeMethods.ON_Annotation2Text_Delete( _p ); 
  }
      this.m_bDoDelete = false;

      m_ptr = null; m_cptr = null; 
        System.GC.SuppressFinalize(this);
      }

      /// <summary>
      /// Finalizer variant of the same release steps, without the SuppressFinalize call.
      /// </summary>
      private unsafe void unmanagedDisposeFinal()
      {
        ON_Annotation2Text* ptr = m_ptr;
if (null != ptr && m_bDoDelete && !OpenNURBS.NativeMethods.OnSDK_InShutDown())
  {
    ON_Annotation2Text* _p = ptr;
    OpenNURBS.NativeMethods.OnAnnotation2Text_Destroy(_p);
    OpenNURBS.NativeMethods.ON_Annotation2Text_Delete( _p ); 
  }
      this.m_bDoDelete = false;

      m_ptr = null; m_cptr = null; 
      }


    /// <summary>
    /// The rectangle is four ints at offsets 4, 8, 12 and 16 holding left, top, right and bottom.
    /// Setting a Rectangle at (10, 20) sized 30 by 40 writes 10, 20, 40 and 60, and reading
    /// rebuilds it with FromLTRB.
    /// </summary>
    public unsafe System.Drawing.Rectangle m_rect
    {
        get
        {
          ON_Annotation2Text* p = m_cptr;
          return System.Drawing.Rectangle.FromLTRB(((int*)((System.IntPtr)p + 4))[0], ((int*)((System.IntPtr)p + 8))[0], ((int*)((System.IntPtr)p + 12))[0], ((int*)((System.IntPtr)p + 16))[0]);
        }
        set
        {
          ON_Annotation2Text* p = m_ptr;
      if( null == p )
        throw new OpenNURBS.ConstException("OnAnnotation2Text", "property_m_rect");
        ((int*)((System.IntPtr)p + 4))[0] = value.Left;
        ((int*)((System.IntPtr)p + 8))[0] = value.Top;
        ((int*)((System.IntPtr)p + 12))[0] = value.Right;
        ((int*)((System.IntPtr)p + 16))[0] = value.Bottom;
      }
    }


    /// <summary>
    /// Runs only if Dispose was not called, since both explicit Dispose paths suppress
    /// finalization.
    /// </summary>
    ~OnAnnotation2Text()
    {
      Dispose(false);
    }
    protected virtual void Dispose([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]bool a)
    {
      if (a)
        {
          unmanagedDispose();
        }
      else
        {
          unmanagedDisposeFinal();
        }
    }
    public void Dispose()
    {
      Dispose(true);
      System.GC.SuppressFinalize(this);
    }


  }
}
