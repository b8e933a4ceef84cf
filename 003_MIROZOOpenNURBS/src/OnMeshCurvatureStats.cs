using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// The ON_MeshCurvatureStats class is used to record statistics about the
  /// curvature of a mesh.
  /// </summary>
  public class OnMeshCurvatureStats : IDisposable, IOnMeshCurvatureStats
  {
    /// <summary>
    /// Non-Const pointer to native unmanaged ON_MeshCurvatureStats class instance.
    /// </summary>
    internal unsafe ON_MeshCurvatureStats* m_ptr;
    /// <summary>
    /// Const pointer to native unmanaged ON_MeshCurvatureStats class instance.
    /// </summary>
    internal unsafe ON_MeshCurvatureStats* m_cptr;
    /// <summary>
    /// Managed C# object that must not be destructed
    ///     as long as this instance requires the native 
    ///     unmanaged counterpart.
    /// </summary>
    internal object m_pOwnerObject;
    /// <summary>
    /// If true, m_ptr will be deleted when this instance is disposed
    /// </summary>
    internal bool m_bDoDelete;

    #region native class constructors/destructor
    /// <summary>
    /// Constructs a C# instance and native unmanaged ON_MeshCurvatureStats class instance.
    /// </summary>
    /// <remarks>
    /// see Dispose()
    /// </remarks>
    public unsafe OnMeshCurvatureStats()
    {
      // Ownership is claimed before allocation, so disposal deletes the native object this
      // constructor creates.
      m_bDoDelete = true;
      // A 64-byte block, matching the last field used: the interval at offset 48 spans two doubles
      // and ends at 64.
      ON_MeshCurvatureStats* mem = (ON_MeshCurvatureStats*)Module1.@new(64U);
      bool success = false;
      try
      {
        // A null allocation leaves m_ptr null, so the instance is read-only and setters throw
        // ConstException.
        if(mem != null)
          m_ptr = Module1.ON_MeshCurvatureStats_New(mem);
        success = true;
      }
      finally
      {
        // Frees the raw block if the native constructor throws, because m_ptr was never assigned.
        if(!success)
          Module1.delete(mem);
      }
      m_cptr = m_ptr;
    }

    /// <summary>
    /// Constructs a C# instance and native unmanaged ON_MeshCurvatureStats class instance.
    /// </summary>
    /// <remarks>
    /// see Dispose()
    /// </remarks>
    public unsafe OnMeshCurvatureStats(IOnMeshCurvatureStats other)
    {
      // The cast throws InvalidCastException for any other IOnMeshCurvatureStats implementation,
      // and a null other throws on the field access below.
      OnMeshCurvatureStats other_ = (OnMeshCurvatureStats)other;
      m_bDoDelete = true;
      // The source is read through its const pointer, so a read-only wrapper can still be copied.
      ON_MeshCurvatureStats* otherPtr = other_.m_cptr;
      ON_MeshCurvatureStats* mem = (ON_MeshCurvatureStats*)Module1.@new(64U);
      bool success = false;
      try
      {
        if(mem != null)
          m_ptr = Module1.ON_MeshCurvatureStats_New(mem, otherPtr);
        success = true;
      }
      finally
      {
        if(!success)
          Module1.delete(mem);
      }
      m_cptr = m_ptr;
    }

    /// <summary>
    /// This constructor does not construct a native unmanaged ON_MeshCurvatureStats class instance.
    /// </summary>
    /// <remarks>
    /// see Dispose()
    /// </remarks>
    protected unsafe OnMeshCurvatureStats(System.ValueType s)
    {
      // Both pointers start null so a subclass can attach a native object once through
      // SetNativePointers.
      m_ptr = null;  // mark uninitialized ... only for sub class use
      m_cptr = null;
    }

    /// <summary>
    /// This constructor does not construct a native unmanaged ON_MeshCurvatureStats class instance.
    /// </summary>
    internal unsafe OnMeshCurvatureStats(ON_MeshCurvatureStats* ptr, object owner) // with Owner 
    {
      // Read-only wrapper: m_ptr is null, so setters and mutating methods throw and Dispose
      // deletes nothing.
      m_cptr = ptr;   // const pointer to native m_object
      m_ptr = null;  // mark uninitialized ... only for sub class use
      m_bDoDelete = false;  
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// This constructor does not construct a native unmanaged ON_MeshCurvatureStats class instance.
    /// </summary>
    internal unsafe OnMeshCurvatureStats(ON_MeshCurvatureStats* ptr, [MarshalAs(UnmanagedType.I1)] bool handleDelete)
    {
      // With handleDelete false, Dispose only clears the pointers and leaves the native object
      // alive.
      m_bDoDelete = handleDelete;
      m_ptr = ptr;   // non-const pointer to native m_object
      m_cptr = ptr;  // const pointer to native m_object
      m_pOwnerObject = null;
    }

    /// <summary>
    /// This constructor does not construct a native unmanaged ON_MeshCurvatureStats class instance.
    /// </summary>
    internal unsafe OnMeshCurvatureStats(ON_MeshCurvatureStats* ptr, [MarshalAs(UnmanagedType.I1)] bool handleDelete, object owner) // with Owner 
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;   // non-const pointer to native m_object
      m_cptr = ptr;  // const pointer to native m_object
      m_pOwnerObject = owner;    
    }
    #endregion

    #region class tools for internal use
    /// <summary>
    /// After this call, Dispose leaves the native object alive for whoever took it over.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      this.m_bDoDelete = false;
    }

    internal unsafe void SetPointers(ON_MeshCurvatureStats* cptr, ON_MeshCurvatureStats* ptr)
    {
      m_cptr = cptr;   // const pointer to native m_object
      m_ptr = ptr;   // non-const pointer to native m_object
    }

    /// <summary>
    /// Derived classes may need to change the m_bDoDelete flag
    /// </summary>
    protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.I1)] bool on)
    {
      m_bDoDelete = on;
    }

    /// <summary>
    /// Succeeds only on a wrapper whose pointers are both null and with a non-zero ptr; otherwise
    /// it returns false and changes nothing.
    /// </summary>
    [return:MarshalAs(UnmanagedType.I1)] protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.I1)] bool bConstOnly)
    {
      if( null == m_cptr && null == m_ptr && ptr!=IntPtr.Zero )
      {
        m_cptr = (ON_MeshCurvatureStats*)ptr.ToPointer();
        if( !bConstOnly )
          m_ptr = (ON_MeshCurvatureStats*)ptr.ToPointer();
        return true;
      }
      return false;
    }

    protected void SetOwnerReference(object owner)
    {
      m_pOwnerObject = owner;
    }

    public unsafe IntPtr InternalPointer
    {
      get
      {
        IntPtr ptr = new IntPtr(m_cptr);
        return ptr;
      }
    }

    #endregion
    #region IDisposable
    private unsafe void NonVirtualDispose()
    {
      ON_MeshCurvatureStats* ptr = m_ptr;
      // Deletion keys off m_ptr, so const-only wrappers are never deleted.
      if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
      {
        // Avoid Opennurbs function calls after a program's
        // DLL_PROCESS_DETACH.
        ON_MeshCurvatureStats* tmp = ptr;
        // Runs the native destructor, then frees the raw block, mirroring the two-step
        // construction.
        Module1.ON_MeshCurvatureStats_Dtor(tmp);
        Module1.delete(tmp);
      }
      // Clearing the flag and pointers makes repeated Dispose calls no-ops.
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
      GC.SuppressFinalize(this);
    }

    /// <summary>
    /// Same teardown without suppressing finalization, for the Dispose(false) path.
    /// </summary>
    private unsafe void NonVirtualDispose1()
    {
      ON_MeshCurvatureStats* ptr = m_ptr;
      if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
      {
        // Avoid Opennurbs function calls after a program's
        // DLL_PROCESS_DETACH.
        ON_MeshCurvatureStats* tmp = ptr;
        Module1.ON_MeshCurvatureStats_Dtor(tmp);
        Module1.delete(tmp);
      }
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
    }

