using System;
using System.Linq;
using System.Runtime.InteropServices;

#pragma warning disable 0078

namespace MIROZO.OpenNURBS
{
  public class OnMaterialRef : MIROZO.OpenNURBS.IOnMaterialRef, IDisposable
  {
    /// <summary>
    /// m_ptr is the writable view and m_cptr the readable one; a null m_ptr means setters and
    /// mutating methods throw ConstException.
    /// </summary>
    internal unsafe ON_MaterialRef* m_ptr;
    internal unsafe ON_MaterialRef* m_cptr;
    // OwnerObject is used to manage lifetime of the managed wrapper
    internal object m_pOwnerObject;
    // this gets set to false when we are just referring to an
    // underlying object that will be deleted by someone else.
    internal bool m_bDoDelete;

    public unsafe OnMaterialRef()
    {
      // A wrapper made here owns the native 60-byte material ref and frees it on dispose.
      m_bDoDelete = true;
      ON_MaterialRef* ptr;
      {
        // scope for __new result
        ON_MaterialRef * __new_result = (ON_MaterialRef*)MIROZO.OpenNURBS.Module1.@new(60);
        // A throwing native constructor frees the raw block and rethrows so nothing leaks.
        try
        {
          if (__new_result != null)
          {
            ptr = MIROZO.OpenNURBS.Module1.ConstructMaterialRef(__new_result);
          }
          else
          {
            ptr = ((ON_MaterialRef*)0);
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
    protected unsafe OnMaterialRef(System.ValueType s)
    {
      m_ptr = ((ON_MaterialRef*)0);
      m_cptr = ((ON_MaterialRef*)0);
    }

    /// <summary>For internal SDK use only</summary>
    internal unsafe OnMaterialRef(ON_MaterialRef* ptr, object owner)
    {
      // Read-only borrow: never deletes, and holds the owner so the owning object stays alive.
      m_cptr = ptr;
      m_ptr = ((ON_MaterialRef*)0);
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    internal unsafe OnMaterialRef(ON_MaterialRef* ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal unsafe OnMaterialRef(ON_MaterialRef* ptr, bool handleDelete, object owner)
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

    internal unsafe void SetPointers(ON_MaterialRef* cptr, ON_MaterialRef* ptr)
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
      // Only an unbound wrapper accepts a nonzero pointer; returns false otherwise.
      if (m_cptr == null && m_ptr == null && ptr != System.IntPtr.Zero)
      {
        m_cptr = (ON_MaterialRef*)ptr.ToPointer();
        if (!bConstOnly)
          m_ptr = (ON_MaterialRef*)ptr.ToPointer();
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
    /// Deletes only owned, writable objects and not during shutdown, then clears the pointers so a
    /// repeated call does nothing.
    /// </summary>
    private unsafe void Destructor()
    {
      ON_MaterialRef* pThis = m_ptr;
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

    private unsafe void FinalDestructor()
    {
      ON_MaterialRef* pThis = m_ptr;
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
    /// <returns>OnMaterialRef or null</returns>
    public static unsafe OnMaterialRef WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
        return null;

      // A const wrapper never deletes and ignores doDelete.
      if (isConst)
        return new OnMaterialRef((ON_MaterialRef*)ptr.ToPointer(), owner);

      return new OnMaterialRef((ON_MaterialRef*)ptr.ToPointer(), doDelete, owner);
    }
    
    /// <summary>Create a wrapper for a native pointer</summary>
    /// <param name="ptr">native pointer</param>
    /// <param name="isConst">pointer to value that should be treated as const in managed code</param>
    /// <param name="doDelete">true if memory should be handled with dispose</param>
    /// <returns>OnMaterialRef or null</returns>
    public static unsafe OnMaterialRef WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;

      if (isConst)
        return new OnMaterialRef((ON_MaterialRef*)ptr.ToPointer(), (object)null);

      return new OnMaterialRef((ON_MaterialRef*)ptr.ToPointer(), doDelete);
    }


    /// <summary>
    /// <para>Defines how this material is determined.</para>
    /// <para>default value is MaterisSourceInObject</para>
    /// </summary>
    public unsafe OnEnumerations.object_material_source m_material_source
    {
      get
      {
        // The source is stored in one byte at offset 48, after the plug-in id at 0, material id at
        // 16 and backface id at 32; the indexes follow at 52 and 56.
        return (OnEnumerations.object_material_source)(*(((byte*)m_cptr) + 48));
      }
      set
      {
        ON_MaterialRef* pThis = m_ptr;
        if (pThis==null) throw new ConstException("OnMaterialRef", "property_m_material_source");
        *(sbyte*)(((byte*)pThis) + 48) = (sbyte)(value);
      }
    }

    public unsafe Guid m_plugin_id
    {
      get
      {
        return MIROZO.OpenNURBS.Module1.CopyFromON_UUID((_GUID*)m_cptr);
      }
    }


    /// <summary>
    /// If the material source is MaterialSourceInMaterialIndex, then this is the index
    /// of the material in the OpenNURBS model m_material[] array.  If the material source
    /// is MaterialSourceInMaterialId, then this is the Rhino material id. 
    /// </summary>
    public unsafe Guid m_material_id
    {
      get
      {
        return MIROZO.OpenNURBS.Module1.CopyFromON_UUID((_GUID*)(((byte*)m_cptr) + 16));
      }
    }

    /// <summary>
    /// <para>For objects that support backface materials, if the material source is </para>
    /// <para>MaterialSourceInMaterialIndex, then this is the index of the backface part of</para>
    /// <para>the material in the OpenNURBS model m_material[] array.  If the material source</para>
    /// <para>is MaterialSourceInMaterialId, then this is the Rhino backface material id.</para> 
    /// </summary>
    public unsafe Guid m_material_backface_id
    {
      get
      {
        return MIROZO.OpenNURBS.Module1.CopyFromON_UUID((_GUID*)(((byte*)m_cptr) + 32));
      }
    }

    /// <summary>
    /// Index of this material in the OpenNURBS model m_materials[] array.
    /// Runtime plug-in notification supplies this runtime serial number.
    /// </summary>
    public unsafe int m_material_index
    {
      get
      {
        return *(int*)(((byte*)m_cptr) + 52);
      }
      set
      {
        ON_MaterialRef* pThis = m_ptr;
        if (pThis==null) throw new ConstException("OnMaterialRef", "property_m_material_index");
        *(int*)(((byte*)pThis) + 52) = value;
      }
    }

    /// <summary>
    /// For objects that support backface materials, this is the runtime serial number
    /// of the backface material in the OpenNURBS model that applies to this model.
    /// </summary>
    public unsafe int m_material_backface_index
    {
      get
      {
        return *(int*)(((byte*)m_cptr) + 56);
      }
      set
      {
        ON_MaterialRef* pThis = m_ptr;
        if (pThis==null) throw new ConstException("OnMaterialRef", "property_m_material_backface_index");
        *(int*)(((byte*)pThis) + 56) = value;
      }
    }
    // Methods
    // =============================================================

    /// <summary>
    /// Initializes material box.
    /// </summary>
    public unsafe void Default()
    {
      ON_MaterialRef* pThis = m_ptr;
      if (pThis==null) throw new ConstException("OnMaterialRef", "Default");
      MIROZO.OpenNURBS.Module1.MaterialRefDefault(pThis);
    }

    /// <summary>
    /// Used to sort material boxes by plug-in id and to compare
    /// runtime serial numbers so it is possible to optimize
    /// ray tracing performance by combining material instances
    /// into OnMaterialRef::RenderMaterial arrays.
    /// </summary>
    /// <param name="other">Material ref box to compare against</param>
    /// <returns>
    /// int that is
    /// 0 if (&this)==other 
    /// &lt;0 if this should be used before other
    /// &gt;0 other should be used before this.
    /// </returns>
    public unsafe int Compare(MIROZO.OpenNURBS.IOnMaterialRef other)
    {
      // other must be an OnMaterialRef; another implementation throws InvalidCastException and
      // null throws NullReferenceException.
      ON_MaterialRef* native_other = ((OnMaterialRef)other).m_cptr;
      return (MIROZO.OpenNURBS.Module1.MaterialRefCompare(m_cptr, native_other));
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
      // Writing only reads the material ref, so it also works through a read-only wrapper.
      ON_BinaryArchive* native_archive = archive.m_ptr;
      return MIROZO.OpenNURBS.Module1.MaterialRefWrite(m_cptr, native_archive);
    }

    /// <summary>
    /// Reads fields, reads optional material for required fields.
    /// </summary>
    /// <param name="archive">The archive</param>
    /// <returns>bool true if successful.</returns>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Read(ref OnBinaryArchive archive)
    {
      ON_MaterialRef* pThis = m_ptr;
      if (pThis==null) throw new ConstException("OnMaterialRef", "Read");
      ON_BinaryArchive* native_archive = archive.m_ptr;
      return MIROZO.OpenNURBS.Module1.MaterialRefRead(pThis, native_archive);
    }
    #region IDisposable Members

    /// <summary>
    /// Both paths free the same way; only the disposing path suppresses finalization.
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

    /// <summary/>
    ~OnMaterialRef()
    {
      this.Dispose(false);
    }
    #endregion
  }
}
