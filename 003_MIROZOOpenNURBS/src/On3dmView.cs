namespace MIROZO.OpenNURBS
{
using System;
using System.Runtime.InteropServices;
  /// <summary>
  /// Managed wrapper over a native ON_3dmView. It follows the same pointer and ownership rules as
  /// On3dmPageSettings: m_ptr null means read-only. Members are reached at fixed byte offsets that
  /// must match the native layout.
  /// </summary>
  public class On3dmView: IOn3dmView, System.IDisposable
  {
    internal unsafe ON_3dmView * m_ptr;  //non-const pointer to the native object
    internal unsafe ON_3dmView * m_cptr; //const pointer to the native object
    //store pointer to owner object, to prevent owner object from being collected during our lifetime
    internal object m_pOwnerObject;
    // true when this wrapper owns the native object and deletes it on cleanup
    internal bool m_bDoDelete;

    //////////////////////////////////////////////////////////////////////////////////////////////////////
    //
    // Default constructor: m_bDoDelete == true
    //
    //

    public unsafe On3dmView()
    {
        // A new native view owned by this wrapper and deleted on Dispose.
        ON_3dmView* ptr = ((ON_3dmView*)MIROZO.OpenNURBS.OnPInvoke.new_ON_3dmView__SWIG_0());
        SetNativePointers((IntPtr)ptr, false);
        SetDoDeleteFlag(true);
    }
    //////////////////////////////////////////////////////////////////////////////////////////////////////
    //
    // Copy Constructor: m_bDoDelete == true
    //
    //
    public unsafe On3dmView(IOn3dmView other)
    {
      // Only On3dmView instances are accepted, and others throw on the cast. The copy is taken
      // through the const pointer.
      On3dmView cother = (On3dmView)other;
      ON_3dmView* ptr = ((ON_3dmView*)MIROZO.OpenNURBS.OnPInvoke.new_ON_3dmView__SWIG_1((System.IntPtr)cother.m_cptr));
      SetNativePointers((IntPtr)ptr, false);
      SetDoDeleteFlag(true);
    }
    //////////////////////////////////////////////////////////////////////////////////////////////////////
    //
    // protected constructor for derived classes; leaves the native pointers unset.
    //
    //
    protected unsafe On3dmView(System.ValueType s)
    {
        // This leaves both pointers null. The derived class must call SetNativePointers with a
        // real pointer.
        SetNativePointers(IntPtr.Zero, false);
    }
    //
    // internal constructor for quickly creating object wrappers around structure
    // pointed to by ptr.  (ptr must be a native opennurbs ON_3dmView class pointer).
    //
    //
    internal unsafe On3dmView(ON_3dmView *ptr, object owner) // local constructor, no marshalling possible, native pointers OK
    {
        // Set const pointer to native instance
        m_cptr = ptr;
        // Set pointer to 0 for don't delete flag
        m_ptr = (ON_3dmView*)0;
        // Read-only and never deleted here, since cleanup needs a non-null m_ptr.
        SetDoDeleteFlag(false);

        // The owner is kept only when given, so it stays alive as long as this wrapper.
        if (owner != null) m_pOwnerObject = owner;
    }

    internal unsafe On3dmView(ON_3dmView *ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete) // local constructor, no marshalling possible, native pointers OK
    {
        // handleDelete true makes this wrapper delete the native view on cleanup.
        SetDoDeleteFlag(handleDelete);

        // Set both pointers to native instance
        m_ptr = ptr;
        m_cptr = ptr;
        // No owner is referenced, so the caller keeps the native memory alive.
        m_pOwnerObject = null;
    }

    internal unsafe On3dmView(ON_3dmView *ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner) // local constructor, no marshalling possible, native pointers OK
    {
        SetDoDeleteFlag(handleDelete);

        // Set both pointers to native instance
        m_ptr = ptr;
        m_cptr = ptr;

        // The owner is referenced so it is not collected while this wrapper points into it.
        m_pOwnerObject = owner;
    }

    internal virtual void ReleaseOwnership()
    {
        // Cleanup will then clear the pointers without deleting.
        SetDoDeleteFlag(false);
    }

    //////////////////////////////////////////////////////////////////////////////////////////////////////
    //
    // SetPointers() sets the const and non-const native pointers independently.

    internal unsafe void SetPointers(ON_3dmView *cptr, ON_3dmView *ptr)
    {
        // Set both pointers to native instance
        m_ptr = ptr;
        // The pointers are set independently. A null ptr makes the wrapper read-only.
        m_cptr = cptr;
    }

    //////////////////////////////////////////////////////////////////////////////////////////////////////
    //
    //  SetDoDeleteFlag() is used by derived classes to set the do not delete flag. ie making the
    //  objects "owned" by Rhino or a PlugIn.

    protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
    {
        m_bDoDelete = on;
    }

    //////////////////////////////////////////////////////////////////////////////////////////////////////
    //
    //  SetNativePointers() is used by derived classes to set the native c++ pointers to NON-NULL
    //  Once SetNativePointers is successfully called, the wrapper class is finally constructed.

    [return: MarshalAs(UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
    {
        bool rc = false;
        // This succeeds only on a wrapper with no pointers yet and a non-zero ptr. Otherwise it
        // returns false without change.
        if (m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
        {
            m_cptr = (ON_3dmView*)ptr;
            // bConstOnly leaves m_ptr null, so setters throw.
            if (!bConstOnly)
                m_ptr = (ON_3dmView*)ptr;
            rc = true;
        }
        return rc;
    }

    //////////////////////////////////////////////////////////////////////////////////////////////////////
    //
    //  SetOwnerReference() stores a C# reference to the object that "owns" this object, so that we can
    //  prevent the owning object from being collected, and deleting the native memory we are using.

    protected void SetOwnerReference(object owner)
    {
        m_pOwnerObject = owner;
    }

    public unsafe IntPtr InternalPointer
    {
      // This returns the const pointer, which is also set for read-only wrappers.
      get {return (IntPtr)m_cptr; }
    }

    unsafe private void DeleteOnNotifyCollected()
    {
      // Only a writable, owning wrapper deletes, and never during shutdown.
      ON_3dmView *ptr = m_ptr;
        // This function is only called by the .NET garbage collector
        // If in RhinoCommon shutdown, don't try to call unmanaged delete, because unmanaged
        // memory may already be partially deconstructed and should not be touched again
        if ( ptr!=null && m_bDoDelete && !Globals.g_InShutDown ) unsafe
        {
            ON_3dmView* dp = ptr;
            MIROZO.OpenNURBS.OnPInvoke.ON_3dmView_MIROZO_Cleanup(dp);

            MIROZO.OpenNURBS.OnPInvoke.delete_ON_3dmView(dp);
        }
        // The fields are cleared in every case so a repeat call does nothing.
        m_bDoDelete = false;
        m_ptr = (ON_3dmView*)0;
        m_cptr = (ON_3dmView*)0;
    }
    unsafe private void DisposingCleanup(){
      // Same delete rule as the collector path.
      ON_3dmView *ptr = m_ptr;
        // This function is meant to be called from the dispose function
        // tell .NET garbage collector to not call the finalizer
        if ( ptr!=null && m_bDoDelete && !Globals.g_InShutDown ) unsafe
        {
            ON_3dmView* dp = ptr;
            MIROZO.OpenNURBS.OnPInvoke.ON_3dmView_MIROZO_Cleanup(dp);

            MIROZO.OpenNURBS.OnPInvoke.delete_ON_3dmView(dp);
        }
        // Clearing the pointers makes a second Dispose a no-op.
        m_bDoDelete = false;
        m_ptr = (ON_3dmView*)0;
        m_cptr = (ON_3dmView*)0;
        // now tell .NET Garbage collector to not call the finalizer on this object.
        System.GC.SuppressFinalize(this);
    }
    //////////////////////////////////////////////////////////////////////////////////////////////////////
    //
    // WrapNativePointer() returns .NET wrapper class
    //
    //

    public static unsafe On3dmView WrapNativePointer(System.IntPtr ptr,
                                        [MarshalAs(UnmanagedType.U1)] bool isConst,
                                        [MarshalAs(UnmanagedType.U1)] bool doDelete,
                                        object owner)
    {
        ON_3dmView *nptr = (ON_3dmView *)ptr;

        // A zero pointer gives null.
        if (nptr == (ON_3dmView *)0) return null;
        // isConst ignores doDelete. The result is read-only and never deletes.
        if (isConst)
            return new On3dmView(nptr, owner);
        return new On3dmView(nptr, doDelete, owner);
    }

    public static unsafe On3dmView WrapNativePointer(System.IntPtr ptr,
                                        [MarshalAs(UnmanagedType.U1)] bool isConst,
                                        [MarshalAs(UnmanagedType.U1)] bool doDelete)
    {
        ON_3dmView *nptr = (ON_3dmView *)ptr;

        // A zero pointer gives null.
        if (nptr == (ON_3dmView *)0) return null;
        // isConst ignores doDelete. This overload records no owner.
        if (isConst)
            return new On3dmView(nptr, null);
        return new On3dmView(nptr, doDelete, null);
    }

    /// <value>viewport projection of the view</value>
    unsafe IOnViewport IOn3dmView.m_vp
    {
      get
      {
        // The viewport sits at offset 0 of the native view, so the view pointer is reused as-is.
        // The sub-wrapper holds this view as owner and never deletes.
        return new OnViewport((ON_Viewport *)(m_cptr), this);
      }
    }

    /// <value>viewport projection of the view</value>
    /// <wiki>OpenNURBS_3dmView#m_vp</wiki>
    public unsafe OnViewport m_vp
    {
      get
      {
        ON_3dmView* ptr = m_ptr;
        // A read-only parent yields a read-only sub-wrapper. Otherwise it is writable, with delete
        // off, because the memory belongs to the view.
        if (ptr == (ON_3dmView *)0)
        return new OnViewport((ON_Viewport *)(m_cptr), this);
        return new OnViewport((ON_Viewport *)(ptr), false, this);
      }
      set
      {
        unsafe{
        ON_3dmView *ptr = m_ptr;
        if (ptr==(ON_3dmView*)0) throw new ConstException("On3dmView", "property_m_vp"); // Native is const, so C++ will not compile this
        // This copies value into the embedded viewport through a native call. value must not be
        // null.
        MIROZO.OpenNURBS.OnPInvoke.ON_3dmView_m_vp_set((ON_Viewport *)ptr, value.m_cptr);
        }
      }
    }
    /// <value>a list of clipping planes</value>
    unsafe IArrayOnClippingPlaneInfo IOn3dmView.m_clipping_planes
    {
      get
      {
        // The clipping plane list starts at byte 552 of the native view.
        return new ArrayOnClippingPlaneInfo((NativeClippingPlane *)((byte*)(m_cptr) + 552), this);
      }
    }

    /// <value>a list of clipping planes</value>
    /// <wiki>OpenNURBS_3dmView#m_clipping_planes</wiki>
    public unsafe ArrayOnClippingPlaneInfo m_clipping_planes
    {
      get
      {
        ON_3dmView* ptr = m_ptr;
        // Mutability follows the parent. The list is never deleted by its wrapper.
        if (ptr == (ON_3dmView *)0)
        return new ArrayOnClippingPlaneInfo((NativeClippingPlane *)((byte*)(m_cptr) + 552), this);
        return new ArrayOnClippingPlaneInfo((NativeClippingPlane *)((byte*)(ptr) + 552), false, this);
      }
    }

    ////////////////////////////////////////////////////////////////////////////////////
    /// <value>true if the view projection is locked</value>
    /// <wiki>OpenNURBS_3dmView#m_bLockedProjection</wiki>
    public unsafe bool m_bLockedProjection
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get {
        bool arrayvalue;
        byte* arrayptr;
        // The locked-projection flag is one byte at offset 568. Any non-zero byte reads as true.
        arrayptr = (byte*)((byte*)m_cptr + 568);  // value type, no need to deference here
        arrayvalue = *arrayptr != 0 ? true : false;
        return arrayvalue;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set {
        unsafe{ ON_3dmView *ptr = m_ptr;
        if (ptr==(ON_3dmView*)0) throw new ConstException("On3dmView", "property_m_bLockedProjection"); // Native is const, so C++ will not compile this
        byte *arrayptr = (byte *)((byte*)ptr + 568);
        bool arrayvalue = value;
        *arrayptr = (byte)(arrayvalue ? 1 : 0);}
      }
    }

    /// <wiki>OpenNURBS_3dmView#m_name</wiki>
    public unsafe string m_name
    {
      get {
        ON_wString* sptr;
        // The name is the wide string at offset 600, copied into a managed string. It is
        // read-only.
        sptr = (ON_wString*)((byte*)m_cptr + 600);
        return new string(MIROZO.OpenNURBS.OnPInvoke.ON_wString_Array(sptr));
      }
    }

    ////////////////////////////////////////////////////////////////////////////////////
    /// <value>id of the display mode used by the view</value>
    /// <wiki>OpenNURBS_3dmView#m_display_mode_id</wiki>
    public unsafe System.Guid m_display_mode_id
    {
      get {
        System.Guid ret = new System.Guid();
        _GUID* nret = (_GUID*)&ret;
        _GUID* retval;
        // The 16-byte GUID at offset 604 is copied into a managed Guid, so later native changes do
        // not show in the value returned.
        retval = (_GUID*)((byte*)m_cptr + 604);
        *nret = *retval;
        return ret;
      }
    }

    /// <wiki>OpenNURBS_3dmView#m_display_mode</wiki>
    public unsafe OnEnumerations.display_mode m_display_mode
    {
      get {
        Int32* arrayptr;
        // The display mode is an Int32 at offset 620. Any stored number is cast to the enum
        // without a range check.
        arrayptr = (Int32*)((byte*)m_cptr + 620);  // value type, no need to deference here
        return (OnEnumerations.display_mode)(*arrayptr);
      }
      set {
        unsafe{ ON_3dmView *ptr = m_ptr;
        if (ptr==(ON_3dmView*)0) throw new ConstException("On3dmView", "property_m_display_mode"); // Native is const, so C++ will not compile this
        // The enum is written as its raw Int32 value, with no check.
        Int32 *arrayptr = (Int32 *)((byte*)ptr + 620);
        *arrayptr = (Int32)value;}
      }
    }
    /// <value>wrapper around the embedded native member; not deleted by the wrapper</value>
    unsafe IOn3dmViewPosition IOn3dmView.m_position
    {
      get
      {
        // The position sits at offset 624. The sub-wrapper keeps this view alive as owner.
        return new On3dmViewPosition((ON_3dmViewPosition *)((byte*)(m_cptr) + 624), this);
      }
    }

    /// <value>wrapper around the embedded native member; not deleted by the wrapper</value>
    /// <wiki>OpenNURBS_3dmView#m_position</wiki>
    public unsafe On3dmViewPosition m_position
    {
      get
      {
        ON_3dmView* ptr = m_ptr;
        // Mutability follows the parent. delete is false because the view owns this memory.
        if (ptr == (ON_3dmView *)0)
        return new On3dmViewPosition((ON_3dmViewPosition *)((byte*)(m_cptr) + 624), this);
        return new On3dmViewPosition((ON_3dmViewPosition *)((byte*)(ptr) + 624), false, this);
      }
      set
      {
        unsafe{
        ON_3dmView *ptr = m_ptr;
        if (ptr==(ON_3dmView*)0) throw new ConstException("On3dmView", "property_m_position"); // Native is const, so C++ will not compile this
        // A native assignment into the embedded position. value must not be null.
        MIROZO.OpenNURBS.OnPInvoke.ON_3dmView_m_position_set((ON_3dmViewPosition *)((byte*)ptr + 624), value.m_cptr);
        }
      }
    }

    /// <wiki>OpenNURBS_3dmView#m_view_type</wiki>
    public unsafe OnEnumerations.view_type m_view_type
    {
      get {
        Int32* arrayptr;
        // The view type is an Int32 at offset 664, cast unchecked to the enum.
        arrayptr = (Int32*)((byte*)m_cptr + 664);  // value type, no need to deference here
        return (OnEnumerations.view_type)(*arrayptr);
      }
      set {
        unsafe{ ON_3dmView *ptr = m_ptr;
        if (ptr==(ON_3dmView*)0) throw new ConstException("On3dmView", "property_m_view_type"); // Native is const, so C++ will not compile this
        Int32 *arrayptr = (Int32 *)((byte*)ptr + 664);
        *arrayptr = (Int32)value;}
      }
    }
    /// <value>wrapper around the embedded native member; not deleted by the wrapper</value>
    unsafe IOn3dmPageSettings IOn3dmView.m_page_settings
    {
      get
      {
        // The page settings sit at offset 672, the same layout On3dmPageSettings reads.
        return new On3dmPageSettings((ON_3dmPageSettings *)((byte*)(m_cptr) + 672), this);
      }
    }

    /// <value>wrapper around the embedded native member; not deleted by the wrapper</value>
    /// <wiki>OpenNURBS_3dmView#m_page_settings</wiki>
    public unsafe On3dmPageSettings m_page_settings
    {
      get
      {
        ON_3dmView* ptr = m_ptr;
        // A read-only view gives read-only page settings, so their setters throw too.
        if (ptr == (ON_3dmView *)0)
        return new On3dmPageSettings((ON_3dmPageSettings *)((byte*)(m_cptr) + 672), this);
        return new On3dmPageSettings((ON_3dmPageSettings *)((byte*)(ptr) + 672), false, this);
      }
      set
      {
        unsafe{
        ON_3dmView *ptr = m_ptr;
        if (ptr==(ON_3dmView*)0) throw new ConstException("On3dmView", "property_m_page_settings"); // Native is const, so C++ will not compile this
        // A native copy into the embedded page settings. value must not be null.
        MIROZO.OpenNURBS.OnPInvoke.ON_3dmView_m_page_settings_set((ON_3dmPageSettings *)((byte*)ptr + 672), value.m_cptr);
        }
      }
    }
    /// <value>wrapper around the embedded native member; not deleted by the wrapper</value>
    unsafe IOn3dmConstructionPlane IOn3dmView.m_cplane
    {
      get
      {
        // The construction plane sits at offset 736.
        return new On3dmConstructionPlane((ON_3dmConstructionPlane *)((byte*)(m_cptr) + 736), this);
      }
    }

    /// <value>wrapper around the embedded native member; not deleted by the wrapper</value>
    /// <wiki>OpenNURBS_3dmView#m_cplane</wiki>
    public unsafe On3dmConstructionPlane m_cplane
    {
      get
      {
        ON_3dmView* ptr = m_ptr;
        // Mutability follows the parent, and the sub-wrapper never deletes.
        if (ptr == (ON_3dmView *)0)
        return new On3dmConstructionPlane((ON_3dmConstructionPlane *)((byte*)(m_cptr) + 736), this);
        return new On3dmConstructionPlane((ON_3dmConstructionPlane *)((byte*)(ptr) + 736), false, this);
      }
      set
      {
        unsafe{
        ON_3dmView *ptr = m_ptr;
        if (ptr==(ON_3dmView*)0) throw new ConstException("On3dmView", "property_m_cplane"); // Native is const, so C++ will not compile this
        // A native copy into the embedded construction plane.
        MIROZO.OpenNURBS.OnPInvoke.ON_3dmView_m_cplane_set((ON_3dmConstructionPlane *)((byte*)ptr + 736), value.m_cptr);
        }
      }
    }
    ////////////////////////////////////////////////////////////////////////////////////
    /// <wiki>OpenNURBS_3dmView#m_bShowConstructionGrid</wiki>
    public unsafe bool m_bShowConstructionGrid
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get {
        bool arrayvalue;
        byte* arrayptr;
        // Three consecutive flag bytes: grid at 896, construction axes at 897, world axes at 898.
        // Non-zero reads as true.
        arrayptr = (byte*)((byte*)m_cptr + 896);  // value type, no need to deference here
        arrayvalue = *arrayptr != 0 ? true : false;
        return arrayvalue;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set {
        unsafe{ ON_3dmView *ptr = m_ptr;
        if (ptr==(ON_3dmView*)0) throw new ConstException("On3dmView", "property_m_bShowConstructionGrid"); // Native is const, so C++ will not compile this
        byte *arrayptr = (byte *)((byte*)ptr + 896);
        bool arrayvalue = value;
        *arrayptr = (byte)(arrayvalue ? 1 : 0);}
      }
    }

    ////////////////////////////////////////////////////////////////////////////////////
    /// <wiki>OpenNURBS_3dmView#m_bShowConstructionAxes</wiki>
    public unsafe bool m_bShowConstructionAxes
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get {
        bool arrayvalue;
        byte* arrayptr;
        // Construction axes flag at byte 897.
        arrayptr = (byte*)((byte*)m_cptr + 897);  // value type, no need to deference here
        arrayvalue = *arrayptr != 0 ? true : false;
        return arrayvalue;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set {
        unsafe{ ON_3dmView *ptr = m_ptr;
        if (ptr==(ON_3dmView*)0) throw new ConstException("On3dmView", "property_m_bShowConstructionAxes"); // Native is const, so C++ will not compile this
        byte *arrayptr = (byte *)((byte*)ptr + 897);
        bool arrayvalue = value;
        *arrayptr = (byte)(arrayvalue ? 1 : 0);}
      }
    }

    ////////////////////////////////////////////////////////////////////////////////////
    /// <wiki>OpenNURBS_3dmView#m_bShowWorldAxes</wiki>
    public unsafe bool m_bShowWorldAxes
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get {
        bool arrayvalue;
        byte* arrayptr;
        // World axes flag at byte 898.
        arrayptr = (byte*)((byte*)m_cptr + 898);  // value type, no need to deference here
        arrayvalue = *arrayptr != 0 ? true : false;
        return arrayvalue;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set {
        unsafe{ ON_3dmView *ptr = m_ptr;
        if (ptr==(ON_3dmView*)0) throw new ConstException("On3dmView", "property_m_bShowWorldAxes"); // Native is const, so C++ will not compile this
        byte *arrayptr = (byte *)((byte*)ptr + 898);
        bool arrayvalue = value;
        *arrayptr = (byte)(arrayvalue ? 1 : 0);}
      }
    }
    /// <value>wrapper around the embedded native member; not deleted by the wrapper</value>
    unsafe IOn3dmViewTraceImage IOn3dmView.m_trace_image
    {
      get
      {
        // The trace image sits at offset 904.
        return new On3dmViewTraceImage((ON_3dmViewTraceImage *)((byte*)(m_cptr) + 904), this);
      }
    }

    /// <value>wrapper around the embedded native member; not deleted by the wrapper</value>
    /// <wiki>OpenNURBS_3dmView#m_trace_image</wiki>
    public unsafe On3dmViewTraceImage m_trace_image
    {
      get
      {
        ON_3dmView* ptr = m_ptr;
        // Mutability follows the parent, and the sub-wrapper never deletes.
        if (ptr == (ON_3dmView *)0)
        return new On3dmViewTraceImage((ON_3dmViewTraceImage *)((byte*)(m_cptr) + 904), this);
        return new On3dmViewTraceImage((ON_3dmViewTraceImage *)((byte*)(ptr) + 904), false, this);
      }
      set
      {
        unsafe{
        ON_3dmView *ptr = m_ptr;
        if (ptr==(ON_3dmView*)0) throw new ConstException("On3dmView", "property_m_trace_image"); // Native is const, so C++ will not compile this
        // A native copy into the embedded trace image.
        MIROZO.OpenNURBS.OnPInvoke.ON_3dmView_m_trace_image_set((ON_3dmViewTraceImage *)((byte*)ptr + 904), value.m_cptr);
        }
      }
    }
    /// <value>wrapper around the embedded native member; not deleted by the wrapper</value>
    unsafe IOn3dmWallpaperImage IOn3dmView.m_wallpaper_image
    {
      get
      {
        // The wallpaper image sits at offset 1056.
        return new On3dmWallpaperImage((ON_3dmWallpaperImage *)((byte*)(m_cptr) + 1056), this);
      }
    }

    /// <value>wrapper around the embedded native member; not deleted by the wrapper</value>
    /// <wiki>OpenNURBS_3dmView#m_wallpaper_image</wiki>
    public unsafe On3dmWallpaperImage m_wallpaper_image
    {
      get
      {
        ON_3dmView* ptr = m_ptr;
        // Mutability follows the parent, and the sub-wrapper never deletes.
        if (ptr == (ON_3dmView *)0)
        return new On3dmWallpaperImage((ON_3dmWallpaperImage *)((byte*)(m_cptr) + 1056), this);
        return new On3dmWallpaperImage((ON_3dmWallpaperImage *)((byte*)(ptr) + 1056), false, this);
      }
      set
      {
        unsafe{
        ON_3dmWallpaperImage *nthis;
        ON_3dmWallpaperImage *del;
        ON_3dmView *ptr = m_ptr;
        if (ptr==(ON_3dmView*)0) throw new ConstException("On3dmView", "property_m_wallpaper_image"); // Native is const, so C++ will not compile this
          // member-wise copy: bitmap file name string, then the two flag bytes
        del = (ON_3dmWallpaperImage *)value.m_cptr;
        // The destination is inside this view. The source is read through value's const pointer,
        // so a read-only value can be assigned.
        nthis = (ON_3dmWallpaperImage *)((byte*)ptr + 1056);
        // The string starts the wallpaper struct. It is assigned natively so the destination keeps
        // its own buffer, and the two flag bytes at 4 and 5 are copied raw.
        MIROZO.OpenNURBS.OnPInvoke.ON_wString_Assign((ON_wString *)nthis, (ON_wString *)del);
        ((byte*)nthis)[4] = ((byte*)del)[4];
        ((byte*)nthis)[5] = ((byte*)del)[5];
        }

      }
    }
    ////////////////////////////////////////////////////////////////////////////////////
    /// <wiki>OpenNURBS_3dmView#Default</wiki>
    public unsafe void Default()
    {
      ON_3dmView* ptr = m_ptr;
      // Resetting changes the view, so a read-only wrapper throws.
      if (ptr==(ON_3dmView*)0) throw new ConstException("On3dmView", "Default"); // Native is const, so C++ will not compile this
      MIROZO.OpenNURBS.OnPInvoke.ON_3dmView_Default(ptr);
    }
    ////////////////////////////////////////////////////////////////////////////////////
    /// <wiki>OpenNURBS_3dmView#Write</wiki>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Write(ref OnBinaryArchive arg1)
    {
      ON_BinaryArchive* p_arg1 = arg1.m_ptr;
      bool rc;
      // Writing uses the const pointer and works on read-only wrappers. arg1 must not be null.
      rc = MIROZO.OpenNURBS.OnPInvoke.ON_3dmView_Write(m_cptr, p_arg1);
      return rc;
    }
    ////////////////////////////////////////////////////////////////////////////////////
    /// <wiki>OpenNURBS_3dmView#Read</wiki>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Read(ref OnBinaryArchive arg1)
    {
      ON_3dmView* ptr = m_ptr;
      // Reading overwrites the view, so a read-only wrapper throws.
      if (ptr==(ON_3dmView*)0) throw new ConstException("On3dmView", "Read"); // Native is const, so C++ will not compile this
      ON_BinaryArchive* p_arg1 = arg1.m_ptr;
      bool rc;
      rc = MIROZO.OpenNURBS.OnPInvoke.ON_3dmView_Read(ptr, p_arg1);
      return rc;
    }
    ////////////////////////////////////////////////////////////////////////////////////
    /// <wiki>OpenNURBS_3dmView#Dump</wiki>
    public unsafe void Dump(ref OnTextLog text_log)
    {
      // text_log must not be null here, unlike in IsValid.
      ON_TextLog* p_text_log = text_log.m_ptr;
      MIROZO.OpenNURBS.OnPInvoke.ON_3dmView_Dump(m_cptr, p_text_log);
    }
    /// <wiki>OpenNURBS_3dmView#IsValid</wiki>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool IsValid()
    {
      bool rc;
      rc = MIROZO.OpenNURBS.OnPInvoke.ON_3dmView_IsValid(m_cptr, (ON_TextLog *)0);
      return rc;
    }
    ////////////////////////////////////////////////////////////////////////////////////
    /// <wiki>OpenNURBS_3dmView#IsValid-OnTextLog-</wiki>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool IsValid(OnTextLog text_log)
    {
      bool rc;
      // A null text_log is allowed and passes a null native log.
      ON_TextLog* p_text_log = null;
      if (text_log != null)
        p_text_log = text_log.m_ptr;
      rc = MIROZO.OpenNURBS.OnPInvoke.ON_3dmView_IsValid(m_cptr, p_text_log);
      return rc;
    }

    protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
    {
      // true means an explicit Dispose call. false means the collector path, which skips deletes
      // during shutdown.
      if (disposing)
        DisposingCleanup();
      else
        DeleteOnNotifyCollected();
    }

    public void Dispose()
    {
      // DisposingCleanup already suppresses finalization, and repeating it is harmless.
      Dispose(true);
      System.GC.SuppressFinalize(this);
    }

  }
}