#region Converting raw intptr to instance - this method is used by the framework
    /// <summary>
    /// Converts native unmanaged class instance to a new C# instance.
    /// Returns NULL if the native instance is null.
    /// doDelete must be set true for CLR garbage collection control when the returned object
    /// instance destructor is called.
    /// </summary>
    public static unsafe OnMeshCurvatureStats WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.I1)] bool isConst, [MarshalAs(UnmanagedType.I1)] bool doDelete, object owner)
    {
      if( ptr == IntPtr.Zero )
        return null;
      // The const branch ignores doDelete, so the wrapper never deletes, but it keeps the
      // owner alive.
      return isConst ? new OnMeshCurvatureStats((ON_MeshCurvatureStats*)ptr.ToPointer(), owner) : new OnMeshCurvatureStats((ON_MeshCurvatureStats*)ptr.ToPointer(), doDelete, owner);
    }

    /// <summary>
    /// Converts native unmanaged class instance to a new C# instance.
    /// Returns NULL if the native instance is null.
    /// doDelete must be set true for CLR garbage collection control when the returned object
    /// instance destructor is called.
    /// </summary>
    public static unsafe OnMeshCurvatureStats WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.I1)] bool isConst, [MarshalAs(UnmanagedType.I1)] bool doDelete)
    {
      if( ptr == IntPtr.Zero )
        return null;
      return isConst ? new OnMeshCurvatureStats((ON_MeshCurvatureStats*)ptr.ToPointer(), null) : new OnMeshCurvatureStats((ON_MeshCurvatureStats*)ptr.ToPointer(), doDelete, null);
    }
    #endregion


    #endregion

    #region class properties
    /// <summary>
    /// Curvature statistics style.
    /// </summary>
    public unsafe OnEnumerations.curvature_style m_style
    {
      get
      {
        // This getter and its setter add 0 to a typed pointer, which is the same address as the
        // raw byte offset 0 used for the other fields.
        return ( (OnEnumerations.curvature_style)(*(int*)(m_cptr + 0)) );
      }
      set
      {
        ON_MeshCurvatureStats* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshCurvatureStats", "property_m_style");
        *(int*)(m_p + 0) = (int)value;
      }
    }

    /// <summary>
    /// First value used to mark curvature at curvature analysis "infinity" locations. 
    /// </summary>
    public unsafe double m_infinity
    {
      get
      {
        // The double sits at 8 because the int style field at 0 is padded to 8-byte alignment.
        return *(double*)((byte*)m_cptr + 8);
      }
      set
      {
        ON_MeshCurvatureStats* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshCurvatureStats", "property_m_infinity");
        *(double*)((byte*)m_p + 8) = value;
      }
    }

    /// <summary>
    /// Total count of curvature analysis "infinity" locations. 
    /// </summary>
    public unsafe int m_count_infinite
    {
      get
      {
        // The two counts are ints packed at 16 and 20, so m_mode starts at 24.
        return *(int*)((byte*)m_cptr + 16);
      }
      set
      {
        ON_MeshCurvatureStats* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshCurvatureStats", "property_m_count_infinite");
        *(int*)((byte*)m_p + 16) = value;
      }
    }

    /// <summary>
    /// Total count of values included in the absolute range and statistics (excluding curvature analysis "infinity" locations).
    /// </summary>
    public unsafe int m_count
    {
      get
      {
        return *(int*)((byte*)m_cptr + 20);
      }
      set
      {
        ON_MeshCurvatureStats* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshCurvatureStats", "property_m_count");
        *(int*)((byte*)m_p + 20) = value;
      }
    }

    /// <summary>
    /// Curvature analysis most common value (excluding curvature analysis "infinity" locations). 
    /// </summary>
    public unsafe double m_mode
    {
      get
      {
        return *(double*)((byte*)m_cptr + 24);
      }
      set
      {
        ON_MeshCurvatureStats* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshCurvatureStats", "property_m_mode");
        *(double*)((byte*)m_p + 24) = value;
      }
    }

    /// <summary>
    /// Curvature analysis average for posted values (excluding curvature analysis "infinity" locations). 
    /// </summary>
    public unsafe double m_average
    {
      get
      {
        return *(double*)((byte*)m_cptr + 32);
      }
      set
      {
        ON_MeshCurvatureStats* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshCurvatureStats", "property_m_average");
        *(double*)((byte*)m_p + 32) = value;
      }
    }

    /// <summary>
    /// Curvature analysis average deviation for posted values (excluding curvature analysis "infinity" locations). 
    /// </summary>
    public unsafe double m_adev
    {
      get
      {
        return *(double*)((byte*)m_cptr + 40);
      }
      set
      {
        ON_MeshCurvatureStats* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshCurvatureStats", "property_m_adev");
        *(double*)((byte*)m_p + 40) = value;
      }
    }

    unsafe IOnInterval IOnMeshCurvatureStats.m_range
    {
      get
      {
        // Explicit interface access always wraps the const pointer and passes this as owner, so
        // the interval keeps this wrapper alive.
        return new OnInterval((ON_Interval*)((byte*)m_cptr + 48), this);
      }
    }

    /// <summary>
    /// Curvature analysis domain for posted values (excluding curvature analysis "infinity" locations). 
    /// </summary>
    public unsafe OnInterval m_range
    {
      get
      {
        ON_MeshCurvatureStats* base_ptr = m_ptr;
        if (base_ptr == null)
          return new OnInterval((ON_Interval*)((byte*)m_cptr + 48), this);
        // The interval points into this object's memory. It must not delete it, and passing this
        // as owner keeps the stats alive while the interval is used.
        return new OnInterval((ON_Interval*)((byte*)base_ptr + 48), false, this);
      }
    }
    #endregion
    #region class methods
    /// <summary>
    /// Set all values to their default "empty" settings.
    /// </summary>
    public unsafe void Destroy()
    {
      ON_MeshCurvatureStats* m_p = m_ptr;
      if (m_p == null)
        throw new ConstException("OnMeshCurvatureStats", "Destroy");
      // Resets the values in place. The native object itself stays allocated and owned as before.
      Module1.ON_MeshCurvatureStats_Destroy(m_p);
    }

    /// <summary>
    /// As backstop in case destructor doesn't get called, we call
    /// this on mesh parameter destruction.
    /// </summary>
    public unsafe void EmergencyDestroy()
    {
      ON_MeshCurvatureStats* m_p = m_ptr;
      if (m_p == null)
        throw new ConstException("OnMeshCurvatureStats", "EmergencyDestroy");
      Module1.ON_MeshCurvatureStats_EmergencyDestroy(m_p);
    }

    /// <summary>
    /// Writes the referenced native unmanaged ON_MeshCurvatureStats class instance to the given archive.
    /// </summary>
    [return:MarshalAs(UnmanagedType.I1)] public unsafe bool Write(ref OnBinaryArchive arg1)
    {

      ON_BinaryArchive* m_p2 = arg1.m_ptr;

      // Writing only reads, so const wrappers can be saved.
      bool rc = Module1.ON_MeshCurvatureStats_Write(m_cptr, m_p2);
      return rc;
    }

    /// <summary>
    /// Reads from the given archive to the referenced native unmanaged ON_MeshCurvatureStats class instance.
    /// </summary>
    [return:MarshalAs(UnmanagedType.I1)] public unsafe bool Read(ref OnBinaryArchive arg1)
    {
      ON_MeshCurvatureStats* m_p = m_ptr;
      // Reading mutates the native object, so a const wrapper throws before the archive is
      // touched.
      if (m_p == null)
        throw new ConstException("OnMeshCurvatureStats", "Read");
      ON_BinaryArchive* m_p2 = arg1.m_ptr;

      bool rc = Module1.ON_MeshCurvatureStats_Read(m_p, m_p2);
      return rc;
    }

    #endregion
    #region Dispose & Finalizer
    /// <summary>
    /// Deallocates memory consumed by the C# object and its corresponding native ON_MeshCurvatureStats class.
    /// </summary>
    protected virtual void Dispose([MarshalAs(UnmanagedType.I1)] bool a)
    {
      // True comes from Dispose() and also suppresses finalization.
      if (a)
      {
        NonVirtualDispose();
      }
      else
      {
        NonVirtualDispose1();
      }
    }

    /// <summary>
    /// Deallocates memory consumed by the C# object and its corresponding native ON_MeshCurvatureStats class.
    /// <para>
    /// In most case manual calls to Dispose are not required.  Use Dispose when
    /// the objects you are creating take up large amounts of memory or will be 
    /// used with pinvoke code.  When you are done using the object call Dispose
    /// and working memory will be immediately returned to the system.
    /// </para>
    /// </summary>
    public void Dispose()
    {
      Dispose(true);
      GC.SuppressFinalize(this);
    }
    #endregion
  }
}
