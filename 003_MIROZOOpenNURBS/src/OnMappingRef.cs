using System;
using System.Linq;
using System.Runtime.InteropServices;

#pragma warning disable 0078

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// When an Mapping is serialized, its mapping_ref is serialized as well.
  /// </summary>
  public class OnMappingRef : MIROZO.OpenNURBS.IOnMappingRef, IDisposable
  {
    /// <summary>
    /// m_ptr is the writable view and m_cptr the readable one; a null m_ptr marks a read-only
    /// wrapper, and mutating members throw ConstException in that case.
    /// </summary>
    internal unsafe ON_MappingRef* m_ptr;
    internal unsafe ON_MappingRef* m_cptr;
    // OwnerObject is used to manage lifetime of the managed wrapper
    internal object m_pOwnerObject;
    // this gets set to false when we are just referring to an
    // underlying object that will be deleted by someone else.
    internal bool m_bDoDelete;

    /// <summary>
    /// Create a new MappingRef
    /// </summary>
    public unsafe OnMappingRef()
    {
      // A wrapper built by this constructor owns the native 32-byte mapping ref and frees it on
      // dispose.
      m_bDoDelete = true;
      ON_MappingRef* ptr;
      {
        // scope for __new result
        ON_MappingRef * __new_result = (ON_MappingRef*)MIROZO.OpenNURBS.Module1.@new(32);
        // On a throwing constructor the raw block is freed and the exception rethrown so nothing
        // leaks.
        try
        {
          if (__new_result != null)
          {
            ptr = MIROZO.OpenNURBS.Module1.ConstructMappingRef(__new_result);
          }
          else
          {
            // A failed allocation leaves both pointers null and later member access dereferences
            // null.
            ptr = ((ON_MappingRef*)0);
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
    protected unsafe OnMappingRef(System.ValueType s)
    {
      m_ptr = ((ON_MappingRef*)0);
      m_cptr = ((ON_MappingRef*)0);
    }

    /// <summary>For internal SDK use only</summary>
    internal unsafe OnMappingRef(ON_MappingRef* ptr, object owner)
    {
      // Read-only borrow that never deletes; the owner reference ties the owner's lifetime to this
      // wrapper.
      m_cptr = ptr;
      m_ptr = ((ON_MappingRef*)0);
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    internal unsafe OnMappingRef(ON_MappingRef* ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal unsafe OnMappingRef(ON_MappingRef* ptr, bool handleDelete, object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }

    internal unsafe void SetPointers(ON_MappingRef* cptr, ON_MappingRef* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    protected void SetDoDeleteFlag(bool on)
    {
      m_bDoDelete = on;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly)
    {
      // Attaches native memory only to a still-unbound wrapper and only for a nonzero pointer;
      // returns false otherwise.
      if (m_cptr == null && m_ptr == null && ptr != System.IntPtr.Zero)
      {
        m_cptr = (ON_MappingRef*)ptr.ToPointer();
        if (!bConstOnly)
          m_ptr = (ON_MappingRef*)ptr.ToPointer();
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
    /// Unlike the channel and material wrappers, the mapping ref runs its native destructor before
    /// freeing, so the contained channel array releases its own storage first; skipping it would
    /// leak that storage.
    /// </summary>
    private unsafe void Destructor()
    {
      ON_MappingRef* pThis = m_ptr;
      if (pThis!=null)
      {
        if (m_bDoDelete && !Module1.g_InShutDown)
        {
          MIROZO.OpenNURBS.Module1.DestructMappingRef(pThis);
          MIROZO.OpenNURBS.Module1.delete((void*)pThis);
        }
      }
      // Clearing the pointers and ownership flag makes repeated disposal a no-op.
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
      GC.SuppressFinalize(this);
    }

    /// <summary>
    /// Finalizer path with the same order: destruct, then free, and nothing during shutdown.
    /// </summary>
    private unsafe void FinalDestructor()
    {
      ON_MappingRef* pThis = m_ptr;
      if (pThis!=null)
      {
        if (m_bDoDelete && !Module1.g_InShutDown)
        {
          MIROZO.OpenNURBS.Module1.DestructMappingRef(pThis);
          MIROZO.OpenNURBS.Module1.delete((void*)pThis);
        }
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
    /// <returns>OnMappingRef or null</returns>
    public static unsafe OnMappingRef WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
        return null;

      // A const wrapper ignores doDelete and never frees the memory; it keeps a reference to owner.
      if (isConst)
        return new OnMappingRef((ON_MappingRef*)ptr.ToPointer(), owner);

      return new OnMappingRef((ON_MappingRef*)ptr.ToPointer(), doDelete, owner);
    }
    
    /// <summary>Create a wrapper for a native pointer</summary>
    /// <param name="ptr">native pointer</param>
    /// <param name="isConst">pointer to value that should be treated as const in managed code</param>
    /// <param name="doDelete">true if memory should be handled with dispose</param>
    /// <returns>OnMappingRef or null</returns>
    public static unsafe OnMappingRef WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;

      if (isConst)
        return new OnMappingRef((ON_MappingRef*)ptr.ToPointer(), (object)null);

      return new OnMappingRef((ON_MappingRef*)ptr.ToPointer(), doDelete);
    }


    public unsafe Guid m_plugin_id
    {
      get
      {
        // The plug-in id is the first 16 bytes of the native mapping ref; the channel array starts
        // at offset 16.
        return MIROZO.OpenNURBS.Module1.CopyFromON_UUID((_GUID*)m_cptr);
      }
    }



    /// <summary>
    /// <para>
    /// If the mapping is applied to an object and m_mapping_channels is not empty,
    /// then the mapping channels are used to compute the texture (u,v) values.
    /// </para>
    /// <para>
    /// If the mapping is applied to an object and m_mapping_channels is empty, then
    /// each object type has built in code that implements a default mapping
    /// and that default gets used.  If you really need multiple sets of texture (u,v)
    /// values, then you are going to have to put a custom implementation in the
    /// object.texture_point() function.
    /// </para>
    /// </summary>
    unsafe IArrayOnMappingChannel IOnMappingRef.m_mapping_channels
    {
      // The interface view is always a read-only array, even for a writable wrapper.
      get
      {
        { return new ArrayOnMappingChannel((NativeMappingChannelArray*)(((byte*)m_cptr) + 16),this); }
      }
    }

    /// <summary>
    /// <para>
    /// If the mapping is applied to an object and m_mapping_channels is not empty,
    /// then the mapping channels are used to compute the texture (u,v) values.
    /// </para>
    /// <para>
    /// If the mapping is applied to an object and m_mapping_channels is empty, then
    /// each object type has built in code that implements a default mapping
    /// and that default gets used.  If you really need multiple sets of texture (u,v)
    /// values, then you are going to have to put a custom implementation in the
    /// object.texture_point() function.
    /// </para>
    /// </summary>
    public unsafe ArrayOnMappingChannel m_mapping_channels
    {
      get
      {
        ON_MappingRef* pThis = m_ptr;
        // The array wrapper points into this object's memory and does not delete it; this is
        // passed as owner so the mapping ref outlives the array wrapper.
        if (pThis!=null) return new ArrayOnMappingChannel((NativeMappingChannelArray*)(((byte*)pThis) + 16), false, this);
        return new ArrayOnMappingChannel((NativeMappingChannelArray*)(((byte*)m_cptr) + 16),this);
      }
    }
    // Methods
    // =============================================================

    /// <summary>
    /// Initializes mapping ref.
    /// </summary>
    public unsafe void Default()
    {
      ON_MappingRef* pThis = m_ptr;
      if (pThis==null) throw new ConstException("OnMappingRef", "Default");
      MIROZO.OpenNURBS.Module1.MappingRefDefault(pThis);
    }

    /// <summary>
    /// Used to sort mapping ref by plug-in id and to compare
    /// runtime serial numbers so it is possible to optimize
    /// ray tracing performance by combining material instances
    /// into OnMaterialRef::RenderMaterial arrays.
    /// </summary>
    /// <param name="other">Mapping ref to compare against</param>
    /// <returns>
    /// int that is
    /// 0 if (&this)==other 
    /// &lt;0 if this should be used before other
    /// &gt;0 other should be used before this.
    /// </returns>
    public unsafe int Compare(MIROZO.OpenNURBS.IOnMappingRef other)
    {
      // other must be an OnMappingRef; another implementation throws InvalidCastException and null
      // throws NullReferenceException.
      ON_MappingRef* native_other = ((OnMappingRef)other).m_cptr;
      return (MIROZO.OpenNURBS.Module1.MappingRefCompare(m_cptr, native_other));
    }

    /// <summary>
    /// Writes both fields and write other items that need to be
    /// serialized when m_bRequiresMRWrite true.  Also when flags
    /// are 0, writes values.
    /// </summary>
    /// <param name="archive">The archive</param>
    /// <returns>bool</returns>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Write(ref OnBinaryArchive archive)
    {
      ON_BinaryArchive* native_archive = archive.m_ptr;
      return MIROZO.OpenNURBS.Module1.MappingRefWrite(m_cptr, native_archive);
    }

    /// <summary>
    /// Reads fields, reads optional material for required fields.
    /// </summary>
    /// <param name="archive">The archive</param>
    /// <returns>bool true if successful.</returns>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Read(ref OnBinaryArchive archive)
    {
      ON_MappingRef* pThis = m_ptr;
      if (pThis==null) throw new ConstException("OnMappingRef", "Read");
      ON_BinaryArchive* native_archive = archive.m_ptr;
      return MIROZO.OpenNURBS.Module1.MappingRefRead(pThis, native_archive);
    }

    /// <summary>
    /// Transform the mapping instance.  If no mapping channel matches xform.m_xform_id,
    /// then a mapping channel will be added for xform.
    /// </summary>
    /// <param name="xform">The transformation information.</param>
    /// <returns>bool true if successful.</returns>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Transform(MIROZO.OpenNURBS.IOnXform xform)
    {
      ON_MappingRef* pThis = m_ptr;
      if (pThis==null) throw new ConstException("OnMappingRef", "Transform");
      // xform must be an OnXform. Only its readable pointer is needed because the transform is not
      // changed.
      ON_Xform* native_xform = ((OnXform)xform).m_cptr;
      return MIROZO.OpenNURBS.Module1.MappingRefTransform(pThis, native_xform);
    }

    /// <summary>Returns a mapping channel by id or NULL if the id is not found.</summary>
    public unsafe IOnMappingChannel MappingChannel(int mapping_channel_id)
    {
      // Lookup works on read-only wrappers because it uses m_cptr.
      ON_MappingChannel* rc = MIROZO.OpenNURBS.Module1.MappingRefMappingChannel(m_cptr, mapping_channel_id);
      if (rc == null)
        return null;
      // The returned channel is read-only and lives inside this mapping ref; it becomes dangling
      // if the channel is deleted or changed by DeleteMappingChannel or ChangeMappingChannel or
      // this ref is freed, and the owner reference only keeps this wrapper alive, not the native
      // entry.
      return new OnMappingChannel(rc, this);
    }

    /// <summary>
    /// Delete a mapping channel by mapping channel id.  Assigns
    /// any channel using this id mapping_channel_id to the default
    /// channel and then deletes the channel.
    /// </summary>
    /// <param name="mapping_channel_id">mapping id of channel to be deleted</param>
    /// <returns>true if channel is deleted</returns>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool DeleteMappingChannel(int mapping_channel_id)
    {
      ON_MappingRef* pThis = m_ptr;
      if (pThis==null) throw new ConstException("OnMappingRef", "DeleteMappingChannel");
      bool rc = MIROZO.OpenNURBS.Module1.MappingRefDeleteMappingChannel(pThis, mapping_channel_id);
      return rc;
    }

    /// <summary>
    /// Change a mapping channel id.
    /// </summary>
    /// <param name="old_mapping_channel_id">current id</param>
    /// <param name="new_mapping_channel_id">new id</param>
    /// <returns>true if old_mapping_channel_id exists and new_mapping_channel_id does not exist.</returns>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool ChangeMappingChannel(int old_mapping_channel_id, int new_mapping_channel_id)
    {
      ON_MappingRef* pThis = m_ptr;
      if (pThis==null) throw new ConstException("OnMappingRef", "ChangeMappingChannel");
      bool rc = MIROZO.OpenNURBS.Module1.MappingRefChangeMappingChannel(pThis, old_mapping_channel_id, new_mapping_channel_id);
      return rc;
    }
    #region IDisposable Members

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

    public unsafe IOnMappingChannel MappingChannel(ref System.Guid mapping_id)
    {
      ON_MappingChannel* p = Module1.ON_MappingRef_MappingChannel(m_cptr, ref mapping_id);
      return p == null ? null : new OnMappingChannel(p, this);
    }
  }
}
