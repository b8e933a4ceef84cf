/*
 * Wraps native object rendering attributes, which extend the rendering attributes wrapped by the
 * base class. The class keeps its own typed m_ptr and m_cptr next to the base class's pointers,
 * and the constructors, SetPointers and SetNativePointers fill both sets with the same address.
 * Fields are read at fixed byte offsets through m_cptr; writes, Read, Default and Transform
 * require m_ptr and otherwise throw ConstException. Child views such as the mappings array and
 * MappingRef results are created with this wrapper passed as their owner. Disposal clears this
 * class's pointers and then lets the base class free the native object.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public partial class OnObjectRenderingAttributes : OnRenderingAttributes, IOnObjectRenderingAttributes
  {
    /// <summary>
    /// Hides the base field of the same name with a derived pointer type; SetPointers updates both
    /// so they stay at the same address.
    /// </summary>
    internal unsafe ON_ObjectRenderingAttributes* m_ptr;  // Pointer to C++ class
    internal unsafe ON_ObjectRenderingAttributes* m_cptr; // Pointer to C++ const class

    /// <summary>
    /// Read-only view: the base class receives the same pointer as a const view, and m_ptr stays
    /// null, so the setters here throw.
    /// </summary>
    internal unsafe OnObjectRenderingAttributes(ON_ObjectRenderingAttributes* ptr, object owner) : base((ON_RenderingAttributes*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    /// <summary>
    /// Writable wrapper; ownership is stored only in the base class, which does the freeing when
    /// disposed.
    /// </summary>
    internal unsafe OnObjectRenderingAttributes(ON_ObjectRenderingAttributes* ptr, bool handleDelete, object owner) : base((ON_RenderingAttributes*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }
        /// <summary>
        /// Sets both pointer pairs together, because the getters here use the derived fields while
        /// the base members and disposal use the base fields.
        /// </summary>
        internal unsafe void SetPointers( ON_ObjectRenderingAttributes* cptr , ON_ObjectRenderingAttributes* ptr )
        {
            m_cptr = cptr;
            m_ptr  = ptr;
            base.m_cptr =  (ON_RenderingAttributes*)cptr;
            base.m_ptr  = (ON_RenderingAttributes*)ptr;
        }

    /// <summary>
    /// Hides the base method rather than overriding it. It refuses when this class's pointers are
    /// already set or ptr is zero. The base call's result is not checked, so true means only that
    /// this class's pointers were attached.
    /// </summary>
    protected unsafe bool SetNativePointers( IntPtr ptr , bool bConstOnly )
        {
            if ( ( IntPtr.Zero != (IntPtr)m_cptr ) || ( IntPtr.Zero != (IntPtr)m_ptr ) )
                return false;
            if ( ptr == IntPtr.Zero )
                return false;
            m_cptr = (ON_ObjectRenderingAttributes*) ptr.ToPointer();
            if ( !bConstOnly )
                m_ptr = (ON_ObjectRenderingAttributes*) ptr.ToPointer();
            base.SetNativePointers( ptr , bConstOnly );
            return true;
        }

    /// <summary>
    /// A zero pointer returns null. With isConst, the result is a read-only view that never frees
    /// the memory, and doDelete is ignored.
    /// </summary>
    public static unsafe OnObjectRenderingAttributes WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, Object owner)
        {
            if (ptr == IntPtr.Zero)
                return null;
            if (isConst)
            {
                return new OnObjectRenderingAttributes((ON_ObjectRenderingAttributes*)ptr.ToPointer(), owner);
            }
            return new OnObjectRenderingAttributes((ON_ObjectRenderingAttributes*)ptr.ToPointer(), doDelete, owner);
        }
        public static unsafe OnObjectRenderingAttributes WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
        {
            if (ptr == IntPtr.Zero)
                return null;
            if (isConst)
            {
                return new OnObjectRenderingAttributes((ON_ObjectRenderingAttributes*)ptr.ToPointer(), null);
            }
            return new OnObjectRenderingAttributes((ON_ObjectRenderingAttributes*)ptr.ToPointer(), doDelete, null);
        }

    /// <summary>
    /// Only drops this class's pointers; freeing the native object is left to base.Dispose.
    /// </summary>
    private unsafe void DisposeUnmanagedResources()
    {
      m_ptr =null; m_cptr =null;
    }

    /// <summary>
    /// Interface form: always builds a read-only array view over the embedded array at byte offset
    /// 16.
    /// </summary>
    unsafe IArrayOnMappingRef IOnObjectRenderingAttributes.m_mappings 
    { 
        get 
        {  
            return new ArrayOnMappingRef((MappingRefNative*)((byte*) m_cptr + 16), this);
        } 
    }
    /// <summary>
    /// On a read-only wrapper it returns the same const view as the interface getter; otherwise it
    /// passes the writable address at offset 16 in the three-argument form.
    /// </summary>
    public unsafe ArrayOnMappingRef m_mappings 
    { 
        get 
        { 
            ON_ObjectRenderingAttributes * ptr = m_ptr;
            if (IntPtr.Zero == (IntPtr)ptr)
            {
                return new ArrayOnMappingRef((MappingRefNative*)((byte*) m_cptr + 16), this);
            }
            return new ArrayOnMappingRef((MappingRefNative*)((byte*) ptr + 16), false, this); 
        } 
        // Copies the given array into the native one by calling the native setter, which takes
        // value's read pointer; a null value throws NullReferenceException before any native call.
        set 
        { 
            ON_ObjectRenderingAttributes * ptr = m_ptr;
            if (IntPtr.Zero == (IntPtr) ptr)
            { 
              throw new MIROZO.OpenNURBS.ConstException("OnObjectRenderingAttributes", "property_m_mappings" ); 
            }
            UnsafeNativeMethods.MIROZO_ON_ObjectRenderingAttributes_Set( (MappingRefNative*)((byte*)ptr + 16), value.m_cptr);
        } 
    }
    
    /// <summary>
    /// One byte at offset 32; any non-zero byte reads as true.
    /// </summary>
    public unsafe bool m_bCastsShadows 
    { 
        [return: MarshalAs(UnmanagedType.U1)]
        get 
        { 
            return (0 != *((byte*) m_cptr + 32));
        } 
        [param: MarshalAs(UnmanagedType.U1)]
        set 
        { 
            // bool is one byte in C#, so (bool*)ptr + 32 is the same byte offset 32 that the
            // getter reads.
            ON_ObjectRenderingAttributes * ptr = m_ptr;
            if (IntPtr.Zero == (IntPtr) ptr)
            { 
              throw new MIROZO.OpenNURBS.ConstException("OnObjectRenderingAttributes", "property_m_bCastsShadows" ); 
            }
             *((bool*) ptr + 32) = value;
        } 
    }
    /// <summary>
    /// One byte at offset 33, next to m_bCastsShadows.
    /// </summary>
    public unsafe bool m_bReceivesShadows 
    { 
        [return: MarshalAs(UnmanagedType.U1)]
        get 
        { 
            return (0 != *((byte*) m_cptr + 33));
        } 
        [param: MarshalAs(UnmanagedType.U1)]
        set 
        { 
            ON_ObjectRenderingAttributes * ptr = m_ptr;
            if (IntPtr.Zero == (IntPtr) ptr)
            { 
              throw new MIROZO.OpenNURBS.ConstException("OnObjectRenderingAttributes", "property_m_bReceivesShadows" ); 
            }
             *((bool*) ptr + 33) = value;
        } 
    }
    /// <summary>
    /// Byte 34; read and written like the two shadow flags.
    /// </summary>
    public unsafe bool m_bReserved1 
    { 
        [return: MarshalAs(UnmanagedType.U1)]
        get 
        { 
            return (0 != *((byte*) m_cptr + 34));
        } 
        [param: MarshalAs(UnmanagedType.U1)]
        set 
        { 
            ON_ObjectRenderingAttributes * ptr = m_ptr;
            if (IntPtr.Zero == (IntPtr) ptr)
            { 
              throw new MIROZO.OpenNURBS.ConstException("OnObjectRenderingAttributes", "property_m_bReserved1" ); 
            }
             *((bool*) ptr + 34) = value;
        } 
    }
    /// <summary>
    /// Byte 35, the last of the four single-byte flags at offsets 32 to 35.
    /// </summary>
    public unsafe bool m_bReserved2 
    { 
        [return: MarshalAs(UnmanagedType.U1)]
        get 
        { 
            return (0 != *((byte*) m_cptr + 35));
        } 
        [param: MarshalAs(UnmanagedType.U1)]
        set 
        { 
            ON_ObjectRenderingAttributes * ptr = m_ptr;
            if (IntPtr.Zero == (IntPtr) ptr)
            { 
              throw new MIROZO.OpenNURBS.ConstException("OnObjectRenderingAttributes", "property_m_bReserved2" ); 
            }
             *((bool*) ptr + 35) = value;
        } 
    }
	
    /// <summary>
    /// Declared new rather than override, so a call through an OnRenderingAttributes reference runs
    /// the base Default instead of this one.
    /// </summary>
    public unsafe new void Default()
    {
        ON_ObjectRenderingAttributes *ptr = m_ptr;
        if (ptr == null)
          throw new MIROZO.OpenNURBS.ConstException("OnObjectRenderingAttributes","Default");
        UnsafeNativeMethods.MIROZO_ON_ObjectRenderingAttributes_Default(ptr);
    }

    /// <summary>
    /// other must be an OnObjectRenderingAttributes: the cast throws InvalidCastException for any
    /// other implementation, and a null other throws NullReferenceException. Both sides are passed
    /// as read pointers, so read-only views can be compared.
    /// </summary>
    public unsafe int Compare(IOnObjectRenderingAttributes other)
    {
        ON_ObjectRenderingAttributes* other_ptr = ((OnObjectRenderingAttributes)other).m_cptr;
        return UnsafeNativeMethods.MIROZO_ON_ObjectRenderingAttributes_Compare(m_cptr, other_ptr);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public override unsafe bool Write(ref OnBinaryArchive archive)
    {
        ON_BinaryArchive* archive_ptr = archive.m_ptr;
        // Writing only reads this object, so it goes through m_cptr and works on read-only views.
        return UnsafeNativeMethods.MIROZO_ON_ObjectRenderingAttributes_Write(m_cptr, archive_ptr);
    }

    /// <summary>
    /// Overrides the base Read, so a call through a base reference reads the whole object.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public override unsafe bool Read(ref OnBinaryArchive archive)
    {
        // Reading fills the native object, so a read-only view throws ConstException before the
        // archive is touched.
        ON_ObjectRenderingAttributes * ptr = m_ptr;
        if (ptr == null)
          throw new MIROZO.OpenNURBS.ConstException("OnObjectRenderingAttributes","Read");
        ON_BinaryArchive * archive_ptr = archive.m_ptr;
        return UnsafeNativeMethods.MIROZO_ON_ObjectRenderingAttributes_Read(ptr, archive_ptr);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public override unsafe bool IsValid(OnTextLog text_log)
    {
        // A null text_log is passed to the native call as a null pointer instead of throwing.
        ON_TextLog* text_log_ptr = null;
        if(null != text_log)
        {
            text_log_ptr = text_log.m_ptr;
        }
        return UnsafeNativeMethods.MIROZO_ON_ObjectRenderingAttributes_IsValid(m_cptr, text_log_ptr);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Transform( IOnXform xform )
    {
        ON_ObjectRenderingAttributes* ptr = m_ptr;
        if (ptr == null)
          throw new MIROZO.OpenNURBS.ConstException("OnObjectRenderingAttributes","Transform");
        // The cast requires xform to be an OnXform; its read pointer is passed.
        ON_Xform* xform_ptr = ((OnXform)xform).m_cptr;
        return UnsafeNativeMethods.MIROZO_ON_ObjectRenderingAttributes_Transform(ptr, xform_ptr);
    }

    /// <summary>
    /// On true, try/finally makes base.Dispose(true) run even if clearing this class's pointers
    /// throws. On false, only the base class releases, and this class's pointers keep their values.
    /// </summary>
    protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool bDisposing)
    {
        if (bDisposing)
        { try { DisposeUnmanagedResources(); } finally { base.Dispose(true); } }
        else
        { base.Dispose(false); }
    }


	public unsafe IOnMappingRef MappingRef(ref System.Guid plugin_id)
	{
		// A null native result becomes a null return. Otherwise the returned wrapper is a view
		// with this object as owner, built on the read pointer.
		ON_MappingRef* p = UnsafeNativeMethods.ON_ObjectRenderingAttributes_MappingRef(m_cptr, ref plugin_id);
		return p == null ? null : new OnMappingRef(p, this);
	}

	/// <summary>
	/// Looks up a channel by plugin and mapping GUIDs; a null native result becomes a null return.
	/// </summary>
	public unsafe IOnMappingChannel MappingChannel(ref System.Guid plugin_id, ref System.Guid mapping_id)
	{
		ON_MappingChannel* p = UnsafeNativeMethods.ON_ObjectRenderingAttributes_MappingChannel(m_cptr, ref plugin_id, ref mapping_id);
		return p == null ? null : new OnMappingChannel(p, this);
	}

	public unsafe IOnMappingChannel MappingChannel(ref System.Guid plugin_id, int mapping_channel_id)
	{
		// Same lookup as the GUID overload, but the channel is given by an integer id.
		ON_MappingChannel* p = UnsafeNativeMethods.ON_ObjectRenderingAttributes_MappingChannel(m_cptr, ref plugin_id, mapping_channel_id);
		return p == null ? null : new OnMappingChannel(p, this);
	}
}
}
