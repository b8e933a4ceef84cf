using System;
using System.Linq;
using System.Runtime.InteropServices;

#pragma warning disable 0078

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Mapping channel
  /// </summary>
  public class OnMappingChannel : MIROZO.OpenNURBS.IOnMappingChannel, IDisposable
  {
    /// <summary>
    /// m_ptr is the writable view and m_cptr the readable one; both point at the same native
    /// object, or m_ptr is null when the wrapper may only read, which is why every setter and
    /// mutating method checks m_ptr and throws ConstException.
    /// </summary>
    internal unsafe ON_MappingChannel* m_ptr;
    internal unsafe ON_MappingChannel* m_cptr;
    // OwnerObject is used to manage lifetime of the managed wrapper
    internal object m_pOwnerObject;
    // this gets set to false when we are just referring to an
    // underlying object that will be deleted by someone else.
    internal bool m_bDoDelete;

    /// <summary>
    /// Creates a new MappingChannel
    /// </summary>
    public unsafe OnMappingChannel()
    {
      // Set before allocating so a wrapper built by this constructor always owns and frees its
      // native channel.
      m_bDoDelete = true;
      ON_MappingChannel* ptr;
      {
        // scope for __new result
        ON_MappingChannel * __new_result = (ON_MappingChannel*)MIROZO.OpenNURBS.Module1.@new(152);
        // If construction throws, the raw 152-byte block is freed here and the exception rethrown,
        // so a failed constructor never leaks native memory.
        try
        {
          if (__new_result != null)
          {
            ptr = MIROZO.OpenNURBS.Module1.ConstructMappingChannel(__new_result);
          }
          else
          {
            // A failed allocation leaves both pointers null; the wrapper then behaves like a
            // read-only, empty one and member access will dereference null.
            ptr = ((ON_MappingChannel*)0);
          }
        }
        catch
        {
          {
            MIROZO.OpenNURBS.Module1.delete((void*)__new_result);
          }
          throw;
        }
      }
      m_ptr = ptr;
      m_cptr = ptr;
    }
    
    /// <summary>Cast from ValueType pointer</summary>
    protected unsafe OnMappingChannel(System.ValueType s)
    {
      // Leaves the wrapper unbound so a derived class can attach a native object later through
      // SetNativePointers.
      m_ptr = ((ON_MappingChannel*)0);
      m_cptr = ((ON_MappingChannel*)0);
    }

    /// <summary>For internal SDK use only</summary>
    /// <param name="ptr">Unmanaged pointer</param>
    /// <param name="owner">This owner may be in charge of deletion so we manage its lifetime.</param>
    internal unsafe OnMappingChannel(ON_MappingChannel* ptr, object owner)
    {
      // Read-only borrow: only m_cptr is set, nothing is deleted, and the owner reference keeps
      // the object holding the native memory alive as long as this wrapper.
      m_cptr = ptr;
      m_ptr = ((ON_MappingChannel*)0);
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    internal unsafe OnMappingChannel(ON_MappingChannel* ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal unsafe OnMappingChannel(ON_MappingChannel* ptr, bool handleDelete, object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// After this call Dispose and finalization only clear the pointers; whoever took ownership
    /// must free the native object.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }

    internal unsafe void SetPointers(ON_MappingChannel* cptr, ON_MappingChannel* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    protected void SetDoDeleteFlag(bool on)
    {
      m_bDoDelete = on;
    }

    /// <summary>
    /// Binds only an unbound wrapper: returns false and changes nothing if either pointer is
    /// already set or ptr is zero. With bConstOnly the wrapper stays read-only because m_ptr
    /// remains null.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly)
    {
      if (m_cptr == null && m_ptr == null && ptr != System.IntPtr.Zero)
      {
        m_cptr = (ON_MappingChannel*)ptr.ToPointer();
        if (!bConstOnly)
          m_ptr = (ON_MappingChannel*)ptr.ToPointer();
        return true;
      }
      return false;
    }

    protected void SetOwnerReference(object owner)
    {
      m_pOwnerObject = owner;
    }
    
    // Properties
    // =============================================================

    /// <summary>For internal SDK use only</summary>
    public unsafe IntPtr InternalPointer
    {
      get
      {
        IntPtr ret = new IntPtr(m_cptr);
        return ret;
      }
    }


    /// <summary>
    /// Frees only through m_ptr, so read-only wrappers never delete. Deletion is skipped during
    /// shutdown, and both pointers are cleared so a second Dispose does nothing.
    /// </summary>
    private unsafe void Destructor()
    {
      ON_MappingChannel* pThis = m_ptr;
      if (pThis!=null)
      {
        if (m_bDoDelete && !Module1.g_InShutDown)
          MIROZO.OpenNURBS.Module1.delete((void*)pThis);
      }
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
      GC.SuppressFinalize(this);
    }

    /// <summary>
    /// Same as Destructor but without SuppressFinalize, for the finalizer path.
    /// </summary>
    private unsafe void FinalDestructor()
    {
      ON_MappingChannel* pThis = m_ptr;
      if (pThis!=null)
      {
        if (m_bDoDelete && !Module1.g_InShutDown)
          MIROZO.OpenNURBS.Module1.delete((void*)pThis);
      }
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>Create a wrapper for a native pointer</summary>
    /// <param name="ptr">native pointer</param>
    /// <param name="isConst">pointer to value that should be treated as const in managed code</param>
    /// <param name="doDelete">true if memory should be handled with dispose</param>
    /// <param name="owner">Parent object</param>
    /// <returns>OnMappingChannel or null</returns>
    public static unsafe OnMappingChannel WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      // A zero pointer yields null instead of a wrapper around nothing.
      if (ptr == IntPtr.Zero)
        return null;

      // A const wrapper never deletes and ignores doDelete, since it has no m_ptr to
      // free through.
      if (isConst)
        return new OnMappingChannel((ON_MappingChannel*)ptr.ToPointer(), owner);

      return new OnMappingChannel((ON_MappingChannel*)ptr.ToPointer(), doDelete, owner);
    }
    
    /// <summary>Create a wrapper for a native pointer</summary>
    /// <param name="ptr">native pointer</param>
    /// <param name="isConst">pointer to value that should be treated as const in managed code</param>
    /// <param name="doDelete">true if memory should be handled with dispose</param>
    /// <returns>OnMappingChannel or null</returns>
    public static unsafe OnMappingChannel WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;

      if (isConst)
        return new OnMappingChannel((ON_MappingChannel*)ptr.ToPointer(), (object)null);

      return new OnMappingChannel((ON_MappingChannel*)ptr.ToPointer(), doDelete);
    }


    /// <summary>
    /// <para>Sometimes mapping channels are itentified using a Guid.</para>
    /// <para>When m_mapping_id is not nil, it is the mapping channel id.</para>
    /// <para>When m_mapping_id is nil, the mapping_channel_id is used to identify the mapping channel.</para>
    /// </summary>
    public unsafe Guid m_mapping_id
    {
      get
      {
        // The Guid is the first 16 bytes of the native channel; the int fields follow at offsets
        // 16 and 20 and the transform at 24.
        return MIROZO.OpenNURBS.Module1.CopyFromON_UUID((_GUID*)m_cptr);
      }
    }

    /// <summary>
    /// <para>Some mapping channel are identified using a small integer.</para>
    /// <para>When m_mapping_id is not nil, it is the mapping channel id.</para>
    /// <para>When m_mapping_id is nil, the mapping_channel_id is used to identify the mapping channel.</para>
    /// </summary>
    public unsafe int m_mapping_index
    {
      get
      {
        return *(int*)(((byte*)m_cptr) + 16);
      }
      set
      {
        ON_MappingChannel* pThis = m_ptr;
        if (pThis==null) throw new ConstException("OnMappingChannel", "property_m_mapping_index");
        *(int*)(((byte*)pThis) + 16) = value;
      }
    }

    /// <summary>
    /// This is the "well known" number for shared mapping channels.
    /// When m_mapping_id is nil and m_mapping_channel_id is not zero,
    /// it is the mapping_channel_id used to specify this mapping channel.
    /// </summary>
    public unsafe int m_mapping_channel_id
    {
      get
      {
        return *(int*)(((byte*)m_cptr) + 20);
      }
      set
      {
        ON_MappingChannel* pThis = m_ptr;
        if (pThis==null) throw new ConstException("OnMappingChannel", "property_m_mapping_channel_id");
        *(int*)(((byte*)pThis) + 20) = value;
      }
    }

    /// <summary>
    /// The object transform is a third transformation that is applied to both
    /// after the texture_point() function computes the texture point.  This xform
    /// is commonly used to position solid textures on objects.  The default value is identity.
    /// </summary>
    unsafe IOnXform IOnMappingChannel.m_object_xform
    {
      // The interface view always returns a read-only transform, even when this wrapper is
      // writable.
      get
      {
        { return new OnXform((ON_Xform*)(((byte*)m_cptr) + 24),this); }
      }
    }

    /// <summary>
    /// The object transform is a third transformation that is applied to both
    /// after the texture_point() function computes the texture point.  This xform
    /// is commonly used to position solid textures on objects.  The default value is identity.
    /// </summary>
    public unsafe OnXform m_object_xform
    {
      get
      {
        ON_MappingChannel* pThis = m_ptr;
        // The transform wrapper borrows memory inside this channel and never deletes it; passing
        // this as owner keeps the channel wrapper alive while the transform is used.
        if (pThis!=null) return new OnXform((ON_Xform*)(((byte*)pThis) + 24), false, this);
        return new OnXform((ON_Xform*)(((byte*)m_cptr) + 24),this);
      }
    }
    // Methods
    // =============================================================

    /// <summary>
    /// Initialize m_mapping_id to nil, m_mapping_index to 0,
    /// m_mapping_channel_id to 0 and m_object_xform to identity.
    /// </summary>
    public unsafe void Default()
    {
      ON_MappingChannel* pThis = m_ptr;
      if (pThis==null) throw new ConstException("OnMappingChannel", "Default");
      MIROZO.OpenNURBS.Module1.MappingChannelDefault(pThis);
    }

    /// <summary>
    /// Determines the order mapping channels are applied.
    /// </summary>
    /// <param name="other">Mapping channel to compare against</param>
    /// <returns>
    /// int that is
    /// 0 if (&this)==other 
    /// &lt;0 if this should be used before other
    /// &gt;0 other should be used before &this.
    /// </returns>
    public unsafe int Compare(MIROZO.OpenNURBS.IOnMappingChannel other)
    {
      // other must be an OnMappingChannel; any other IOnMappingChannel implementation makes this
      // cast throw InvalidCastException, and null throws NullReferenceException.
      ON_MappingChannel* native_other = ((OnMappingChannel)other).m_cptr;
      return (MIROZO.OpenNURBS.Module1.MappingChannelCompare(m_cptr, native_other));
    }

    /// <summary>
    /// Writes both fields and write other items that need to be
    /// serialized when m_bRequiresMCWrite true.
    /// </summary>
    /// <param name="archive">The archive</param>
    /// <returns>bool</returns>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Write(ref OnBinaryArchive archive)
    {
      // Write only reads the channel, so it goes through m_cptr and works on read-only wrappers
      // too.
      ON_BinaryArchive* native_archive = archive.m_ptr;
      return MIROZO.OpenNURBS.Module1.MappingChannelWrite(m_cptr, native_archive);
    }

    /// <summary>
    /// Reads fields, reads optional archive for required fields.
    /// </summary>
    /// <param name="archive">The archive</param>
    /// <returns>bool true if successful.</returns>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Read(ref OnBinaryArchive archive)
    {
      ON_MappingChannel* pThis = m_ptr;
      if (pThis==null) throw new ConstException("OnMappingChannel", "Read");
      ON_BinaryArchive* native_archive = archive.m_ptr;
      return MIROZO.OpenNURBS.Module1.MappingChannelRead(pThis, native_archive);
    }
    
    #region IDisposable Members

    /// <summary>
    /// Both paths release the same way; disposing only adds suppression of finalization.
    /// </summary>
    protected virtual void Dispose(bool disposing)
    {
      if (disposing)
        this.Destructor();
      else
      {
        this.FinalDestructor();
      }
    }

    /// <summary/>
    public void Dispose()
    {
      this.Dispose(true);
      GC.SuppressFinalize(this);
    }
    #endregion
  }
}
