namespace MIROZO.OpenNURBS
{
  using System;
  using System.Runtime.InteropServices;
  /// <summary>
  /// Managed wrapper over a native ON_3dmPageSettings. m_cptr is always set for a usable wrapper,
  /// and m_ptr is null when the wrapper is read-only. Every setter and mutating method checks m_ptr
  /// and throws ConstException when it is null.
  /// </summary>
  public class On3dmPageSettings : IOn3dmPageSettings, System.IDisposable
  {
    internal unsafe ON_3dmPageSettings * m_ptr;  //non-const pointer to the native object
    internal unsafe ON_3dmPageSettings * m_cptr; //const pointer to the native object
    //store pointer to owner object, to prevent owner object from being collected during our lifetime
    internal object m_pOwnerObject;
    // true when this wrapper owns the native object and deletes it on cleanup
    internal bool m_bDoDelete;

    //////////////////////////////////////////////////////////////////////////////////////////////////////
    //
    // Default constructor: m_bDoDelete == true
    //
    //

    public unsafe On3dmPageSettings()
    {
        // Allocate a fresh native object. This wrapper owns it, so Dispose deletes it.
        ON_3dmPageSettings* ptr = ((ON_3dmPageSettings*)MIROZO.OpenNURBS.OnPInvoke.new_ON_3dmPageSettings__SWIG_0());
        // bConstOnly is false so that both pointers are set and the new object is writable.
        SetNativePointers((IntPtr)ptr, false);
        SetDoDeleteFlag(true);
    }
    //////////////////////////////////////////////////////////////////////////////////////////////////////
    //
    // Copy Constructor: m_bDoDelete == true
    //
    //
    public unsafe On3dmPageSettings(IOn3dmPageSettings other)
    {
        // The cast throws InvalidCastException for any IOn3dmPageSettings implementation that is
        // not this class. The native copy is made from the source's const pointer, so read-only
        // sources can be copied too.
        On3dmPageSettings cother = (On3dmPageSettings)other;
        ON_3dmPageSettings* ptr = ((ON_3dmPageSettings*)MIROZO.OpenNURBS.OnPInvoke.new_ON_3dmPageSettings__SWIG_1((System.IntPtr)cother.m_cptr));
        SetNativePointers((IntPtr)ptr, false);
        SetDoDeleteFlag(true);
    }
    //////////////////////////////////////////////////////////////////////////////////////////////////////
    //
    // protected constructor for derived classes; leaves the native pointers unset.
    //
    //
    protected unsafe On3dmPageSettings(System.ValueType s)
    {
        // With IntPtr.Zero, SetNativePointers returns false and leaves both pointers null. A
        // derived class must call it again with a real pointer before any member is used.
        SetNativePointers(IntPtr.Zero, false);
    }
    //
    // internal constructor for quickly creating object wrappers around structure
    // pointed to by ptr.  (ptr must be a native opennurbs ON_3dmPageSettings class pointer).
    //
    //
    internal unsafe On3dmPageSettings(ON_3dmPageSettings *ptr, object owner) // local constructor, no marshalling possible, native pointers OK
    {
        // Set const pointer to native instance
        m_cptr = ptr;
        // Set pointer to 0 for don't delete flag
        m_ptr = (ON_3dmPageSettings*)0;
        // A read-only view of native memory that belongs to someone else. It is never deleted
        // here, because cleanup deletes only through m_ptr, which stays null.
        SetDoDeleteFlag(false);

        // A null owner leaves m_pOwnerObject untouched, so nothing is kept alive on the wrapper's
        // behalf.
        if (owner != null) m_pOwnerObject = owner;
    }

    internal unsafe On3dmPageSettings(ON_3dmPageSettings *ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete) // local constructor, no marshalling possible, native pointers OK
    {
        // When handleDelete is true, disposing this wrapper deletes the native object. Pass it
        // only for objects nothing else will delete.
        SetDoDeleteFlag(handleDelete);

        // Set both pointers to native instance
        m_ptr = ptr;
        m_cptr = ptr;
        // No owner is held, so the caller must keep the native memory alive for this wrapper's
        // lifetime.
        m_pOwnerObject = null;
    }

