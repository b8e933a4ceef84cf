/*
 * Wraps a native chunk record in a managed object and exposes its fields by reading and writing at
 * fixed offsets in the native memory. Each wrapper holds two pointers to the same block: reads go
 * through m_cptr and writes through m_ptr, so a read-only view is simply a wrapper whose m_ptr is
 * null. m_bDoDelete decides whether disposing frees the block. The static WrapNativePointer
 * overloads and the internal constructors attach the wrapper to memory from elsewhere. Dispose
 * releases the block when the wrapper owns it and leaves both pointers null afterwards.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public class On3DM_CHUNK : IOn3DM_CHUNK , IDisposable
  {
        /// <summary>
        /// Null on a read-only view; every property setter throws ConstException when this is null.
        /// </summary>
        internal unsafe ON_3DM_CHUNK * m_ptr;  // Pointer to C++ class
        /// <summary>
        /// Used by every getter and by InternalPointer; for a writable wrapper it holds the same
        /// address as m_ptr.
        /// </summary>
        internal unsafe ON_3DM_CHUNK * m_cptr; // Pointer to C++ const class
        internal Object m_pOwnerObject;  // object that owns unmanaged C++ object
        /// <summary>
        /// Disposal frees the block only when this is true and m_ptr is non-null, so a read-only
        /// view never frees memory.
        /// </summary>
        internal bool m_bDoDelete;       // true if this object owns unmanaged
                                       //  C++ object
        protected unsafe On3DM_CHUNK( ValueType s ) 
        {
            // Leaves the wrapper empty, which is the only state in which SetNativePointers accepts
            // a pointer.
            m_ptr  = null;
            m_cptr = null;
        }

        /// <summary>
        /// Allocates sizeof(ON_3DM_CHUNK) bytes with operator_new and takes ownership through the
        /// three-argument constructor; no native constructor runs on the block here.
        /// </summary>
        public unsafe On3DM_CHUNK() : this( (ON_3DM_CHUNK*)UnsafeNativeMethods.operator_new( (uint)sizeof(ON_3DM_CHUNK) ) , true , null ) { }

        /// <summary>
        /// Builds a read-only view: only m_cptr is set and ownership is off, so setters throw and
        /// disposal leaves the memory alone.
        /// </summary>
        internal unsafe On3DM_CHUNK( ON_3DM_CHUNK * ptr , Object owner ) 
        {
            m_cptr = ptr;
            m_ptr  = null;
            m_bDoDelete = false;
            m_pOwnerObject = owner;
        }

        /// <summary>
        /// Builds a writable wrapper; handleDelete decides whether disposal frees ptr.
        /// </summary>
        internal unsafe On3DM_CHUNK( ON_3DM_CHUNK* ptr , bool handleDelete )
        {
            m_bDoDelete = handleDelete;
            m_ptr  = ptr;
            m_cptr = ptr;
            m_pOwnerObject = null;
        }

        internal unsafe On3DM_CHUNK( ON_3DM_CHUNK* ptr , bool handleDelete , Object owner )
        {
            m_bDoDelete    = handleDelete;
            m_ptr          = ptr;
            m_cptr         = ptr;
            m_pOwnerObject = owner;
        }

        /// <summary>
        /// Clears ownership so that a later Dispose only drops the pointers and leaves the native
        /// block alive for whoever took it over.
        /// </summary>
        internal virtual void ReleaseOwnership()
        {
            m_bDoDelete = false;
        }

        internal unsafe void SetPointers( ON_3DM_CHUNK* cptr , ON_3DM_CHUNK* ptr )
        {
            m_cptr = cptr;
            m_ptr  = ptr;
        }

        protected void SetDoDeleteFlag( bool on )
        {
            m_bDoDelete = on;
        }

        /// <summary>
        /// Succeeds only on an empty wrapper and a non-zero ptr; with bConstOnly only m_cptr is
        /// set, which gives a read-only view. The ownership flag is left unchanged.
        /// </summary>
        protected unsafe bool SetNativePointers( IntPtr ptr , bool bConstOnly )
        {
            if ( ( IntPtr.Zero != (IntPtr)m_cptr ) || ( IntPtr.Zero != (IntPtr)m_ptr ) )
                return false;
            if ( ptr == IntPtr.Zero )
                return false;
            m_cptr = (ON_3DM_CHUNK*) ptr.ToPointer();
            if ( !bConstOnly )
                m_ptr = (ON_3DM_CHUNK*) ptr.ToPointer();
            return true;
        }

        protected void SetOwnerReference( Object owner )
        {
            m_pOwnerObject = owner;
        }

        /// <summary>
        /// Returns the read pointer, so it is IntPtr.Zero after disposal or on an empty wrapper.
        /// </summary>
        public unsafe IntPtr InternalPointer 
        {
            get
            { 
                IntPtr rc = new IntPtr(m_cptr);
                return rc;
            }
        }

        /// <summary>
        /// Frees the block only if the wrapper is writable, owns it, and g_InShutDown is false. It
        /// then clears the flag and both pointers, so a second call does nothing.
        /// </summary>
        private unsafe void DisposeUnmanagedResources()
        {
            ON_3DM_CHUNK * ptr = m_ptr;
            if (null != ptr && m_bDoDelete && false == UnsafeNativeMethods.g_InShutDown)
            {
                UnsafeNativeMethods.operator_delete( (void*)ptr );
            }


            m_bDoDelete = false;
            m_ptr = null;  m_cptr =null;
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Same release as DisposeUnmanagedResources but without GC.SuppressFinalize;
        /// Dispose(false) takes this path.
        /// </summary>
        private unsafe void MangedResourceCleanup()
        {
            ON_3DM_CHUNK* ptr = m_ptr;
            if (null != ptr && m_bDoDelete && false == UnsafeNativeMethods.g_InShutDown)
            {
                UnsafeNativeMethods.operator_delete( (void*)ptr );
            }

            m_bDoDelete = false;
            m_ptr = null;  m_cptr =null;
        }

    /// <summary>
    /// A zero pointer returns null. With isConst, the result is a read-only view, and doDelete
    /// is ignored.
    /// </summary>
    public static unsafe On3DM_CHUNK WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, Object owner)
        {
            if (ptr == IntPtr.Zero)
                return null;
            if (isConst)
            {
                return new On3DM_CHUNK((ON_3DM_CHUNK*)ptr.ToPointer(), owner);
            }
            return new On3DM_CHUNK((ON_3DM_CHUNK*)ptr.ToPointer(), doDelete, owner);
        }
        /// <summary>
        /// Same as the four-argument overload with no owner object.
        /// </summary>
        public static unsafe On3DM_CHUNK WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
        {
            if (ptr == IntPtr.Zero)
                return null;
            if (isConst)
            {
                return new On3DM_CHUNK((ON_3DM_CHUNK*)ptr.ToPointer(), null);
            }
            return new On3DM_CHUNK((ON_3DM_CHUNK*)ptr.ToPointer(), doDelete, null);
        }

    /// <summary>
    /// Occupies bytes 0 to 3 of the native record.
    /// </summary>
    public unsafe uint m_offset 
    { 
        get 
        { 
			// The int bits are read as unsigned, so a stored -1 reads back as 4294967295.
			uint returnValue = (uint)(*((int*)m_cptr));
            return returnValue;
        } 
        set 
        { 
            // Writes through m_ptr so that a read-only view throws instead of changing the memory;
            // the uint is stored by its bit pattern.
            ON_3DM_CHUNK * ptr = m_ptr;
            if (IntPtr.Zero == (IntPtr) ptr)
            { 
              throw new MIROZO.OpenNURBS.ConstException("On3DM_CHUNK", "property_m_offset" ); 
            }
             *((int*)ptr) = (int)value;
        } 
    }
    /// <summary>
    /// Bytes 4 to 7: int index 1.
    /// </summary>
    public unsafe uint m_typecode 
    { 
        get 
        { 
			return (uint)(*((int*)m_cptr + 1));
        } 
        set 
        { 
            ON_3DM_CHUNK * ptr = m_ptr;
            if (IntPtr.Zero == (IntPtr) ptr)
            { 
              throw new MIROZO.OpenNURBS.ConstException("On3DM_CHUNK", "property_m_typecode" ); 
            }
             *((int*)ptr + 1) = (int)value;
        } 
    }
    /// <summary>
    /// Bytes 8 to 11, read as a signed int without conversion.
    /// </summary>
    public unsafe int m_value 
    { 
        get 
        { 
            return *((int*)m_cptr + 2);
        } 
        set 
        { 
            ON_3DM_CHUNK * ptr = m_ptr;
            if (IntPtr.Zero == (IntPtr) ptr)
            { 
              throw new MIROZO.OpenNURBS.ConstException("On3DM_CHUNK", "property_m_value" ); 
            }
             *((int*)ptr + 2) = value;
        } 
    }
    /// <summary>
    /// Bytes 12 to 15.
    /// </summary>
    public unsafe int m_do_length 
    { 
        get 
        { 
            return *((int*)m_cptr + 3);
        } 
        set 
        { 
            ON_3DM_CHUNK * ptr = m_ptr;
            if (IntPtr.Zero == (IntPtr) ptr)
            { 
              throw new MIROZO.OpenNURBS.ConstException("On3DM_CHUNK", "property_m_do_length" ); 
            }
             *((int*)ptr + 3) = value;
        } 
    }
    /// <summary>
    /// Indexed in 2-byte units, so index 8 is byte offset 16, right after m_do_length.
    /// </summary>
    public unsafe UInt16 m_do_crc16 
    { 
        get 
        { 
            return *((UInt16*)m_cptr + 8);
        } 
        set 
        { 
            ON_3DM_CHUNK * ptr = m_ptr;
            if (IntPtr.Zero == (IntPtr) ptr)
            { 
              throw new MIROZO.OpenNURBS.ConstException("On3DM_CHUNK", "property_m_do_crc16" ); 
            }
             *((UInt16*)ptr + 8) = value;
        } 
    }
    /// <summary>
    /// Index 9 in 2-byte units is byte offset 18.
    /// </summary>
    public unsafe UInt16 m_crc16 
    { 
        get 
        { 
            return *((UInt16*)m_cptr + 9);
        } 
        set 
        { 
            ON_3DM_CHUNK * ptr = m_ptr;
            if (IntPtr.Zero == (IntPtr) ptr)
            { 
              throw new MIROZO.OpenNURBS.ConstException("On3DM_CHUNK", "property_m_crc16" ); 
            }
             *((UInt16*)ptr + 9) = value;
        } 
    }
    /// <summary>
    /// Int index 5 is byte offset 20, just past the two 16-bit fields at 16 and 18.
    /// </summary>
    public unsafe uint m_do_crc32  
    { 
        get 
        { 
			return (uint)(*((int*)m_cptr + 5));
        } 
        set 
        { 
            ON_3DM_CHUNK * ptr = m_ptr;
            if (IntPtr.Zero == (IntPtr) ptr)
            { 
              throw new MIROZO.OpenNURBS.ConstException("On3DM_CHUNK", "property_m_do_crc32" ); 
            }
             *((int*)ptr + 5) = (int)value;
        } 
    }
    /// <summary>
    /// Int index 6 is byte offset 24.
    /// </summary>
    public unsafe uint m_crc32 
    { 
        get 
        { 
			return (uint)(*((int*)m_cptr + 6));
        } 
        set 
        { 
            ON_3DM_CHUNK * ptr = m_ptr;
            if (IntPtr.Zero == (IntPtr) ptr)
            { 
              throw new MIROZO.OpenNURBS.ConstException("On3DM_CHUNK", "property_m_crc32" ); 
            }
             *((int*)ptr + 6) = (int)value;
        } 
    }
    
    /// <summary>
    /// Both branches release the native block under the same conditions; only the true branch also
    /// suppresses finalization.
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
      // Dispose(true) already calls GC.SuppressFinalize, so the second call here repeats it with
      // no further effect.
      Dispose(true);
      GC.SuppressFinalize(this);
    }

}
}
