using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Earth anchor point
  /// </summary>
  public class OnEarthAnchorPoint : IOnEarthAnchorPoint , IDisposable
  {
    #region methods
    /// <summary>
    /// Same pointer pair as the settings wrapper: m_ptr null marks a read-only view, and
    /// ConstPointer is used for every read.
    /// </summary>
    internal unsafe ON_EarthAnchorPoint* m_ptr;
    internal unsafe ON_EarthAnchorPoint* ConstPointer;
    internal object m_pOwnerObject;
    internal bool m_bDoDelete;

    /// <summary>
    ///  Default constructor
    /// </summary>
    public unsafe OnEarthAnchorPoint(
      )
    {
      m_bDoDelete = true;
      // 136 bytes must match the native struct; the field offsets below run up to 132 plus a
      // 4-byte string handle.
      ON_EarthAnchorPoint* mem = (ON_EarthAnchorPoint*)Module1.@new(136U);

     try {
        
        m_ptr = mem == null ? null : Module1.NonVirt_ON_EarthAnchorPoint_Constructor(mem);
    
      }catch {
        if( null != mem ) 
          Module1.delete(mem);
        throw ;
      }
      ConstPointer = m_ptr;
    }
    public unsafe OnEarthAnchorPoint (
      IOnEarthAnchorPoint other
      )
    {
      // The cast throws InvalidCastException if other is an IOnEarthAnchorPoint that is not an
      // OnEarthAnchorPoint.
      OnEarthAnchorPoint otherConvert = (OnEarthAnchorPoint)other;
      m_bDoDelete = true;
      ON_EarthAnchorPoint* otherPtr = otherConvert.ConstPointer;
      ON_EarthAnchorPoint* mem = (ON_EarthAnchorPoint*)Module1.@new(136U);

     try {
        
        // Copy-constructs a fresh native object from other's readable pointer, so this wrapper
        // owns an independent copy and frees it on dispose.
        m_ptr = mem == null ? null : Module1.NonVirt_ON_EarthAnchorPoint_Constructor(mem, otherPtr);
    
      }catch {
        if( null != mem ) 
          Module1.delete(mem);
        throw ;
      }
      ConstPointer = m_ptr;
    }
    protected unsafe OnEarthAnchorPoint (System.ValueType s)
    {
      m_ptr = (ON_EarthAnchorPoint*)0;
      ConstPointer = (ON_EarthAnchorPoint*)0;
    }
    internal unsafe OnEarthAnchorPoint(ON_EarthAnchorPoint* ptr, object owner)
    {
      ConstPointer = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }
    internal unsafe OnEarthAnchorPoint(ON_EarthAnchorPoint* ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      ConstPointer = ptr;
      m_pOwnerObject = null;
    }
    internal unsafe OnEarthAnchorPoint(ON_EarthAnchorPoint* ptr, bool handleDelete, object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      ConstPointer = ptr;
      m_pOwnerObject = owner;
    }
    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }
    internal unsafe void SetPointers(ON_EarthAnchorPoint* cptr, ON_EarthAnchorPoint* ptr)
    {
      ConstPointer = cptr;
      m_ptr = ptr;
    }
    protected void SetDoDeleteFlag( bool on )
    {
       m_bDoDelete = on;
    }
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      if( (ConstPointer == null) && (m_ptr == null) && (ptr != IntPtr.Zero) ) {
        ConstPointer = (ON_EarthAnchorPoint*)ptr.ToPointer();
        if( !bConstOnly )
          m_ptr = (ON_EarthAnchorPoint*)ptr.ToPointer();
        return true;
      }
      return false;
    }
    protected void SetOwnerReference(object owner) {  m_pOwnerObject = owner; }
    /// <summary>
    /// C++ In addition to being a read-only property, this member returns a
    /// nint not a Byte*.
    /// </summary>
    public unsafe IntPtr InternalPointer{
      get  { return new IntPtr(ConstPointer); }
    }
    private unsafe void DestroyInstance()
    {
      ON_EarthAnchorPoint* ptr = m_ptr;
      // Unlike the settings wrapper, the native destructor runs before the memory is freed, so the
      // strings the struct holds are released too.
      if (ptr != null && m_bDoDelete && !Module1.g_InShutDown) {
        Module1.NonVirt_ON_EarthAnchorPoint_m_ptr_SHIM_ON_EarthAnchorPoint_Dtor(ptr);
        Module1.delete(ptr);
        }
      m_bDoDelete = false;
      m_ptr = (ON_EarthAnchorPoint*)0;
      ConstPointer = (ON_EarthAnchorPoint*)0;
      GC.SuppressFinalize(this);    }
    /// <summary>
    /// Finalizer path; same release as DestroyInstance but without SuppressFinalize.
    /// </summary>
    private unsafe void C_Delete()
    {
      ON_EarthAnchorPoint* ptr = m_ptr;
      if (ptr != null && m_bDoDelete && !Module1.g_InShutDown) {
        Module1.NonVirt_ON_EarthAnchorPoint_m_ptr_SHIM_ON_EarthAnchorPoint_Dtor(ptr);
        Module1.delete(ptr);
        }
      m_bDoDelete = false;
      m_ptr = (ON_EarthAnchorPoint*)0;
      ConstPointer = (ON_EarthAnchorPoint*)0;}
    public static unsafe OnEarthAnchorPoint  WrapNativePointer( IntPtr ptr, bool isConst, bool doDelete, object owner )
    {
      // A zero pointer gives null rather than a wrapper around nothing.
      if( ptr == IntPtr.Zero ) return null;
      OnEarthAnchorPoint rc;
      if( isConst )
        rc = new OnEarthAnchorPoint((ON_EarthAnchorPoint*)ptr.ToPointer(), owner);
      else
        rc = new OnEarthAnchorPoint((ON_EarthAnchorPoint*)ptr.ToPointer(), doDelete, owner);
      return rc;
    }
    public static unsafe OnEarthAnchorPoint WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if( ptr==IntPtr.Zero ) return null;
      OnEarthAnchorPoint rc;
      if( isConst )
        rc = new OnEarthAnchorPoint((ON_EarthAnchorPoint*)ptr.ToPointer(), null);
      else
        rc = new OnEarthAnchorPoint((ON_EarthAnchorPoint*)ptr.ToPointer(), doDelete, null);
      return rc;
    }
    #endregion
    #region properties
    /// <summary>
    /// Location of m_model_basepoint in degrees north of the earth's equator.
    /// </summary>
    public unsafe double m_earth_basepoint_latitude
    {
      get { /*double*/
        double    retval = *(double*)((Byte*)ConstPointer + 0);
        return retval;}
      set { /*double*/
        ON_EarthAnchorPoint* ptr = m_ptr;
        if (((IntPtr)ptr)==IntPtr.Zero) throw new ConstException("OnEarthAnchorPoint","property_m_earth_basepoint_latitude");
        *(double*)((Byte*)ptr + 0) = value;}
    }
    /// <summary>
    /// Location of m_model_basepoint in degrees east of the prime meridian.
    /// </summary>
    public unsafe double m_earth_basepoint_longitude
    {
      get { /*double*/
        double    retval = *(double*)((Byte*)ConstPointer + 8);
        return retval;}
      set { /*double*/
        ON_EarthAnchorPoint* ptr = m_ptr;
        if (((IntPtr)ptr)==IntPtr.Zero) throw new ConstException("OnEarthAnchorPoint","property_m_earth_basepoint_longitude");
        *(double*)((Byte*)ptr + 8) = value;}
    }
    /// <summary>
    /// Elevation of m_model_basepoint in meters.
    /// Set to ON_UNSET_VALUE (>UnsetValue) to indicate an unset value.
    /// </summary>
    public unsafe double m_earth_basepoint_elevation
    {
      get { /*double*/
        // Elevation is at byte 16, after latitude at 0 and longitude at 8, each a double.
        double    retval = *(double*)((Byte*)ConstPointer + 16);
        return retval;}
      set { /*double*/
        ON_EarthAnchorPoint* ptr = m_ptr;
        if (((IntPtr)ptr)==IntPtr.Zero) throw new ConstException("OnEarthAnchorPoint","property_m_earth_basepoint_elevation");
        *(double*)((Byte*)ptr + 16) = value;}
    }
    /// <summary>
    /// If nonzero, the earth_basepoint_elevation is zero relative.
    /// </summary>
    public unsafe int m_earth_basepoint_elevation_zero
    {
      get { /*int*/
        // Int at byte 24; the point at 32 starts on the next 8-byte boundary.
        int    retval = *(int*)((Byte*)ConstPointer + 24);
        return retval;}
      set { /*int*/
        ON_EarthAnchorPoint* ptr = m_ptr;
        if (((IntPtr)ptr)==IntPtr.Zero) throw new ConstException("OnEarthAnchorPoint","property_m_earth_basepoint_elevation_zero");
        *(int*)((Byte*)ptr + 24) = value;}
    }
      /// <summary>
      /// Interface view always wraps the readable pointer, so the point it returns is read-only.
      /// </summary>
      unsafe IOn3dPoint IOnEarthAnchorPoint.m_model_basepoint
      {
        get { /*const ON_3dPoint&*/
          // Passing this as owner keeps this wrapper alive while the returned point refers into
          // its native memory.
          On3dPoint retval = new On3dPoint((ON_3dPoint*)((Byte*)ConstPointer + 32), this);
          return retval;}
      }
    public unsafe On3dPoint m_model_basepoint
    {
      get { /*const ON_3dPoint&*/
        ON_EarthAnchorPoint* ptr = m_ptr;
        // A read-only anchor point hands out a read-only point; a writable one hands out a
        // writable view that does not free the memory.
        if (((IntPtr)ptr)==IntPtr.Zero) {
        On3dPoint retval = new On3dPoint((ON_3dPoint*)((Byte*)ConstPointer + 32), this);
        return retval;
        }else{
        On3dPoint retval = new On3dPoint((ON_3dPoint*)((Byte*)ptr + 32), false, this);
        return retval;
        }}
    }
      unsafe IOn3dVector IOnEarthAnchorPoint.m_model_north
      {
        get { /*const ON_3dVector&*/
          // The north vector sits at byte 56, 24 bytes after the point at 32 (three doubles); east
          // follows at 80.
          On3dVector retval = new On3dVector((ON_3dVector*)((Byte*)ConstPointer + 56), this);
          return retval;}
      }
    public unsafe On3dVector m_model_north
    {
      get { /*const ON_3dVector&*/
        ON_EarthAnchorPoint* ptr = m_ptr;
        if (((IntPtr)ptr)==IntPtr.Zero) {
        On3dVector retval = new On3dVector((ON_3dVector*)((Byte*)ConstPointer + 56), this);
        return retval;
        }else{
        On3dVector retval = new On3dVector((ON_3dVector*)((Byte*)ptr + 56), false, this);
        return retval;
        }}
    }
      unsafe IOn3dVector IOnEarthAnchorPoint.m_model_east
      {
        get { /*const ON_3dVector&*/
          On3dVector retval = new On3dVector((ON_3dVector*)((Byte*)ConstPointer + 80), this);
          return retval;}
      }
    public unsafe On3dVector m_model_east
    {
      get { /*const ON_3dVector&*/
        ON_EarthAnchorPoint* ptr = m_ptr;
        if (((IntPtr)ptr)==IntPtr.Zero) {
        On3dVector retval = new On3dVector((ON_3dVector*)((Byte*)ConstPointer + 80), this);
        return retval;
        }else{
        On3dVector retval = new On3dVector((ON_3dVector*)((Byte*)ptr + 80), false, this);
        return retval;
        }}
    }
    /// <summary>
    /// Unique ON_UUID
    /// </summary>
    public unsafe Guid m_id
    {
      get { /*const ON_UUID*/
        // Copies the 16-byte id at offset 104 into a managed Guid, so later native changes do not
        // show in the returned value.
        System.Guid    retval = Module1.CopyFromON_UUID((_GUID*)((Byte*)ConstPointer + 104));
        return retval;}
    }
    public unsafe string m_name
    {
      get { /*const ON_wString&*/
        // Each string field is a 4-byte handle: name at 120, description 124, url 128, url tag
        // 132; the text is copied into a new managed string.
        string    retval = new string(Module1.ON_wString_GetString((ON_wString*)((Byte*)ConstPointer + 120)));
        return retval;}
    }
    public unsafe string m_description
    {
      get { /*const ON_wString&*/
        string    retval = new string(Module1.ON_wString_GetString((ON_wString*)((Byte*)ConstPointer + 124)));
        return retval;}
    }
    /// <summary>
    /// It's often useful to include a url for information about these points.
    /// If set, m_url is an http or https web address calling out a webpage
    /// or writeup about the earth anchor point. m_url_tag is used to identify
    /// a location within a webpage or document.
    /// </summary>
    public unsafe string m_url
    {
      get { /*const ON_wString&*/
        string    retval = new string(Module1.ON_wString_GetString((ON_wString*)((Byte*)ConstPointer + 128)));
        return retval;}
    }
    /// <summary>
    ///  bookmark tag on m_url for specific location in a webpage or document.
    /// </summary>
    public unsafe string m_url_tag
    {
      get { /*const ON_wString&*/
        string    retval = new string(Module1.ON_wString_GetString((ON_wString*)((Byte*)ConstPointer + 132)));
        return retval;}
    }
    #endregion
    #region delegates
    #endregion
    #region events
    /// <summary>
    /// Sets this this ON_EarthAnchorPoint to a default state.
    /// Set the scale to meters.
    /// Archival fields are set to their default values.
    /// ModelReferencePoint is set to (0,0,0)
    /// ModelCompass is a world axis plane.
    /// </summary>
    public unsafe void Default(
      )
    {
      ON_EarthAnchorPoint* ptr = m_ptr;
      if (((IntPtr)ptr)==IntPtr.Zero) throw new ConstException("OnEarthAnchorPoint","Default");
      // Resets the native object in place; throws on a read-only wrapper.
      Module1.NonVirt_ON_EarthAnchorPoint_ON_EarthAnchorPoint_Default_void(ptr);
    }
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Read( ref OnBinaryArchive arg1 )
    {
      ON_EarthAnchorPoint* ptr = m_ptr;
      if (((IntPtr)ptr)==IntPtr.Zero) throw new ConstException("OnEarthAnchorPoint","Read");
      ON_BinaryArchive* value1 = arg1.m_ptr;
      bool linkRetval = Module1.NonVirt_ON_EarthAnchorPoint_ON_EarthAnchorPoint_Read_bool_ON_BinaryArchive_ref_ON_EarthAnchorPoint(ptr, value1);
      return linkRetval;
    }
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Write(ref OnBinaryArchive arg1)
    {
      // Only reads this object, so it uses ConstPointer and works on read-only wrappers too.
      ON_BinaryArchive* value1 = arg1.m_ptr;
      bool linkRetval = Module1.NonVirt_ON_EarthAnchorPoint_ON_EarthAnchorPoint_Write_bool_const_ON_ref_ON_BinaryArchive_EarthAnchorPoint(ConstPointer, value1);
      return linkRetval;
    }
    /// <summary>
    /// Gets the model compass.The plane 
    /// has the axis derections correpsonding to east/back/up
    /// and its origin agrees with m_model_basepoint.
    /// </summary>
    /// <returns>
    ///     True if operation succeeds.
    /// </returns>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool GetModelCompass(
      ref OnPlane model_compass
      )
    {
      ON_Plane* value1;
      // The result is written into the native plane behind model_compass, so that wrapper must be
      // writable.
      value1 = model_compass.m_ptr;
      bool 
      retval = Module1.NonVirt_ON_EarthAnchorPoint_ON_EarthAnchorPoint_GetModelCompass_bool_const_plane_ref(ConstPointer, value1);
      return retval;
    }
    /// <summary>
    /// Get a transform that converts model coordinates to 
    /// earth centered coordinates.
    /// </summary>
    /// <param name="model_unit_system"> 
    /// (Like em.m_model_unit_system).
    /// 
    ///          </param>
    /// <param name="model_to_earth"> 
    /// a transform that maps from model coordinates to
    /// EarthCenteredEarthFixed coordinates (units are meters).
    /// If the transform cannot be calculated, an identity transform is returned.
    /// 
    ///          </param>
    /// <returns>
    ///     True if successful.
    /// </returns>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool GetModelToEarthXform(
      IOnUnitSystem model_unit_system,
      ref OnXform model_to_earth
      )
    {
      ON_UnitSystem* value1;
      ON_Xform* value2;
      // The cast throws InvalidCastException if the unit system is not an OnUnitSystem; only its
      // readable pointer is passed.
      value1 = ((OnUnitSystem)model_unit_system).m_cptr;
      // The transform is written through model_to_earth's writable pointer; on failure the native
      // call leaves an identity transform, per the summary.
      value2 = model_to_earth.m_ptr;
      bool 
      retval = Module1.NonVirt_ON_EarthAnchorPoint_ON_EarthAnchorPoint_GetModelToEarthXform_bool_const_ON_UnitSystem_const_ON_Xform_ref(ConstPointer, value1, value2);
      return retval;
    }
    protected virtual void
      Dispose
        (bool a)
    {if (a) {
// Dispose(true) also suppresses finalization inside DestroyInstance; the extra call in Dispose()
// is harmless.
DestroyInstance();
}else {
C_Delete();
}
}
    /// <summary>
    /// Explicit implementation required of interface
    /// </summary>
    public void Dispose()
    {
      Dispose(true);
      GC.SuppressFinalize(this);
    }
    #endregion
  }
}
