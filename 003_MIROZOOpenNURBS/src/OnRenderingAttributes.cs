/*
 * Wraps a native rendering attributes object, which holds an array of material references at the
 * start of its memory. The public constructor allocates and constructs a new native object that
 * the wrapper owns. The WrapNativePointer overloads and internal constructors attach to existing
 * memory, either as a writable wrapper or as a read-only view. Reads use m_cptr, and every
 * mutating member requires m_ptr, throwing ConstException on a read-only view. Dispose calls the
 * native delete only when the wrapper owns the object. OnObjectRenderingAttributes derives from
 * this class and relies on its pointers and disposal.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public class OnRenderingAttributes : IOnRenderingAttributes , IDisposable
  {
        internal unsafe ON_RenderingAttributes * m_ptr;  // Pointer to C++ class
        internal unsafe ON_RenderingAttributes * m_cptr; // Pointer to C++ const class
        internal Object m_pOwnerObject;  // object that owns unmanaged C++ object
        /// <summary>
        /// Only an owning wrapper with a non-null m_ptr makes disposal call the native delete.
        /// </summary>
        internal bool m_bDoDelete;       // true if this object owns unmanaged
                                       //  C++ object

        public unsafe OnRenderingAttributes()
        {
            // Set before allocation, so the wrapper owns whatever pointer it ends up with,
            // including a null one.
            m_bDoDelete = true;

            ON_RenderingAttributes* pNewPtr;

            // Allocates a 16-byte block with operator_new and then constructs the native object in
            // it.
            ON_RenderingAttributes *pMem = (ON_RenderingAttributes*)UnsafeNativeMethods.operator_new(16u);
            // Stays false only if the native constructor throws; the finally block then frees the
            // raw memory so it is not leaked.
            bool constructed = false;
            try
            {
              if (pMem != null)
              {
                pNewPtr = UnsafeNativeMethods.MIROZO_OpenNURBS_ON_RenderingAttributes_New(pMem);
                constructed = true;
              }
              else
              {
                // A failed allocation is not an error here: the wrapper ends up with null
                // pointers, and disposal then skips the delete.
                pNewPtr = null;
                constructed = true;
              }
            }
            finally
            {
              if (!constructed)
                UnsafeNativeMethods.operator_delete((void*) pMem);
            }

            // The pointer returned by the in-place constructor is used, not pMem, so both fields
            // follow what the native side reports.
            m_ptr  = pNewPtr;
            m_cptr = pNewPtr;
        }
    
        protected unsafe OnRenderingAttributes( ValueType s ) 
        {
            // Leaves both pointers null, the only state in which SetNativePointers accepts a
            // pointer.
            m_ptr  = null;
            m_cptr = null;
        }

        /// <summary>
        /// Read-only view that never owns the memory; a derived wrapper's const constructor routes
        /// here.
        /// </summary>
        internal unsafe OnRenderingAttributes( ON_RenderingAttributes * ptr , Object owner ) 
        {
            m_cptr = ptr;
            m_ptr  = null;
            m_bDoDelete = false;
            m_pOwnerObject = owner;
        }

        internal unsafe OnRenderingAttributes( ON_RenderingAttributes* ptr , bool handleDelete )
        {
            m_bDoDelete = handleDelete;
            m_ptr  = ptr;
            m_cptr = ptr;
            m_pOwnerObject = null;
        }

        internal unsafe OnRenderingAttributes( ON_RenderingAttributes* ptr , bool handleDelete , Object owner )
        {
            m_bDoDelete    = handleDelete;
            m_ptr          = ptr;
            m_cptr         = ptr;
            m_pOwnerObject = owner;
        }

        /// <summary>
        /// After this, Dispose only clears the pointers and leaves the native object alive.
        /// </summary>
        internal virtual void ReleaseOwnership()
        {
            m_bDoDelete = false;
        }

        internal unsafe void SetPointers( ON_RenderingAttributes* cptr , ON_RenderingAttributes* ptr )
        {
            m_cptr = cptr;
            m_ptr  = ptr;
        }

        protected void SetDoDeleteFlag( bool on )
        {
            m_bDoDelete = on;
        }

        /// <summary>
        /// Fails if either pointer is already set or ptr is zero; with bConstOnly only m_cptr is
        /// filled. The ownership flag is not changed.
        /// </summary>
        protected unsafe bool SetNativePointers( IntPtr ptr , bool bConstOnly )
        {
            if ( ( IntPtr.Zero != (IntPtr)m_cptr ) || ( IntPtr.Zero != (IntPtr)m_ptr ) )
                return false;
            if ( ptr == IntPtr.Zero )
                return false;
            m_cptr = (ON_RenderingAttributes*) ptr.ToPointer();
            if ( !bConstOnly )
                m_ptr = (ON_RenderingAttributes*) ptr.ToPointer();
            return true;
        }

        protected void SetOwnerReference( Object owner )
        {
            m_pOwnerObject = owner;
        }

        public unsafe IntPtr InternalPointer 
        {
            get
            { 
                return new IntPtr(m_cptr);
            }
        }

        /// <summary>
        /// Calls the native delete only for an owning, writable wrapper outside shutdown; the flag
        /// and both pointers are then cleared, so repeated calls do nothing.
        /// </summary>
        private unsafe void DisposeUnmanagedResources()
        {
            ON_RenderingAttributes * ptr = m_ptr;
            if (null != ptr && m_bDoDelete && false == UnsafeNativeMethods.g_InShutDown)
            {
                UnsafeNativeMethods.MIROZO_OpenNURBS_ON_RenderingAttributes_Delete(ptr, 1u);
            }


            m_bDoDelete = false;
            m_ptr = null;  m_cptr =null;
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Same release as DisposeUnmanagedResources without GC.SuppressFinalize; reached through
        /// Dispose(false).
        /// </summary>
        private unsafe void MangedResourceCleanup()
        {
            ON_RenderingAttributes* ptr = m_ptr;
            if (null != ptr && m_bDoDelete && false == UnsafeNativeMethods.g_InShutDown)
            {
                UnsafeNativeMethods.MIROZO_OpenNURBS_ON_RenderingAttributes_Delete(ptr, 1u);
            }

            m_bDoDelete = false;
            m_ptr = null;  m_cptr =null;
        }

    /// <summary>
    /// A zero pointer returns null. With isConst, the result is a read-only view that never frees
    /// the memory, and doDelete is ignored.
    /// </summary>
    public static unsafe OnRenderingAttributes WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, Object owner)
        {
            if (ptr == IntPtr.Zero)
                return null;
            if (isConst)
            {
                return new OnRenderingAttributes((ON_RenderingAttributes*)ptr.ToPointer(), owner);
            }
            return new OnRenderingAttributes((ON_RenderingAttributes*)ptr.ToPointer(), doDelete, owner);
        }
        public static unsafe OnRenderingAttributes WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
        {
            if (ptr == IntPtr.Zero)
                return null;
            if (isConst)
            {
                return new OnRenderingAttributes((ON_RenderingAttributes*)ptr.ToPointer(), null);
            }
            return new OnRenderingAttributes((ON_RenderingAttributes*)ptr.ToPointer(), doDelete, null);
        }

    /// <summary>
    /// The cast of m_cptr puts the material array at offset 0 of the native object; this form
    /// always returns a read-only view.
    /// </summary>
    unsafe IArrayOnMaterialRef IOnRenderingAttributes.m_materials 
    { 
        get 
        {  
            return new ArrayOnMaterialRef((MaterialRefNative*)m_cptr, this);
        } 
    }
    /// <summary>
    /// A read-only wrapper gets the same const view as the interface getter, and a writable one
    /// gets the three-argument form on m_ptr. Both views keep this wrapper as owner.
    /// </summary>
    public unsafe ArrayOnMaterialRef m_materials 
    { 
        get 
        { 
            ON_RenderingAttributes * ptr = m_ptr;
            if (IntPtr.Zero == (IntPtr)ptr)
            {
                return new ArrayOnMaterialRef((MaterialRefNative*)m_cptr, this);
            }
            return new ArrayOnMaterialRef((MaterialRefNative*)ptr, false, this);
        } 
        set 
        { 
            ON_RenderingAttributes * ptr = m_ptr;
            if (IntPtr.Zero == (IntPtr) ptr)
            { 
              throw new MIROZO.OpenNURBS.ConstException("OnRenderingAttributes", "property_m_materials" ); 
            }
            // Copies value's array into the native one via its read pointer; a null value throws
            // NullReferenceException before the native call.
            UnsafeNativeMethods.MIROZO_ON_RenderingAttributes_SetMaterials( (MaterialRefNative*)ptr , value.m_cptr);
        } 
    }
    
    public unsafe void Default()
    {
        ON_RenderingAttributes *ptr = m_ptr;
        if (ptr == null)
          throw new MIROZO.OpenNURBS.ConstException("OnRenderingAttributes","Default");
        UnsafeNativeMethods.MIROZO_ON_RenderingAttributes_Default(ptr);
    }

    /// <summary>
    /// The cast requires other to be an OnRenderingAttributes, which includes the derived class; a
    /// null other throws NullReferenceException.
    /// </summary>
    public unsafe int Compare(IOnRenderingAttributes other)
    {
        ON_RenderingAttributes* other_ptr = ((OnRenderingAttributes)other).m_cptr;
        return UnsafeNativeMethods.MIROZO_ON_RenderingAttributes_Compare(m_cptr, other_ptr);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public virtual unsafe bool Write(ref OnBinaryArchive archive)
    {
        ON_BinaryArchive* archive_ptr = archive.m_ptr;
        // Goes through m_cptr, so read-only views can be written to an archive.
        return UnsafeNativeMethods.MIROZO_ON_RenderingAttributes_Write(m_cptr, archive_ptr);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public virtual unsafe bool Read(ref OnBinaryArchive archive)
    {
        // Reading changes the native object, so a read-only view throws before the archive is
        // touched.
        ON_RenderingAttributes * ptr = m_ptr;
        if (ptr == null)
          throw new MIROZO.OpenNURBS.ConstException("OnRenderingAttributes","Read");
        ON_BinaryArchive * archive_ptr = archive.m_ptr;
        return UnsafeNativeMethods.MIROZO_ON_RenderingAttributes_Read(ptr, archive_ptr);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public virtual unsafe bool IsValid(OnTextLog text_log)
    {
        // A null log becomes a null native pointer, so validation can run without a log.
        ON_TextLog* text_log_ptr = null;
        if(null != text_log)
        {
            text_log_ptr = text_log.m_ptr;
        }
        return UnsafeNativeMethods.MIROZO_ON_RenderingAttributes_IsValid(m_cptr, text_log_ptr);
    }

    /// <summary>
    /// Virtual so the derived class can clear its own pointers first and then call this; either
    /// branch frees the native object under the same ownership rules.
    /// </summary>
    protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool bDisposing)
    {
      if (bDisposing)
        DisposeUnmanagedResources();
      else
        MangedResourceCleanup();
    }
    public void Dispose()
    {
      Dispose(true);
      // Dispose(true) has already suppressed finalization; this repeats it.
      GC.SuppressFinalize(this);
    }


  public unsafe IOnMaterialRef MaterialRef(ref System.Guid plugin_id)
  {
    // A null native result gives null; otherwise the result is a material reference view with this
    // wrapper as owner, looked up through the read pointer.
    ON_MaterialRef* p = UnsafeNativeMethods.ON_RenderingAttributes_MaterialRef(m_cptr, ref plugin_id);
    return p == null ? null : new OnMaterialRef(p, this);
  }
}
}
