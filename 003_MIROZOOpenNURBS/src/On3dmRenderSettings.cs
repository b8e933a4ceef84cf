/*
 * Wraps a native render-settings record as a managed object whose properties read and write fixed
 * byte offsets inside it. Each instance holds two pointers: m_cptr, which most getters, Write and
 * Dump use, and m_ptr, which every setter, Default and Read need; these throw ConstException while
 * m_ptr is zero, which makes a wrapper read-only. A wrapper gets its record by creating one (the
 * public constructors), by copying another, or by adopting an existing address through
 * WrapNativePointer or the internal constructors, and m_bDoDelete decides whether Dispose frees
 * it. Disposing zeroes both pointers in every case, so the wrapper must not be used after that.
 */
using MIROZO.OpenNURBS;
using System;
using System.Runtime.InteropServices;
namespace MIROZO.OpenNURBS
{
  public class On3dmRenderSettings : IOn3dmRenderSettings, IDisposable
  {
    /// <summary>
    /// Writable address of the record. It is zero for read-only wrappers. Destruction frees only
    /// through this pointer, so a record reached only through m_cptr is never freed by this class.
    /// </summary>
    internal unsafe ON_3dmRenderSettings* m_ptr;
    /// <summary>
    /// Readable address of the record. Every constructor that receives or creates a record sets it,
    /// including the read-only one.
    /// </summary>
    internal unsafe ON_3dmRenderSettings* m_cptr;
    /// <summary>
    /// Holding this reference keeps the owner reachable by the garbage collector for as long as
    /// this wrapper is alive, so the record it lends stays valid.
    /// </summary>
    internal object m_pOwnerObject;
    /// <summary>
    /// True only while this wrapper must free m_ptr on dispose. It defaults to false when a
    /// constructor leaves it unset, as the protected constructor does.
    /// </summary>
    internal bool m_bDoDelete;
    public unsafe On3dmRenderSettings()
    {
      this.m_bDoDelete = true;
      ON_3dmRenderSettings* on_3dmRenderSettingsPtr1;
      // The 120-byte block covers every offset the properties touch; the highest are the
      // single-byte flags at 108 through 116.
      ON_3dmRenderSettings* on_3dmRenderSettingsPtr2 = (ON_3dmRenderSettings*) Module1.@new(120U);
      // The flag becomes true only after ON_3dmRenderSettings_New returns. If that call throws,
      // the finally block hands the raw block back to delete instead of leaking it.
      bool flag = false;
      try
      {
        if ((IntPtr) on_3dmRenderSettingsPtr2 != IntPtr.Zero)
        {
          on_3dmRenderSettingsPtr1 = Module1.ON_3dmRenderSettings_New(on_3dmRenderSettingsPtr2);
          flag = true;
        }
        else
        {
          // If the allocation yields zero, both pointers end up zero, which is the same state a
          // disposed wrapper is in.
          on_3dmRenderSettingsPtr1 = (ON_3dmRenderSettings*) 0;
          flag = true;
        }
      }
      finally
      {
        if (!flag)
          Module1.delete((void*) on_3dmRenderSettingsPtr2);
      }
      // Both pointers name the same new record, so getters and setters agree. With m_bDoDelete
      // true, Dispose frees it.
      this.m_ptr = on_3dmRenderSettingsPtr1;
      this.m_cptr = on_3dmRenderSettingsPtr1;
    }
    public unsafe On3dmRenderSettings(IOn3dmRenderSettings other)
    {
      // If other is a different implementation of the interface, this cast throws
      // InvalidCastException. A null other passes the cast but fails with NullReferenceException
      // when m_cptr is read below.
      On3dmRenderSettings renderSettings = (On3dmRenderSettings) other;
      this.m_bDoDelete = true;
      // Copying reads from the source's m_cptr, so a read-only wrapper can also be copied. The
      // result is an independent record that this wrapper owns and frees.
      ON_3dmRenderSettings* on_3dmRenderSettingsPtr1 = renderSettings.m_cptr;
      ON_3dmRenderSettings* on_3dmRenderSettingsPtr3;
      ON_3dmRenderSettings* on_3dmRenderSettingsPtr2 = (ON_3dmRenderSettings*) Module1.@new(120U);
      bool flag = false;
      try
      {
        if ((IntPtr) on_3dmRenderSettingsPtr2 != IntPtr.Zero)
        {
          on_3dmRenderSettingsPtr3 = Module1.ON_3dmRenderSettings_New(on_3dmRenderSettingsPtr2, on_3dmRenderSettingsPtr1);
          flag = true;
        }
        else
        {
          on_3dmRenderSettingsPtr3 = (ON_3dmRenderSettings*) 0;
          flag = true;
        }
      }
      finally
      {
        if (!flag)
          Module1.delete((void*) on_3dmRenderSettingsPtr2);
      }
      this.m_ptr = on_3dmRenderSettingsPtr3;
      this.m_cptr = on_3dmRenderSettingsPtr3;
    }
    /// <summary>
    /// Leaves both pointers zero and m_bDoDelete false. A derived class can then attach a record
    /// with SetNativePointers, which accepts a pointer only in this empty state.
    /// </summary>
    protected unsafe On3dmRenderSettings(ValueType s)
    {
      this.m_ptr = (ON_3dmRenderSettings*) 0;
      this.m_cptr = (ON_3dmRenderSettings*) 0;
    }
    /// <summary>
    /// Read-only wrapper: m_ptr stays zero, so every setter, Default and Read throw ConstException,
    /// and dispose never frees the record.
    /// </summary>
    internal unsafe On3dmRenderSettings(ON_3dmRenderSettings* ptr, object owner)
    {
      this.m_cptr = ptr;
      this.m_ptr = (ON_3dmRenderSettings*) 0;
      this.m_bDoDelete = false;
      this.m_pOwnerObject = owner;
    }
    /// <summary>
    /// Writable wrapper over an existing record. handleDelete decides whether Dispose destroys and
    /// frees it.
    /// </summary>
    internal unsafe On3dmRenderSettings(ON_3dmRenderSettings* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete)
    {
      this.m_bDoDelete = handleDelete;
      this.m_ptr = ptr;
      this.m_cptr = ptr;
      this.m_pOwnerObject = (object) null;
    }
    /// <summary>
    /// Same as the overload above, but it also keeps owner reachable while this wrapper lives.
    /// </summary>
    internal unsafe On3dmRenderSettings(ON_3dmRenderSettings* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
    {
      this.m_bDoDelete = handleDelete;
      this.m_ptr = ptr;
      this.m_cptr = ptr;
      this.m_pOwnerObject = owner;
    }
    /// <summary>
    /// After this call, disposing only zeroes the pointers and leaves the record to whoever else
    /// holds it.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      this.m_bDoDelete = false;
    }
    /// <summary>
    /// Replaces both pointers without touching m_bDoDelete. If cptr and ptr differ, getters read
    /// one record and setters write another.
    /// </summary>
    internal unsafe void SetPointers(ON_3dmRenderSettings* cptr, ON_3dmRenderSettings* ptr)
    {
      this.m_cptr = cptr;
      this.m_ptr = ptr;
    }
    protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
    {
      this.m_bDoDelete = on;
    }
    /// <summary>
    /// Attaches a record only when both pointers are still zero and ptr is not zero. Example: on a
    /// wrapper built by the protected constructor, calling with a nonzero ptr and bConstOnly true
    /// sets just m_cptr and returns true. A second call then returns false because m_cptr is
    /// already set.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
    {
      bool flag;
      if (!(IntPtr.Zero != (IntPtr) this.m_cptr) && !(IntPtr.Zero != (IntPtr) this.m_ptr) && !(ptr == IntPtr.Zero))
      {
        this.m_cptr = (ON_3dmRenderSettings*) ptr.ToPointer();
        if (!bConstOnly)
          this.m_ptr = (ON_3dmRenderSettings*) ptr.ToPointer();
        flag = true;
      }
      else
        flag = false;
      return flag;
    }
    protected void SetOwnerReference(object owner)
    {
      this.m_pOwnerObject = owner;
    }
    /// <summary>
    /// Returns the read pointer, so even a read-only wrapper exposes the record's address. The
    /// result is zero after dispose.
    /// </summary>
    public unsafe IntPtr InternalPointer
    {
      get
      {
        IntPtr num = new IntPtr((void*) this.m_cptr);
        return num;
      }
    }
    /// <summary>
    /// Dispose path: it destroys and frees the record only when this wrapper owns it and
    /// Module1.g_InShutDown is false. It then always clears ownership and both pointers and drops
    /// this object from finalization.
    /// </summary>
    private unsafe void DestroyNativeObject()
    {
      ON_3dmRenderSettings* on_3dmRenderSettingsPtr1;
      ON_3dmRenderSettings* on_3dmRenderSettingsPtr2 = this.m_ptr;
      if (on_3dmRenderSettingsPtr2 != null && this.m_bDoDelete && !Module1.g_InShutDown)
      {
        on_3dmRenderSettingsPtr1 = on_3dmRenderSettingsPtr2;
        Module1.ON_3dmRenderSettings_Dtor(on_3dmRenderSettingsPtr1);
        Module1.delete((void*) on_3dmRenderSettingsPtr1);
      }
      this.m_bDoDelete = false;
      this.m_ptr = (ON_3dmRenderSettings*) 0;
      this.m_cptr = (ON_3dmRenderSettings*) 0;
      GC.SuppressFinalize((object) this);
    }
    /// <summary>
    /// Finalizer-path twin of DestroyNativeObject. It makes the same ownership and shutdown checks
    /// but does not call GC.SuppressFinalize.
    /// </summary>
    private unsafe void FinalizeNativeObject()
    {
      ON_3dmRenderSettings* on_3dmRenderSettingsPtr1;
      ON_3dmRenderSettings* on_3dmRenderSettingsPtr2 = this.m_ptr;
      if (on_3dmRenderSettingsPtr2 != null && this.m_bDoDelete && !Module1.g_InShutDown)
      {
        on_3dmRenderSettingsPtr1 = on_3dmRenderSettingsPtr2;
        Module1.ON_3dmRenderSettings_Dtor(on_3dmRenderSettingsPtr1);
        Module1.delete((void*) on_3dmRenderSettingsPtr1);
      }
      this.m_bDoDelete = false;
      this.m_ptr = (ON_3dmRenderSettings*) 0;
      this.m_cptr = (ON_3dmRenderSettings*) 0;
    }
    /// <summary>
    /// A zero pointer yields null rather than a wrapper. When isConst is set, doDelete is
    /// ignored: the result is read-only, never frees the record, and keeps a reference to owner.
    /// </summary>
    public static unsafe On3dmRenderSettings WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
    {
      On3dmRenderSettings renderSettings;
      if (ptr == IntPtr.Zero)
      {
        renderSettings = (On3dmRenderSettings) null;
      }
      else
      {
        renderSettings = !isConst ? new On3dmRenderSettings((ON_3dmRenderSettings*) ptr.ToPointer(), doDelete, owner) : new On3dmRenderSettings((ON_3dmRenderSettings*) ptr.ToPointer(), owner);
      }
      return renderSettings;
    }
    /// <summary>
    /// Same as the overload above with a null owner, so nothing extra is kept reachable.
    /// </summary>
    public static unsafe On3dmRenderSettings WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
    {
      On3dmRenderSettings renderSettings;
      if (ptr == IntPtr.Zero)
      {
        renderSettings = (On3dmRenderSettings) null;
      }
      else
      {
        renderSettings = !isConst ? new On3dmRenderSettings((ON_3dmRenderSettings*) ptr.ToPointer(), doDelete, (object) null) : new On3dmRenderSettings((ON_3dmRenderSettings*) ptr.ToPointer(), (object) null);
      }
      return renderSettings;
    }
    /// <summary>
    /// This group of flags is stored as 4-byte integers. A getter treats any nonzero value as true,
    /// and a setter writes exactly 1 or 0.
    /// </summary>
    public unsafe bool m_bCustomImageSize
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *(int*) this.m_cptr != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_bCustomImageSize");
        *(int*) p = value ? 1 : 0;
      }
    }
    public unsafe int m_image_width
    {
      get
      {
        return *(int*) ((byte*) this.m_cptr + 4);
      }
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_image_width");
        *(int*) ((byte*) p + 4) = value;
      }
    }
    public unsafe int m_image_height
    {
      get
      {
        return *(int*) ((byte*) this.m_cptr + 8);
      }
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_image_height");
        *(int*) ((byte*) p + 8) = value;
      }
    }
    /// <summary>
    /// The value occupies bytes 16–23. The height integer ends at byte 11, so bytes 12–15 are read
    /// by no property here.
    /// </summary>
    public unsafe double m_image_dpi
    {
      get
      {
        return *(double*) ((byte*) this.m_cptr + 16);
      }
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_image_dpi");
        *(double*) ((byte*) p + 16) = value;
      }
    }
    /// <summary>
    /// The stored integer is cast without validation, so any value in the record comes back, even
    /// one outside the enumeration.
    /// </summary>
    public unsafe OnEnumerations.unit_system m_image_us
    {
      get
      {
        return (OnEnumerations.unit_system) (*(int*) ((byte*) this.m_cptr + 24));
      }
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_image_us");
        *(int*) ((byte*) p + 24) = (int) value;
      }
    }
    /// <summary>
    /// Through the interface, this always returns a read-only color wrapper built from m_cptr, even
    /// when this wrapper is writable.
    /// </summary>
    unsafe IOnColor IOn3dmRenderSettings.m_ambient_light
    {
      get
      {
        return new OnColor((ON_Color*) ((byte*) this.m_cptr + 28), (object) this);
      }
    }
    /// <summary>
    /// The color wrapper addresses bytes 28–31 of this record rather than a copy. It is built from
    /// m_ptr when writable and from m_cptr otherwise, with this as its owner.
    /// </summary>
    public unsafe OnColor m_ambient_light
    {
      get
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        return p != null ? new OnColor((ON_Color*) ((byte*) p + 28), false, (object) this) : new OnColor((ON_Color*) ((byte*) this.m_cptr + 28), (object) this);
      }
    }
    public unsafe int m_background_style
    {
      get
      {
        return *(int*) ((byte*) this.m_cptr + 32);
      }
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_background_style");
        *(int*) ((byte*) p + 32) = value;
      }
    }
    unsafe IOnColor IOn3dmRenderSettings.m_background_color
    {
      get
      {
        return new OnColor((ON_Color*) ((byte*) this.m_cptr + 36), (object) this);
      }
    }
    /// <summary>
    /// Same pattern as m_ambient_light, but the color sits at byte offset 36.
    /// </summary>
    public unsafe OnColor m_background_color
    {
      get
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        return p != null ? new OnColor((ON_Color*) ((byte*) p + 36), false, (object) this) : new OnColor((ON_Color*) ((byte*) this.m_cptr + 36), (object) this);
      }
    }
    /// <summary>
    /// new string copies the characters that ON_wString_Array returns, so later edits to the record
    /// do not change the returned string. The property has no setter.
    /// </summary>
    public unsafe string m_background_bitmap_filename
    {
      get
      {
        return new string(Module1.ON_wString_Array((ON_wString*) ((byte*) this.m_cptr + 40)));
      }
    }
    public unsafe bool m_bUseHiddenLights
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *(int*) ((byte*) this.m_cptr + 44) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_bUseHiddenLights");
        *(int*) ((byte*) p + 44) = value ? 1 : 0;
      }
    }
    public unsafe bool m_bDepthCue
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *(int*) ((byte*) this.m_cptr + 48) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_bDepthCue");
        *(int*) ((byte*) p + 48) = value ? 1 : 0;
      }
    }
    public unsafe bool m_bFlatShade
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *(int*) ((byte*) this.m_cptr + 52) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_bFlatShade");
        *(int*) ((byte*) p + 52) = value ? 1 : 0;
      }
    }
    public unsafe bool m_bRenderBackfaces
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *(int*) ((byte*) this.m_cptr + 56) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_bRenderBackfaces");
        *(int*) ((byte*) p + 56) = value ? 1 : 0;
      }
    }
    public unsafe bool m_bRenderPoints
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *(int*) ((byte*) this.m_cptr + 60) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_bRenderPoints");
        *(int*) ((byte*) p + 60) = value ? 1 : 0;
      }
    }
    public unsafe bool m_bRenderCurves
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *(int*) ((byte*) this.m_cptr + 64) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_bRenderCurves");
        *(int*) ((byte*) p + 64) = value ? 1 : 0;
      }
    }
    public unsafe bool m_bRenderIsoparams
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *(int*) ((byte*) this.m_cptr + 68) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_bRenderIsoparams");
        *(int*) ((byte*) p + 68) = value ? 1 : 0;
      }
    }
    public unsafe bool m_bRenderMeshEdges
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *(int*) ((byte*) this.m_cptr + 72) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_bRenderMeshEdges");
        *(int*) ((byte*) p + 72) = value ? 1 : 0;
      }
    }
    public unsafe bool m_bRenderAnnotation
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *(int*) ((byte*) this.m_cptr + 76) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_bRenderAnnotation");
        *(int*) ((byte*) p + 76) = value ? 1 : 0;
      }
    }
    /// <summary>
    /// m_antialias_style and the shadow-map integers that follow are passed through unvalidated, so
    /// negative or zero widths are stored as given.
    /// </summary>
    public unsafe int m_antialias_style
    {
      get
      {
        return *(int*) ((byte*) this.m_cptr + 80);
      }
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_antialias_style");
        *(int*) ((byte*) p + 80) = value;
      }
    }
    public unsafe int m_shadowmap_style
    {
      get
      {
        return *(int*) ((byte*) this.m_cptr + 84);
      }
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_shadowmap_style");
        *(int*) ((byte*) p + 84) = value;
      }
    }
    public unsafe int m_shadowmap_width
    {
      get
      {
        return *(int*) ((byte*) this.m_cptr + 88);
      }
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_shadowmap_width");
        *(int*) ((byte*) p + 88) = value;
      }
    }
    public unsafe int m_shadowmap_height
    {
      get
      {
        return *(int*) ((byte*) this.m_cptr + 92);
      }
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_shadowmap_height");
        *(int*) ((byte*) p + 92) = value;
      }
    }
    /// <summary>
    /// An 8-byte double at bytes 96–103, directly before the bottom color at 104.
    /// </summary>
    public unsafe double m_shadowmap_offset
    {
      get
      {
        return *(double*) ((byte*) this.m_cptr + 96);
      }
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_shadowmap_offset");
        *(double*) ((byte*) p + 96) = value;
      }
    }
    /// <summary>
    /// Requires a writable wrapper. The native call resets the record in place, so color wrappers
    /// already obtained from it see the new values.
    /// </summary>
    public unsafe void Default()
    {
      ON_3dmRenderSettings* ptr = this.m_ptr;
      if (ptr == null)
        throw new ConstException("On3dmRenderSettings", "Default");
      Module1.ON_3dmRenderSettings_Default(ptr);
    }
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Write(ref OnBinaryArchive arg1)
    {
      ON_BinaryArchive* pArg1 = arg1.m_ptr;
      return Module1.ON_3dmRenderSettings_Write(this.m_cptr, pArg1);
    }
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Read(ref OnBinaryArchive arg1)
    {
      ON_3dmRenderSettings* pThis = this.m_ptr;
      if (pThis == null)
        throw new ConstException("On3dmRenderSettings", "Read");
      ON_BinaryArchive* pArg1 = arg1.m_ptr;
      return Module1.ON_3dmRenderSettings_Read(pThis, pArg1);
    }
    /// <summary>
    /// Uses the read pointer, so dumping works on read-only wrappers.
    /// </summary>
    public unsafe void Dump(ref OnTextLog text_log)
    {
      Module1.ON_3dmRenderSettings_Dump(this.m_cptr, text_log.m_ptr);
    }
    /// <summary>
    /// FromWin32 reads the value's low byte as red, the next as green and the third as blue; for
    /// example 0x0000FF yields pure red. Any upper byte is ignored, and the alpha is always opaque.
    /// </summary>
    public unsafe System.Drawing.Color m_background_bottom_color
    {
      get
      {
        // The result is a copy, so changing it does not change the record.
        return System.Drawing.ColorTranslator.FromWin32((int) Module1.ON_Color_op_unsigned((ON_Color*) ((byte*) this.m_cptr + 104)));
      }
    }
    /// <summary>
    /// From offset 108 to 116, nine flags are stored as single bytes rather than integers. Any
    /// nonzero byte reads as true, and a setter writes the bool byte directly.
    /// </summary>
    public unsafe bool m_bUsesAmbientAttr
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *((byte*) this.m_cptr + 108) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_bUsesAmbientAttr");
        *(bool*) ((byte*) p + 108) = value;
      }
    }
    public unsafe bool m_bUsesBackgroundAttr
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *((byte*) this.m_cptr + 109) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_bUsesBackgroundAttr");
        *(bool*) ((byte*) p + 109) = value;
      }
    }
    public unsafe bool m_bUsesBackfaceAttr
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *((byte*) this.m_cptr + 110) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_bUsesBackfaceAttr");
        *(bool*) ((byte*) p + 110) = value;
      }
    }
    public unsafe bool m_bUsesPointsAttr
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *((byte*) this.m_cptr + 111) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_bUsesPointsAttr");
        *(bool*) ((byte*) p + 111) = value;
      }
    }
    public unsafe bool m_bUsesCurvesAttr
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *((byte*) this.m_cptr + 112) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_bUsesCurvesAttr");
        *(bool*) ((byte*) p + 112) = value;
      }
    }
    public unsafe bool m_bUsesIsoparmsAttr
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *((byte*) this.m_cptr + 113) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_bUsesIsoparmsAttr");
        *(bool*) ((byte*) p + 113) = value;
      }
    }
    public unsafe bool m_bUsesMeshEdgesAttr
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *((byte*) this.m_cptr + 114) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_bUsesMeshEdgesAttr");
        *(bool*) ((byte*) p + 114) = value;
      }
    }
    public unsafe bool m_bUsesAnnotationAttr
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *((byte*) this.m_cptr + 115) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_bUsesAnnotationAttr");
        *(bool*) ((byte*) p + 115) = value;
      }
    }
    public unsafe bool m_bUsesHiddenLightsAttr
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *((byte*) this.m_cptr + 116) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_3dmRenderSettings* p = this.m_ptr;
        if (p == null)
          throw new ConstException("On3dmRenderSettings", "property_m_bUsesHiddenLightsAttr");
        *(bool*) ((byte*) p + 116) = value;
      }
    }
    /// <summary>
    /// true comes from Dispose and takes the DestroyNativeObject path; false takes the finalizer
    /// path, which leaves finalization registration alone.
    /// </summary>
    protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
    {
      if (disposing)
        this.DestroyNativeObject();
      else
        this.FinalizeNativeObject();
    }
    /// <summary>
    /// Dispose frees the record only if m_bDoDelete is set. Calling it again is harmless, because
    /// the pointers are already zero and ownership is already cleared.
    /// </summary>
    public void Dispose()
    {
      this.Dispose(true);
      GC.SuppressFinalize((object) this);
    }
  }
}