    internal unsafe On3dmPageSettings(ON_3dmPageSettings *ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner) // local constructor, no marshalling possible, native pointers OK
    {
        SetDoDeleteFlag(handleDelete);

        // Set both pointers to native instance
        m_ptr = ptr;
        m_cptr = ptr;

        // Holding the owner keeps it from being collected while this wrapper still points into its
        // native memory.
        m_pOwnerObject = owner;
    }

    /// <summary>
    /// After this call, cleanup only clears the pointers and leaves the native object for another
    /// holder to delete.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
        SetDoDeleteFlag(false);
    }

    //////////////////////////////////////////////////////////////////////////////////////////////////////
    //
    // SetPointers() sets the const and non-const native pointers independently.

    internal unsafe void SetPointers(ON_3dmPageSettings *cptr, ON_3dmPageSettings *ptr)
    {
        // Set both pointers to native instance
        m_ptr = ptr;
        // The pointers may differ. A null ptr with a non-null cptr gives a read-only wrapper.
        m_cptr = cptr;
    }

    //////////////////////////////////////////////////////////////////////////////////////////////////////
    //
    //  SetDoDeleteFlag() is used by derived classes to set the do not delete flag. ie making the
    //  objects "owned" by Rhino or a PlugIn.

    protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
    {
        // Only the flag changes. Ownership takes effect at cleanup, which also needs a non-null
        // m_ptr.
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
        // This succeeds only once, on a wrapper whose pointers are both still null, and only for a
        // non-zero ptr. Later calls return false and change nothing.
        if (m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
        {
            m_cptr = (ON_3dmPageSettings*)ptr;
            // With bConstOnly set, m_ptr stays null, so every setter throws ConstException.
            if (!bConstOnly)
                m_ptr = (ON_3dmPageSettings*)ptr;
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
        // A null owner drops any reference held before.
        m_pOwnerObject = owner;
    }

    public unsafe IntPtr InternalPointer
    {
      // This returns the const pointer, which is non-zero for read-only wrappers too. The wrapper
      // still controls the memory's lifetime.
      get {return (IntPtr)m_cptr; }
    }

    unsafe private void DeleteOnNotifyCollected()
    {
      // Ownership is judged through m_ptr. A read-only wrapper is never deleted even if
      // m_bDoDelete is true.
      ON_3dmPageSettings *ptr = m_ptr;
        // This function is only called by the .NET garbage collector
        // If in RhinoCommon shutdown, don't try to call unmanaged delete, because unmanaged
        // memory may already be partially deconstructed and should not be touched again
        if ( ptr!=null && m_bDoDelete && !Globals.g_InShutDown ) unsafe
        {
            ON_3dmPageSettings* dp = ptr;
            // Cleanup runs before delete, on the same pointer.
            MIROZO.OpenNURBS.OnPInvoke.ON_3dmPageSettings_MIROZO_Cleanup(dp);

            MIROZO.OpenNURBS.OnPInvoke.delete_ON_3dmPageSettings(dp);
        }
        // All three fields are cleared whether or not anything was deleted. A second call is then
        // a no-op.
        m_bDoDelete = false;
        m_ptr = (ON_3dmPageSettings*)0;
        m_cptr = (ON_3dmPageSettings*)0;
    }
    unsafe private void DisposingCleanup(){
      // Same rules as DeleteOnNotifyCollected: delete only with a writable pointer, the ownership
      // flag set, and no shutdown in progress.
      ON_3dmPageSettings *ptr = m_ptr;
        // This function is meant to be called from the dispose function
        // tell .NET garbage collector to not call the finalizer
        if ( ptr!=null && m_bDoDelete && !Globals.g_InShutDown ) unsafe
        {
            ON_3dmPageSettings* dp = ptr;
            MIROZO.OpenNURBS.OnPInvoke.ON_3dmPageSettings_MIROZO_Cleanup(dp);

            MIROZO.OpenNURBS.OnPInvoke.delete_ON_3dmPageSettings(dp);
        }
        // The cleared state makes repeated Dispose calls harmless, and any later property access
        // would dereference null.
        m_bDoDelete = false;
        m_ptr = (ON_3dmPageSettings*)0;
        m_cptr = (ON_3dmPageSettings*)0;
        // now tell .NET Garbage collector to not call the finalizer on this object.
        System.GC.SuppressFinalize(this);
    }
    //////////////////////////////////////////////////////////////////////////////////////////////////////
    //
    // WrapNativePointer() returns .NET wrapper class
    //
    //

    public static unsafe On3dmPageSettings WrapNativePointer(System.IntPtr ptr,
                                        [MarshalAs(UnmanagedType.U1)] bool isConst,
                                        [MarshalAs(UnmanagedType.U1)] bool doDelete,
                                        object owner)
    {
        // The IntPtr is taken as an ON_3dmPageSettings pointer without any check of its type.
        ON_3dmPageSettings *nptr = (ON_3dmPageSettings *)ptr;

        // A zero pointer gives null rather than an empty wrapper.
        if (nptr == (ON_3dmPageSettings *)0) return null;
        // isConst wins: doDelete is then ignored, and the wrapper never deletes.
        if (isConst)
            return new On3dmPageSettings(nptr, owner);
        return new On3dmPageSettings(nptr, doDelete, owner);
    }

    public static unsafe On3dmPageSettings WrapNativePointer(System.IntPtr ptr,
                                        [MarshalAs(UnmanagedType.U1)] bool isConst,
                                        [MarshalAs(UnmanagedType.U1)] bool doDelete)
    {
        ON_3dmPageSettings *nptr = (ON_3dmPageSettings *)ptr;

        // A zero pointer gives null.
        if (nptr == (ON_3dmPageSettings *)0) return null;
        // isConst wins and doDelete is ignored. This overload never records an owner, so the
        // caller must keep the native memory alive.
        if (isConst)
            return new On3dmPageSettings(nptr, null);
        return new On3dmPageSettings(nptr, doDelete, null);
    }

    ////////////////////////////////////////////////////////////////////////////////////
    /// <value>
    /// page number of printer page to send to printer
    /// </value>
    /// <wiki>OpenNURBS_3dmPageSettings#m_page_number</wiki>
    public unsafe int m_page_number
    {
      // The fields below are read at fixed byte offsets into the native object. The offsets must
      // match the native layout exactly. m_page_number is the int at offset 0.
      get {
        int* arrayptr;
        arrayptr = (int*)m_cptr;  // value type, no need to deference here
        return *arrayptr;
      }
      set {
        // Writes go through m_ptr only, so read-only wrappers throw instead of changing native
        // memory.
        unsafe{ ON_3dmPageSettings *ptr = m_ptr;
        if (ptr==(ON_3dmPageSettings*)0) throw new ConstException("On3dmPageSettings", "property_m_page_number"); // Native is const, so C++ will not compile this
        int *arrayptr = (int *)ptr;
        *arrayptr = value;}
      }
    }

    ////////////////////////////////////////////////////////////////////////////////////
    /// <value>
    /// width of printer page in millimeters
    /// </value>
    /// <wiki>OpenNURBS_3dmPageSettings#m_width_mm</wiki>
    public unsafe double m_width_mm
    {
      get {
        double* arrayptr;
        // Offset 8: the double follows the int at 0 and starts on an 8-byte boundary.
        arrayptr = (double*)((byte*)m_cptr + 8);  // value type, no need to deference here
        return *arrayptr;
      }
      set {
        unsafe{ ON_3dmPageSettings *ptr = m_ptr;
        if (ptr==(ON_3dmPageSettings*)0) throw new ConstException("On3dmPageSettings", "property_m_width_mm"); // Native is const, so C++ will not compile this
        double *arrayptr = (double *)((byte*)ptr + 8);
        *arrayptr = value;}
      }
    }

    ////////////////////////////////////////////////////////////////////////////////////
    /// <value>
    /// height of printer page in millimeters
    /// </value>
    /// <wiki>OpenNURBS_3dmPageSettings#m_height_mm</wiki>
    public unsafe double m_height_mm
    {
      get {
        double* arrayptr;
        // The doubles are 8 bytes apart: height at 16, then margins at 24, 32, 40 and 48.
        arrayptr = (double*)((byte*)m_cptr + 16);  // value type, no need to deference here
        return *arrayptr;
      }
      set {
        unsafe{ ON_3dmPageSettings *ptr = m_ptr;
        if (ptr==(ON_3dmPageSettings*)0) throw new ConstException("On3dmPageSettings", "property_m_height_mm"); // Native is const, so C++ will not compile this
        double *arrayptr = (double *)((byte*)ptr + 16);
        *arrayptr = value;}
      }
    }

    ////////////////////////////////////////////////////////////////////////////////////
    /// <value>
    /// left margin of printed rhino object in millimeters
    /// </value>
    /// <wiki>OpenNURBS_3dmPageSettings#m_left_margin_mm</wiki>
    public unsafe double m_left_margin_mm
    {
      get {
        double* arrayptr;
        // Left margin at 24.
        arrayptr = (double*)((byte*)m_cptr + 24);  // value type, no need to deference here
        return *arrayptr;
      }
      set {
        unsafe{ ON_3dmPageSettings *ptr = m_ptr;
        if (ptr==(ON_3dmPageSettings*)0) throw new ConstException("On3dmPageSettings", "property_m_left_margin_mm"); // Native is const, so C++ will not compile this
        double *arrayptr = (double *)((byte*)ptr + 24);
        *arrayptr = value;}
      }
    }

    ////////////////////////////////////////////////////////////////////////////////////
    /// <value>
    /// right margin of printed rhino object in millimeters
    /// </value>
    /// <wiki>OpenNURBS_3dmPageSettings#m_right_margin_mm</wiki>
    public unsafe double m_right_margin_mm
    {
      get {
        double* arrayptr;
        // Right margin at 32.
        arrayptr = (double*)((byte*)m_cptr + 32);  // value type, no need to deference here
        return *arrayptr;
      }
      set {
        unsafe{ ON_3dmPageSettings *ptr = m_ptr;
        if (ptr==(ON_3dmPageSettings*)0) throw new ConstException("On3dmPageSettings", "property_m_right_margin_mm"); // Native is const, so C++ will not compile this
        double *arrayptr = (double *)((byte*)ptr + 32);
        *arrayptr = value;}
      }
    }

    ////////////////////////////////////////////////////////////////////////////////////
    /// <value>
    /// top margin of printed rhino object in millimeters
    /// </value>
    /// <wiki>OpenNURBS_3dmPageSettings#m_top_margin_mm</wiki>
    public unsafe double m_top_margin_mm
    {
      get {
        double* arrayptr;
        // Top margin at 40.
        arrayptr = (double*)((byte*)m_cptr + 40);  // value type, no need to deference here
        return *arrayptr;
      }
      set {
        unsafe{ ON_3dmPageSettings *ptr = m_ptr;
        if (ptr==(ON_3dmPageSettings*)0) throw new ConstException("On3dmPageSettings", "property_m_top_margin_mm"); // Native is const, so C++ will not compile this
        double *arrayptr = (double *)((byte*)ptr + 40);
        *arrayptr = value;}
      }
    }

    ////////////////////////////////////////////////////////////////////////////////////
    /// <value>
    /// bottom margin of printed rhino object in millimeters
    /// </value>
    /// <wiki>OpenNURBS_3dmPageSettings#m_bottom_margin_mm</wiki>
    public unsafe double m_bottom_margin_mm
    {
      get {
        double* arrayptr;
        // Bottom margin at 48, ending at 56, where the printer name string starts.
        arrayptr = (double*)((byte*)m_cptr + 48);  // value type, no need to deference here
        return *arrayptr;
      }
      set {
        unsafe{ ON_3dmPageSettings *ptr = m_ptr;
        if (ptr==(ON_3dmPageSettings*)0) throw new ConstException("On3dmPageSettings", "property_m_bottom_margin_mm"); // Native is const, so C++ will not compile this
        double *arrayptr = (double *)((byte*)ptr + 48);
        *arrayptr = value;}
      }
    }

    ////////////////////////////////////////////////////////////////////////////////////
    /// <value>
    /// printer name Rhino should use wehn printing this page
    /// </value>
    /// <wiki>OpenNURBS_3dmPageSettings#m_printer_name</wiki>
    public unsafe string m_printer_name
    {
      get {
        ON_wString* sptr;
        // The native wide string at offset 56 is copied into a new managed string. The property is
        // read-only, with no setter.
        sptr = (ON_wString*)((byte*)m_cptr + 56);
        return new string(MIROZO.OpenNURBS.OnPInvoke.ON_wString_Array(sptr));
      }
    }

    ////////////////////////////////////////////////////////////////////////////////////
    /// <wiki>OpenNURBS_3dmPageSettings#IsValid</wiki>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool IsValid()
    {
      bool rc;
      // A null text log means problems are not reported, only the result.
      rc = MIROZO.OpenNURBS.OnPInvoke.ON_3dmPageSettings_IsValid(m_cptr, (ON_TextLog *)0);
      return rc;
    }
    ////////////////////////////////////////////////////////////////////////////////////
    /// <wiki>OpenNURBS_3dmPageSettings#IsValid-OnTextLog-</wiki>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool IsValid(OnTextLog text_log)
    {
      bool rc;
      // A null text_log is allowed and passes a null native log.
      ON_TextLog* p_text_log = null;
      if (text_log != null)
        p_text_log = text_log.m_ptr;
      rc = MIROZO.OpenNURBS.OnPInvoke.ON_3dmPageSettings_IsValid(m_cptr, p_text_log);
      return rc;
    }
    ////////////////////////////////////////////////////////////////////////////////////
    /// <wiki>OpenNURBS_3dmPageSettings#Default</wiki>
    public unsafe void Default()
    {
      ON_3dmPageSettings* ptr = m_ptr;
      // Resetting to defaults changes the object, so a read-only wrapper throws.
      if (ptr==(ON_3dmPageSettings*)0) throw new ConstException("On3dmPageSettings", "Default"); // Native is const, so C++ will not compile this
      MIROZO.OpenNURBS.OnPInvoke.ON_3dmPageSettings_Default(ptr);
    }
    ////////////////////////////////////////////////////////////////////////////////////
    /// <wiki>OpenNURBS_3dmPageSettings#Write-boolean</wiki>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Write(ref OnBinaryArchive archive)
    {
      // Writing only reads this object, so it uses m_cptr and works on read-only wrappers. archive
      // must not be null.
      ON_BinaryArchive* p_archive = archive.m_ptr;
      bool rc;
      rc = MIROZO.OpenNURBS.OnPInvoke.ON_3dmPageSettings_Write(m_cptr, p_archive);
      return rc;
    }
    ////////////////////////////////////////////////////////////////////////////////////
    /// <wiki>OpenNURBS_3dmPageSettings#Read</wiki>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Read(ref OnBinaryArchive archive)
    {
      ON_3dmPageSettings* ptr = m_ptr;
      // Reading overwrites this object, so a read-only wrapper throws.
      if (ptr==(ON_3dmPageSettings*)0) throw new ConstException("On3dmPageSettings", "Read"); // Native is const, so C++ will not compile this
      ON_BinaryArchive* p_archive = archive.m_ptr;
      bool rc;
      rc = MIROZO.OpenNURBS.OnPInvoke.ON_3dmPageSettings_Read(ptr, p_archive);
      return rc;
    }

    protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
    {
      // disposing true means an explicit Dispose call. false means the collector, where
      // Globals.g_InShutDown skips native deletes.
      if (disposing)
        DisposingCleanup();
      else
        DeleteOnNotifyCollected();
    }

    public void Dispose()
    {
      // DisposingCleanup already suppresses finalization, and the second call has no further
      // effect.
      Dispose(true);
      System.GC.SuppressFinalize(this);
    }

  }
}
