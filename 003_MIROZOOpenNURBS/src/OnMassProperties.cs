/*
 * Exposes a native mass properties record to managed code through two raw pointers: m_cptr is used
 * for every read and m_ptr for every write, and leaving m_ptr null makes a wrapper read-only.
 * Instances come from one of three routes: the public constructor, which allocates natively; the
 * internal constructors and WrapNativePointer, which adopt an existing pointer; or the protected
 * ValueType constructor followed by SetNativePointers. The field properties read and write the
 * native memory directly at fixed byte offsets. The geometric queries pass m_cptr to native entry
 * points on ON_MassProperties or Module1. Ownership depends on m_bDoDelete together with m_ptr,
 * and both dispose paths release the native object once and then null both pointers.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Wraps a native mass properties object.
  /// </summary>
  public class OnMassProperties : IOnMassProperties, System.IDisposable
  {
    /// <summary>
    /// Writable native pointer. It is null when this wrapper only has
    /// read access to the underlying native object.
    /// </summary>
    internal unsafe ON_MassProperties* m_ptr;
    /// <summary>
    /// Native pointer used for read access.
    /// </summary>
    internal unsafe ON_MassProperties* m_cptr;

    /// <summary>
    /// Stored only so that the object the native record lives inside stays reachable by the garbage
    /// collector for as long as this wrapper is; nothing here reads it back.
    /// </summary>
    internal object m_pOwnerObject = null;
    /// <summary>
    /// When true and m_ptr is non-null, DoHandleDispose and DoFinalize run the native destructor
    /// and delete on m_ptr. The public constructor sets it, the internal constructors copy
    /// handleDelete or clear it, and ReleaseOwnership or SetDoDeleteFlag can change it later.
    /// </summary>
    internal bool m_bDoDelete = false;

    /// <summary>
    /// Allocates a fresh native record that this wrapper owns, so disposing the wrapper frees it.
    /// </summary>
    public unsafe OnMassProperties()
    {
      m_bDoDelete = true;
      ON_MassProperties* ptr;
      // ON_MassProperties_new returns the raw block, but the pointer stored in the fields is the
      // one returned by the following Internal call, not necessarily this one.
      ON_MassProperties* native_pointer = ON_MassProperties.ON_MassProperties_new();
      // This logic is to guard against a possible exception being thrown by
      // the m_ptr constructor. If that happens, we have to delete the block
      // allocated by the above call to "new".
      bool success = false;
      // If the Internal call throws, success stays false and the finally block deletes the raw
      // block before the exception propagates, so a failed construction leaves nothing allocated.
      try
      {
        // Only a non-null allocation is passed to the Internal call, which produces the pointer
        // the wrapper keeps.
        if (native_pointer != null)
        {
          ptr = ON_MassProperties.ON_MassProperties_Internal_ON_MassProperties(native_pointer);
          success = true;
        }
        else
        {
          // A null allocation yields a wrapper with both pointers null. m_bDoDelete is still true,
          // but disposal skips deletion because it also requires a non-null m_ptr.
          ptr = null;
          success = true;
        }
      }
      finally
      {
        // success is false only when the Internal call threw, because both branches set it to true
        // before leaving the try block.
        if (!success)
        {
          ON_MassProperties.ON_MassProperties_delete(native_pointer);
        }
      }
      // Both pointers get the same value, which makes the new wrapper writable.
      m_ptr = ptr;
      m_cptr = ptr;
    }

    /// <summary>
    /// The argument is ignored. The wrapper starts with both pointers null and m_bDoDelete false
    /// from its initializer, which is the only state in which SetNativePointers accepts a pointer,
    /// so a derived class can attach one afterwards.
    /// </summary>
    protected unsafe OnMassProperties(System.ValueType s)
    {
      // The explicit nulls give the empty state that SetNativePointers checks for.
      m_ptr = (null);
      m_cptr = (null);
    }

    /// <summary>
    /// Construct a read-only wrapper around a native object that is owned by
    /// the native side. Don't deleted the native side since native memory
    /// location.
    /// </summary>
    /// <param name="ptr">The native pointer the inner instance of this C#
    ///  class should wrap.</param>
    /// <param name="owner">The owner object keeps the m_ptr alive for as long
    ///  as this wrapper kicks around.</param>
    internal unsafe OnMassProperties(ON_MassProperties* ptr, object owner)
    {
      // With m_ptr null, every property setter and Create throw ConstException. Both dispose paths
      // also skip deletion because they test m_ptr, so this wrapper never frees the record.
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      // The owner is held only so that it is not collected while this wrapper is in use.
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Construct a wrapper around a non-const native object.
    /// </summary>
    /// <param name="ptr">The native pointer the inner instance of this C#
    ///  class should wrap.</param>
    /// <param name="handleDelete">Should the native side delete the native memory associated with <c>ptr</c> when this object is disposed?</param>
    internal unsafe OnMassProperties(ON_MassProperties* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete)
    {
      // The caller decides ownership: true makes disposal run the native destructor and delete on
      // ptr, while false only drops the pointers.
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    /// <summary>
    /// Construct a wrapper around a non-const native object.
    /// </summary>
    /// <param name="ptr">The native pointer the inner instance of this C#
    ///  class should wrap.</param>
    /// <param name="handleDelete">Should the native side delete the native memory associated with <c>ptr</c> when this object is disposed?</param>
    /// <param name="owner">The owner object keeps the m_ptr alive for as long
    ///  as this wrapper kicks around.</param>
    internal unsafe OnMassProperties(ON_MassProperties* ptr, [MarshalAs(UnmanagedType.U1)] bool
      handleDelete, object owner)
    {
      // Same as the two-argument form, but it also keeps owner reachable; the pointer stays
      // writable, unlike with the (pointer, owner) constructor.
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Clears ownership without touching the pointers, so the wrapper stays usable and a later
    /// Dispose only nulls its fields, leaving the native record alive. It is virtual, so a subclass
    /// can extend it.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }

    /// <summary>
    /// Replaces both pointers with no checks and no ownership change. Passing a non-null cptr with
    /// a null ptr turns the wrapper read-only, and any record previously owned is not freed here.
    /// </summary>
    internal unsafe void SetPointers(ON_MassProperties* cptr, ON_MassProperties* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
    {
      // The flag matters only while m_ptr is non-null, since both dispose paths test the two
      // together.
      m_bDoDelete = on;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
    {
      // Attaches a pointer only when the wrapper has neither pointer yet and ptr is non-zero;
      // otherwise it changes nothing and returns false. For example, on an empty wrapper a call
      // with bConstOnly true sets m_cptr, leaves m_ptr null and returns true, and a second call
      // returns false because m_cptr is now set.
      if ((m_cptr == (null) && m_ptr == (null)) && ptr != System.IntPtr.Zero)
      {
        m_cptr = (ON_MassProperties*)ptr.ToPointer();
        if (!bConstOnly)
        {
          // m_ptr gets the same address, making the wrapper writable, only when bConstOnly is
          // false. Ownership is not changed by this method.
          m_ptr = (ON_MassProperties*)ptr.ToPointer();
        }
        return true;
      }
      return false;
    }

    protected void SetOwnerReference(object owner)
    {
      // Only replaces the kept reference; the pointers and m_bDoDelete are unaffected.
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Gets the native memory pointer hold by this instance. This should only
    /// be used for passing to native functions that do not modify the memory.
    /// </summary>
    /// <returns>The native pointer.</returns>
    public unsafe System.IntPtr InternalPointer
    {
      get
      {
        // Built from m_cptr, so read-only wrappers also return their address, and after disposal
        // the result is IntPtr.Zero.
        System.IntPtr rc = new System.IntPtr((void*)m_cptr);
        return rc;
      }
    }

    /// <summary>
    /// Releases the native object if this wrapper owns it and calls
    /// "GC.SuppressFinalize".
    /// </summary>
    private unsafe void DoHandleDispose()
    {
      // Deletion is keyed on m_ptr rather than m_cptr, so a read-only wrapper never frees memory.
      // Deletion is also skipped while ON_MassProperties.g_InShutDown is true.
      ON_MassProperties* ptr = this.m_ptr;
      // Only delete the memory if
      //   1) a non-const instance of the C# wrapper class has
      //      not transferred the ownership away
      //   2) The destructor of the wrapped object has not
      //      already been called.
      //   3) If this ON_MassProperties instance owns the underlying
      //      instance the desstructor should be called
      if (ptr != (null) && m_bDoDelete && ON_MassProperties.g_InShutDown == false)
      {
        ON_MassProperties* native_pointer = ptr;
        // The destructor entry point runs first and the delete entry point second, both on the
        // same address. The constructor's failure path calls only delete, because there the
        // Internal call threw before completing.
        ON_MassProperties.ON_MassProperties_destructor(native_pointer);
        ON_MassProperties.ON_MassProperties_delete(native_pointer);
      }
      // Set these fields to zero so any subsequent calls to this method,
      // or attempts to finalize this wrapper class will not find these
      // set
      m_bDoDelete = false;
      // Nulling both pointers and the flag makes a repeated Dispose find m_ptr null and do
      // nothing, and makes a later InternalPointer return zero.
      m_ptr = (null);
      m_cptr = (null);
      // Finalization is suppressed here as well as in the public Dispose, so every route into
      // Dispose(true) skips the finalizer.
      System.GC.SuppressFinalize(this);
    }

    /// <summary>
    /// Shares the same logic as <c>DoHandleDispose</c> with the
    /// exception that it does not call GC.SuppressFinalize.
    /// </summary>
    private unsafe void DoFinalize()
    {
      // Uses the same ownership test and release as DoHandleDispose and is reached through
      // Dispose(false), but it leaves the finalization state alone.
      ON_MassProperties* ptr = this.m_ptr;
      if (ptr != (null) && m_bDoDelete && ON_MassProperties.g_InShutDown == false)
      {
        ON_MassProperties* native_pointer = ptr;
        ON_MassProperties.ON_MassProperties_destructor(native_pointer);
        ON_MassProperties.ON_MassProperties_delete(native_pointer);
      }
      m_bDoDelete = false;
      m_ptr = (null);
      m_cptr = (null);
    }

    /// <summary>
    /// Returns an OnMassProperties instance which wraps a native memory pointer
    /// and supplies metadata on how to manage the memory (should the memory
    /// block question be deleted by the .NET garbage collector). Typically
    /// this function will be called to construct an OnMassProperties object
    /// which will wrap up a memory resource first created in C++ code; e.g.,
    /// as an out parameter to a function.
    /// </summary>
    /// <param name="ptr">The native pointer to wrap.</param>
    /// <param name="isConst">Should the memory block be treated as const (read
    ///  only).</param>
    /// <param name="doDelete">Should the memory block be passed to a native
    ///  delete operation when disposed of.</param>
    /// <param name="owner">An owner represents the underlying instance that's memory
    ///  block <c>ptr</c> is nested inside.</param>
    /// <returns>The constructed wrapper instance</returns>
    ///
    /// !!!WARNING!!!
    /// This function is for internal C++/CLI library use only. The function could change, or worse yet, vanish, in the next release.
    /// !!!End WARNING!!!
    public static unsafe OnMassProperties WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
    {
      // A zero pointer yields null rather than a wrapper, so callers must check the result.
      if (ptr == System.IntPtr.Zero)
      {
        return null;
      }
      else
      {
        // When isConst is true, doDelete is ignored. The read-only wrapper never
        // deletes the object but keeps the owner reachable.
        if (isConst)
        {
          // The (pointer, object owner) overload creates a
          // read-only wrapper that keeps the owner.
          return new OnMassProperties((ON_MassProperties*)ptr.ToPointer(), owner);
        }
        else
        {
          // The writable path keeps both the owner reference and the caller's doDelete choice.
          return new OnMassProperties((ON_MassProperties*)ptr.ToPointer(),
            doDelete, owner);
        }
      }
    }

    /// <summary>
    /// Returns an OnMassProperties instance which wraps a native memory pointer
    /// and supplies metadata on how to manage the memory (should the memory
    /// block question be deleted by the .NET garbage collector). Typically
    /// this function will be called to construct an OnMassProperties object
    /// which will wrap up a memory resource first created in C++ code; e.g.,
    /// as an out parameter to a function.
    /// </summary>
    /// <param name="ptr">The native pointer to wrap.</param>
    /// <param name="isConst">Should the memory block be treated as const (read
    ///  only).</param>
    /// <param name="doDelete">Should the memory block be passed to a native
    ///  delete operation when disposed of.</param>
    /// <returns>The constructed wrapper instance</returns>
    ///
    /// !!!WARNING!!!
    /// This function is for internal C++/CLI library use only. The function could change, or worse yet, vanish, in the next release.
    /// !!!End WARNING!!!
    public static unsafe OnMassProperties WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
    {
      // Follows the same rules as the four-argument overload but keeps no owner, so when the
      // record is not owned the caller must keep it alive by other means.
      if (ptr == System.IntPtr.Zero)
      {
        return null;
      }
      else
      {
        // isConst true again ignores doDelete and gives a read-only, non-owning wrapper.
        if (isConst)
        {
          return new OnMassProperties((ON_MassProperties*)ptr.ToPointer(), null);
        }
        else
        {
          return new OnMassProperties((ON_MassProperties*)ptr.ToPointer(), doDelete, null);
        }
      }
    }

    /// <summary>
    /// Each field property below reads through m_cptr and writes through m_ptr at a fixed byte
    /// offset into the native record, and a write throws ConstException naming the property when
    /// m_ptr is null. This one is the 32-bit integer at offset 0.
    /// </summary>
    public unsafe System.Int32 m_mass_type
    {
      get
      {
        return *((System.Int32*)m_cptr);
      }
      set
      {
        // The setter copies m_ptr into a local, rejects null with ConstException, and only then
        // writes the 4 bytes at offset 0, so no write ever reaches a read-only wrapper's record.
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_mass_type");
        }
        *((System.Int32*)ptr) = value;
      }
    }

    /// <summary>
    /// The second 32-bit integer sits at offset 4, directly after the one at offset 0.
    /// </summary>
    public unsafe System.Int32 m__reserved
    {
      get
      {
        // Reads the 4 bytes at m_cptr plus 4 as an Int32.
        return *((System.Int32*)((nint)m_cptr + 4));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m__reserved");
        }
        *((System.Int32*)((nint)ptr + 4)) = value;
      }
    }

    /// <summary>
    /// Eight one-byte flags follow at offsets 8 through 15. Each getter reads the raw byte and
    /// treats any non-zero value as true, while the setter stores a System.Boolean into that same
    /// byte.
    /// </summary>
    public unsafe bool m_bValidMass
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *((byte*)((nint)m_cptr + 8)) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_bValidMass");
        }
        *((System.Boolean*)((nint)ptr + 8)) = value;
      }
    }

    public unsafe bool m_bValidCentroid
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *((byte*)((nint)m_cptr + 9)) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_bValidCentroid");
        }
        *((System.Boolean*)((nint)ptr + 9)) = value;
      }
    }

    public unsafe bool m_bValidFirstMoments
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *((byte*)((nint)m_cptr + 10)) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_bValidFirstMoments");
        }
        *((System.Boolean*)((nint)ptr + 10)) = value;
      }
    }

    public unsafe bool m_bValidSecondMoments
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *((byte*)((nint)m_cptr + 11)) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_bValidSecondMoments");
        }
        *((System.Boolean*)((nint)ptr + 11)) = value;
      }
    }

    public unsafe bool m_bValidProductMoments
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *((byte*)((nint)m_cptr + 12)) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_bValidProductMoments");
        }
        *((System.Boolean*)((nint)ptr + 12)) = value;
      }
    }

    /// <summary>
    /// The three reserved flags use the same one-byte pattern at offsets 13, 14 and 15, which
    /// completes the 8-byte block before the doubles.
    /// </summary>
    public unsafe bool m__bReserved1
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *((byte*)((nint)m_cptr + 13)) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m__bReserved1");
        }
        *((System.Boolean*)((nint)ptr + 13)) = value;
      }
    }

    public unsafe bool m__bReserved2
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *((byte*)((nint)m_cptr + 14)) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m__bReserved2");
        }
        *((System.Boolean*)((nint)ptr + 14)) = value;
      }
    }

    public unsafe bool m__bReserved3
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get
      {
        return *((byte*)((nint)m_cptr + 15)) != 0;
      }
      [param: MarshalAs(UnmanagedType.U1)]
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m__bReserved3");
        }
        *((System.Boolean*)((nint)ptr + 15)) = value;
      }
    }

    /// <summary>
    /// The doubles start at offset 16, which is 4 + 4 bytes of integers plus 8 one-byte flags. From
    /// here each double sits 8 bytes past the previous one, and each value is followed by its _err
    /// companion.
    /// </summary>
    public unsafe System.Double m_mass
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 16));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_mass");
        }
        *((System.Double*)((nint)ptr + 16)) = value;
      }
    }

    public unsafe System.Double m_mass_err
    {
      get
      {
        // m_mass_err sits 8 bytes after m_mass, at offset 24.
        return *((System.Double*)((nint)m_cptr + 24));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_mass_err");
        }
        *((System.Double*)((nint)ptr + 24)) = value;
      }
    }

    public unsafe System.Double m_x0
    {
      get
      {
        // As an example of the stride, m_x0 is the third double, so its offset is 16 + 2 × 8 = 32,
        // and m_x0_err follows at 40.
        return *((System.Double*)((nint)m_cptr + 32));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_x0");
        }
        *((System.Double*)((nint)ptr + 32)) = value;
      }
    }

    public unsafe System.Double m_x0_err
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 40));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_x0_err");
        }
        *((System.Double*)((nint)ptr + 40)) = value;
      }
    }

    public unsafe System.Double m_y0
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 48));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_y0");
        }
        *((System.Double*)((nint)ptr + 48)) = value;
      }
    }

    public unsafe System.Double m_y0_err
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 56));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_y0_err");
        }
        *((System.Double*)((nint)ptr + 56)) = value;
      }
    }

    public unsafe System.Double m_z0
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 64));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_z0");
        }
        *((System.Double*)((nint)ptr + 64)) = value;
      }
    }

    public unsafe System.Double m_z0_err
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 72));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_z0_err");
        }
        *((System.Double*)((nint)ptr + 72)) = value;
      }
    }

    /// <summary>
    /// The m_world_ group begins at offset 80, after m_mass and the three coordinate pairs: 16 + 8
    /// × 8 = 80.
    /// </summary>
    public unsafe System.Double m_world_x
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 80));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_world_x");
        }
        *((System.Double*)((nint)ptr + 80)) = value;
      }
    }

    public unsafe System.Double m_world_x_err
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 88));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_world_x_err");
        }
        *((System.Double*)((nint)ptr + 88)) = value;
      }
    }

    public unsafe System.Double m_world_y
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 96));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_world_y");
        }
        *((System.Double*)((nint)ptr + 96)) = value;
      }
    }

    public unsafe System.Double m_world_y_err
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 104));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_world_y_err");
        }
        *((System.Double*)((nint)ptr + 104)) = value;
      }
    }

    public unsafe System.Double m_world_z
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 112));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_world_z");
        }
        *((System.Double*)((nint)ptr + 112)) = value;
      }
    }

    public unsafe System.Double m_world_z_err
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 120));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_world_z_err");
        }
        *((System.Double*)((nint)ptr + 120)) = value;
      }
    }

    /// <summary>
    /// m_world_xx is the fifteenth double, at 16 + 14 × 8 = 128. Its error value follows at 136.
    /// </summary>
    public unsafe System.Double m_world_xx
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 128));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_world_xx");
        }
        *((System.Double*)((nint)ptr + 128)) = value;
      }
    }

    public unsafe System.Double m_world_xx_err
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 136));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_world_xx_err");
        }
        *((System.Double*)((nint)ptr + 136)) = value;
      }
    }

    public unsafe System.Double m_world_yy
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 144));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_world_yy");
        }
        *((System.Double*)((nint)ptr + 144)) = value;
      }
    }

    public unsafe System.Double m_world_yy_err
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 152));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_world_yy_err");
        }
        *((System.Double*)((nint)ptr + 152)) = value;
      }
    }

    public unsafe System.Double m_world_zz
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 160));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_world_zz");
        }
        *((System.Double*)((nint)ptr + 160)) = value;
      }
    }

    public unsafe System.Double m_world_zz_err
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 168));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_world_zz_err");
        }
        *((System.Double*)((nint)ptr + 168)) = value;
      }
    }

    public unsafe System.Double m_world_xy
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 176));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_world_xy");
        }
        *((System.Double*)((nint)ptr + 176)) = value;
      }
    }

    public unsafe System.Double m_world_xy_err
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 184));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_world_xy_err");
        }
        *((System.Double*)((nint)ptr + 184)) = value;
      }
    }

    public unsafe System.Double m_world_yz
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 192));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_world_yz");
        }
        *((System.Double*)((nint)ptr + 192)) = value;
      }
    }

    public unsafe System.Double m_world_yz_err
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 200));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_world_yz_err");
        }
        *((System.Double*)((nint)ptr + 200)) = value;
      }
    }

    public unsafe System.Double m_world_zx
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 208));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_world_zx");
        }
        *((System.Double*)((nint)ptr + 208)) = value;
      }
    }

    public unsafe System.Double m_world_zx_err
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 216));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_world_zx_err");
        }
        *((System.Double*)((nint)ptr + 216)) = value;
      }
    }

    /// <summary>
    /// The m_ccs_ group repeats the six value-and-error pairs of the m_world_ group (xx, yy, zz,
    /// xy, yz and zx) starting at offset 224.
    /// </summary>
    public unsafe System.Double m_ccs_xx
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 224));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_ccs_xx");
        }
        *((System.Double*)((nint)ptr + 224)) = value;
      }
    }

    public unsafe System.Double m_ccs_xx_err
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 232));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_ccs_xx_err");
        }
        *((System.Double*)((nint)ptr + 232)) = value;
      }
    }

    public unsafe System.Double m_ccs_yy
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 240));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_ccs_yy");
        }
        *((System.Double*)((nint)ptr + 240)) = value;
      }
    }

    public unsafe System.Double m_ccs_yy_err
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 248));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_ccs_yy_err");
        }
        *((System.Double*)((nint)ptr + 248)) = value;
      }
    }

    public unsafe System.Double m_ccs_zz
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 256));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_ccs_zz");
        }
        *((System.Double*)((nint)ptr + 256)) = value;
      }
    }

    public unsafe System.Double m_ccs_zz_err
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 264));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_ccs_zz_err");
        }
        *((System.Double*)((nint)ptr + 264)) = value;
      }
    }

    public unsafe System.Double m_ccs_xy
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 272));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_ccs_xy");
        }
        *((System.Double*)((nint)ptr + 272)) = value;
      }
    }

    public unsafe System.Double m_ccs_xy_err
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 280));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_ccs_xy_err");
        }
        *((System.Double*)((nint)ptr + 280)) = value;
      }
    }

    public unsafe System.Double m_ccs_yz
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 288));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_ccs_yz");
        }
        *((System.Double*)((nint)ptr + 288)) = value;
      }
    }

    public unsafe System.Double m_ccs_yz_err
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 296));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_ccs_yz_err");
        }
        *((System.Double*)((nint)ptr + 296)) = value;
      }
    }

    public unsafe System.Double m_ccs_zx
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 304));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_ccs_zx");
        }
        *((System.Double*)((nint)ptr + 304)) = value;
      }
    }

    public unsafe System.Double m_ccs_zx_err
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 312));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m_ccs_zx_err");
        }
        *((System.Double*)((nint)ptr + 312)) = value;
      }
    }

    /// <summary>
    /// Eight reserved doubles fill offsets 320 through 376, so the last field ends 384 bytes into
    /// the record.
    /// </summary>
    public unsafe System.Double m__reserved1
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 320));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m__reserved1");
        }
        *((System.Double*)((nint)ptr + 320)) = value;
      }
    }

    public unsafe System.Double m__reserved2
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 328));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m__reserved2");
        }
        *((System.Double*)((nint)ptr + 328)) = value;
      }
    }

    public unsafe System.Double m__reserved3
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 336));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m__reserved3");
        }
        *((System.Double*)((nint)ptr + 336)) = value;
      }
    }

    public unsafe System.Double m__reserved4
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 344));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m__reserved4");
        }
        *((System.Double*)((nint)ptr + 344)) = value;
      }
    }

    public unsafe System.Double m__reserved5
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 352));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m__reserved5");
        }
        *((System.Double*)((nint)ptr + 352)) = value;
      }
    }

    public unsafe System.Double m__reserved6
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 360));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m__reserved6");
        }
        *((System.Double*)((nint)ptr + 360)) = value;
      }
    }

    public unsafe System.Double m__reserved7
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 368));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m__reserved7");
        }
        *((System.Double*)((nint)ptr + 368)) = value;
      }
    }

    public unsafe System.Double m__reserved8
    {
      get
      {
        return *((System.Double*)((nint)m_cptr + 376));
      }
      set
      {
        ON_MassProperties* ptr = m_ptr;
        if (ptr == (null))
        {
          throw new ConstException("OnMassProperties", "property_m__reserved8");
        }
        *((System.Double*)((nint)ptr + 376)) = value;
      }
    }

    /// <summary>
    /// Needs a writable wrapper: it throws ConstException on a read-only one before any native call
    /// is made.
    /// </summary>
    public unsafe void Create()
    {
      ON_MassProperties* ptr = m_ptr;
      if (ptr == (null))
      {
        throw new ConstException("OnMassProperties", "Create");
      }
      // The native Create acts on m_ptr, which is the same record that every property reads
      // through m_cptr.
      ON_MassProperties.ON_MassProperties_Create(ptr);
    }

    public unsafe void Dump(ref MIROZO.OpenNURBS.OnTextLog dump)
    {
      // Passes the log's own m_ptr. The ref parameter is never reassigned, so the caller's
      // variable is unchanged, and dump must be non-null for m_ptr to be read.
      ON_MassProperties.ON_MassProperties_Dump(m_cptr, dump.m_ptr);
    }

    public unsafe double Length()
    {
      // Length, Area and Volume only read through m_cptr, so they also work on read-only wrappers,
      // and each returns the native result unchanged.
      double rc = ON_MassProperties.ON_MassProperties_Length(m_cptr);
      return rc;
    }

    public unsafe double Area()
    {
      double rc = ON_MassProperties.ON_MassProperties_Area(m_cptr);
      return rc;
    }

    public unsafe double Volume()
    {
      double rc = ON_MassProperties.ON_MassProperties_Volume(m_cptr);
      return rc;
    }

    public unsafe MIROZO.OpenNURBS.OnMatrix WorldCoordIntertiaMatrix()
    {
      // A null second argument leaves the native side to supply the matrix. A null result is
      // returned as null, and any other result is wrapped in a new OnMatrix built with true and no
      // owner.
      ON_Matrix* ret = ON_MassProperties.ON_MassProperties_Internal_WorldCoordIntertiaMatrix(m_cptr, null);
      if (ret == (null))
      {
        return null;
      }
      return new OnMatrix(ret, true, null);
    }

    public unsafe MIROZO.OpenNURBS.OnMatrix WorldCoordIntertiaMatrix(MIROZO.OpenNURBS.OnMatrix matrix)
    {
      ON_Matrix* input_arg = (null);
      if (matrix != null)
      {
        // A null matrix is passed on as a null pointer, which makes this overload behave like the
        // parameterless one.
        input_arg = matrix.m_ptr;
      }
      ON_Matrix* ret = ON_MassProperties.ON_MassProperties_Internal_WorldCoordIntertiaMatrix(m_cptr, input_arg);
      if (ret == (null))
      {
        return null;
      }
      // When the native call returns the same pointer it was given, the caller's own wrapper is
      // returned, so one native matrix never gets a second OnMatrix wrapper from this call.
      if (input_arg == ret)
      {
        return ((matrix));
      }
      return new OnMatrix(ret, true, null);
    }

    public unsafe MIROZO.OpenNURBS.OnMatrix CentroidCoordIntertiaMatrix()
    {
      // Follows the same pattern as WorldCoordIntertiaMatrix, using the centroid-coordinate entry
      // point.
      ON_Matrix* ret = ON_MassProperties.ON_MassProperties_Internal_CentroidCoordIntertiaMatrix(m_cptr, null);
      if (ret == (null))
      {
        return null;
      }
      return new OnMatrix(ret, true, null);
    }

    public unsafe MIROZO.OpenNURBS.OnMatrix CentroidCoordIntertiaMatrix(MIROZO.OpenNURBS.OnMatrix matrix)
    {
      ON_Matrix* input_arg = (null);
      if (matrix != null)
      {
        input_arg = matrix.m_ptr;
      }
      ON_Matrix* ret = ON_MassProperties.ON_MassProperties_Internal_CentroidCoordIntertiaMatrix(m_cptr, input_arg);
      if (ret == (null))
      {
        return null;
      }
      // The comparison order is reversed from the world-coordinate overload, but the rule is the
      // same: an echoed pointer returns the caller's matrix.
      if (ret == input_arg)
      {
        return ((matrix));
      }
      return new OnMatrix(ret, true, null);
    }

    protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
    {
      // disposing is true when called from the public Dispose. false takes the DoFinalize path,
      // which releases the record the same way without touching the finalizer state.
      if (disposing)
        DoHandleDispose();
      else
      {
        DoFinalize();
      }
    }

    public void Dispose()
    {
      // DoHandleDispose has already suppressed finalization, but this call still ensures it if a
      // derived class overrides Dispose(bool) without calling the base.
      Dispose(true);
      System.GC.SuppressFinalize(this);
    }

    public unsafe On3dPoint Centroid()
    {
      // Each query from here allocates a fresh managed result, passes its m_ptr to a Module1
      // function as the output target along with m_cptr, and returns it. Read-only wrappers can
      // therefore use these queries, and each call hands back a new object.
      On3dPoint rc = new On3dPoint();
      Module1.ON_MassProperties_Centroid(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe On3dVector WorldCoordFirstMoments()
    {
      On3dVector rc = new On3dVector();
      Module1.ON_MassProperties_WorldCoordFirstMoments(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe On3dVector WorldCoordSecondMoments()
    {
      // Uses a fresh On3dVector as the output target, following the same pattern as Centroid.
      On3dVector rc = new On3dVector();
      Module1.ON_MassProperties_WorldCoordSecondMoments(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe On3dVector WorldCoordMomentsOfInertia()
    {
      On3dVector rc = new On3dVector();
      Module1.ON_MassProperties_WorldCoordMomentsOfInertia(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe On3dVector WorldCoordRadiiOfGyration()
    {
      On3dVector rc = new On3dVector();
      Module1.ON_MassProperties_WorldCoordRadiiOfGyration(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe bool WorldCoordPrincipalMoments(ref double pxx, ref On3dVector Ax, ref double pyy, ref On3dVector Ay, ref double pzz, ref On3dVector Az)
    {
      // The doubles are passed by reference so the native call can set them, but the vectors pass
      // only their m_ptr, so it writes into the caller's existing vector objects. Each vector must
      // be non-null, and the native boolean result is returned as is.
      return Module1.ON_MassProperties_WorldCoordPrincipalMoments(m_cptr, ref pxx, Ax.m_ptr, ref pyy, Ay.m_ptr, ref pzz, Az.m_ptr);
    }

    public unsafe On3dVector CentroidCoordSecondMoments()
    {
      On3dVector rc = new On3dVector();
      Module1.ON_MassProperties_CentroidCoordSecondMoments(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe On3dVector CentroidCoordMomentsOfInertia()
    {
      On3dVector rc = new On3dVector();
      Module1.ON_MassProperties_CentroidCoordMomentsOfInertia(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe On3dVector CentroidCoordRadiiOfGyration()
    {
      On3dVector rc = new On3dVector();
      Module1.ON_MassProperties_CentroidCoordRadiiOfGyration(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe bool CentroidCoordPrincipalMoments(ref double pxx, ref On3dVector Ax, ref double pyy, ref On3dVector Ay, ref double pzz, ref On3dVector Az)
    {
      // Follows the same calling rules as WorldCoordPrincipalMoments, using the
      // centroid-coordinate entry point.
      return Module1.ON_MassProperties_CentroidCoordPrincipalMoments(m_cptr, ref pxx, Ax.m_ptr, ref pyy, Ay.m_ptr, ref pzz, Az.m_ptr);
    }
  } // End OnMassProperties class
} // End namespace
