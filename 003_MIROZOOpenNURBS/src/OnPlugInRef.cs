/*
 * Wraps a native ON_PlugInRef object, which it either allocates through Module1 or borrows. It
 * exposes the object's fields as properties and passes Default, Read, Write and Dump through to
 * native calls. Two pointers are kept: m_cptr serves reads, and m_ptr serves writes. When m_ptr is
 * null the wrapper is a read-only view, and every setter, Default and Read throw ConstException.
 * m_bDoDelete decides whether disposal frees the native object; disposal nulls both pointers and
 * skips the native free while Module1.g_InShutDown is set.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
public unsafe class OnPlugInRef: IOnPlugInRef, IDisposable
{
  #region members
  /// <summary>
  /// Writable pointer, and the one disposal frees; it is null for read-only views.
  /// </summary>
  internal unsafe ON_PlugInRef* m_ptr;
  /// <summary>
  /// Pointer used by every getter and by Write and Dump; it equals m_ptr unless the wrapper is a
  /// read-only view.
  /// </summary>
  internal unsafe ON_PlugInRef* m_cptr;
  /// <summary>
  /// Held only as a reference, which keeps the owning object reachable for as long as this wrapper
  /// lives.
  /// </summary>
  internal object m_pOwnerObject;
  /// <summary>
  /// When false, disposal clears the pointers without freeing the native memory.
  /// </summary>
  internal bool m_bDoDelete;
  #endregion 

  #region constructors
  public OnPlugInRef()
  {
		m_bDoDelete = true;
		ON_PlugInRef* ptr = null;
		// 76 bytes are requested and the native constructor runs in place on them. If that
		// constructor throws, the finally block frees the raw block. A null allocation leaves both
		// pointers null.
		ON_PlugInRef* mem = (ON_PlugInRef*) Module1.@new((UInt32) 76);
		bool success = false;
		try {
			if (mem != null) ptr = Module1.ON_PlugInRef_New(mem);
			success = true;
		}
		finally {
			if (!success) {
				Module1.delete((void*) mem);
			}
		}
    m_ptr = ptr;
    m_cptr = ptr;
  }

  public OnPlugInRef(IOnPlugInRef other)
  {
    // Throws if other is null or is a different IOnPlugInRef implementation. Copying from m_cptr
    // lets a read-only view be copied into a new owned, writable object.
    OnPlugInRef other2 = (OnPlugInRef) other;
		m_bDoDelete = true;
		ON_PlugInRef* src = other2.m_cptr;
		ON_PlugInRef* ptr = null;
		ON_PlugInRef* mem = (ON_PlugInRef*) Module1.@new((UInt32) 76);
		bool success = false;
		try {
			if (mem != null) ptr = Module1.ON_PlugInRef_New(mem, src);
			success = true;
		}
		finally {
			if (!success) {
				Module1.delete((void*) mem);
			}
		}
    m_ptr = ptr;
    m_cptr = ptr;
  }

  /// <summary>
  /// Leaves both pointers null and m_bDoDelete false, for derived types that attach a pointer later
  /// through SetNativePointers.
  /// </summary>
  protected OnPlugInRef(System.ValueType s)
  {
    m_ptr = null;
    m_cptr = null;
  }

  /// <summary>
  /// Read-only view: m_ptr stays null, so setters throw and disposal never frees ptr.
  /// </summary>
  internal OnPlugInRef (ON_PlugInRef* ptr, object owner)
  {
    m_cptr = ptr;
    m_ptr = null;
    m_bDoDelete = false;
    m_pOwnerObject = owner;
  }

  internal OnPlugInRef (ON_PlugInRef* ptr, bool handleDelete)
  {
    m_bDoDelete = handleDelete;
    m_ptr = ptr;
    m_cptr = ptr;
    m_pOwnerObject = null;
  }

  internal OnPlugInRef(ON_PlugInRef* ptr, bool handleDelete, object owner)
  {
    m_bDoDelete = handleDelete;
    m_ptr = ptr;
    m_cptr = ptr;
    m_pOwnerObject = owner;
  }
  #endregion 

  /// <summary>
  /// Lets another holder take over freeing the object; the pointers stay usable.
  /// </summary>
  internal virtual void ReleaseOwnership()
  {
    m_bDoDelete = false;
  }
  /// <summary>
  /// Assigns both pointers directly, with no ownership change and no null check.
  /// </summary>
  internal unsafe void SetPointers(ON_PlugInRef* cptr, ON_PlugInRef* ptr) {
	m_cptr = cptr;
	m_ptr = ptr;
  }

  protected void SetDoDeleteFlag(bool on)
  {
    m_bDoDelete = on;
  }

  protected bool SetNativePointers(IntPtr ptr, bool bConstOnly)
  {
    bool rc = false;
		// Attaches only to a wrapper with no pointers yet. Example: on a wrapper built with the
		// ValueType constructor, a nonzero ptr with bConstOnly true returns true and leaves m_ptr
		// null, giving a read-only view.
		if( m_cptr==null && m_ptr==null && ptr!=IntPtr.Zero )
		{
			m_cptr = (ON_PlugInRef*)ptr.ToPointer();
		  if( !bConstOnly )
		    m_ptr = (ON_PlugInRef*)ptr.ToPointer();
			rc=true;
		}
    return rc;
  }

  protected void SetOwnerReference (object owner)
  {
    m_pOwnerObject = owner;
  }

  public unsafe IntPtr InternalPointer
  {
    get
    {
      // Returns the read pointer, so read-only views report a nonzero value; after disposal it is
      // IntPtr.Zero.
      IntPtr rc = new IntPtr(m_cptr);
      return rc;
    }
  }

#region methods
	/// <summary>
	/// Reached from Dispose(true). It frees only an owned, writable pointer, then resets state so
	/// that a second call does nothing.
	/// </summary>
	void ReallyDestroyInstance()
    {
		ON_PlugInRef * _ths = m_ptr;
	if( _ths!=null && m_bDoDelete )
	{
	    if( !Module1.g_InShutDown )
	    {

		Module1.ON_PlugInRef_ReallyDestroyInstance(_ths);
	      Module1.delete(_ths);
	    }
	}
      m_bDoDelete = false;
      m_ptr=null; m_cptr=null;
      GC.SuppressFinalize(this);
    }
    /// <summary>
    /// Finalizer path: the same steps as ReallyDestroyInstance but without GC.SuppressFinalize,
    /// since the object is already being finalized.
    /// </summary>
    void ReallyDestroyInstanceNoFinalize()
    {
	ON_PlugInRef * _ths = m_ptr;
	if( _ths!=null && m_bDoDelete )
	{
	    if( !Module1.g_InShutDown )
	    {

		Module1.ON_PlugInRef_ReallyDestroyInstance(_ths);
	      Module1.delete(_ths);
	    }
	}
      m_bDoDelete = false;
      m_ptr=null; m_cptr=null;
    }

	~OnPlugInRef()
    {
      Dispose(false);
    }

    /// <summary>
    /// A zero pointer yields null. With isConst set, doDelete is ignored, and the result
    /// is a read-only view that never frees the memory.
    /// </summary>
    public static OnPlugInRef WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if( ptr == IntPtr.Zero )
        return null;

      if( isConst )
	return new OnPlugInRef( (ON_PlugInRef*)ptr.ToPointer(), owner);

      // With doDelete false this gives a writable view that never frees the memory.
      return new OnPlugInRef((ON_PlugInRef*)ptr.ToPointer(), doDelete, owner);
    }

    /// <summary>
    /// Same as the overload with an owner, but the wrapper keeps no owner reference.
    /// </summary>
    public static OnPlugInRef WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if( ptr == IntPtr.Zero )
        return null;

      if( isConst )
	return new OnPlugInRef( (ON_PlugInRef*)ptr.ToPointer(), null);

      return new OnPlugInRef((ON_PlugInRef*)ptr.ToPointer(), doDelete, null);
    }

#endregion

#region properties
  public unsafe System.Guid m_plugin_id {
    get{
        // The GUID sits at the start of the native object and is copied into a managed
        // System.Guid; there is no setter.
        return Module1.CopyFromON_UUID((_GUID*) (ON_PlugInRef*)m_cptr);
      }
  }

  public unsafe int m_plugin_type {
    get{
        // Reads the int at byte offset 16 of the native object. The setter writes through m_ptr
        // instead and throws on a read-only view; the next three properties follow the same
        // pattern.
        return *((int*) ((byte*)m_cptr + 16));
      }
    set{
	ON_PlugInRef* _ths = (ON_PlugInRef*)m_ptr;
	  if( _ths == null ) throw new ConstException("OnPlugInRef", "property_m_plugin_type");
	*((int*) ((byte*)_ths + 16)) = value;
      }
  }

  public unsafe int m_plugin_platform {
    get{
        return *((int*) ((byte*)m_cptr + 20));
      }
    set{
	ON_PlugInRef* _ths = (ON_PlugInRef*)m_ptr;
	  if( _ths == null ) throw new ConstException("OnPlugInRef", "property_m_plugin_platform");
	*((int*) ((byte*)_ths + 20)) = value;
      }
  }

  public unsafe int m_plugin_sdk_version {
    get{
        return *((int*) ((byte*)m_cptr + 24));
      }
    set{
	ON_PlugInRef* _ths = (ON_PlugInRef*)m_ptr;
	  if( _ths == null ) throw new ConstException("OnPlugInRef", "property_m_plugin_sdk_version");
	*((int*) ((byte*)_ths + 24)) = value;
      }
  }

  public unsafe int m_plugin_sdk_service_release {
    get{
        return *((int*) ((byte*)m_cptr + 28));
      }
    set{
	ON_PlugInRef* _ths = (ON_PlugInRef*)m_ptr;
	  if( _ths == null ) throw new ConstException("OnPlugInRef", "property_m_plugin_sdk_service_release");
	*((int*) ((byte*)_ths + 28)) = value;
      }
  }

  public unsafe string m_plugin_name {
    get{
        char * __cs_return_value;
  	   // new string(char*) copies the characters up to the first null into a managed string. Later
  	   // native changes therefore do not show in a string already returned; the other string
  	   // properties work the same way at their own offsets.
  	   __cs_return_value = Module1.ON_wString_Array((ON_wString*) ((byte*)m_cptr + 32));
  	    return new string (__cs_return_value);
      }
  }

  public unsafe string m_plugin_version {
    get{
        char * __cs_return_value;
  	   __cs_return_value = Module1.ON_wString_Array((ON_wString*) ((byte*)m_cptr + 36));
  	    return new string (__cs_return_value);
      }
  }

  public unsafe string m_plugin_filename {
    get{
        char * __cs_return_value;
  	   __cs_return_value = Module1.ON_wString_Array((ON_wString*) ((byte*)m_cptr + 40));
  	    return new string (__cs_return_value);
      }
  }

  public unsafe string m_developer_organization {
    get{
        char * __cs_return_value;
  	   __cs_return_value = Module1.ON_wString_Array((ON_wString*) ((byte*)m_cptr + 44));
  	    return new string (__cs_return_value);
      }
  }

  public unsafe string m_developer_address {
    get{
        char * __cs_return_value;
  	   __cs_return_value = Module1.ON_wString_Array((ON_wString*) ((byte*)m_cptr + 48));
  	    return new string (__cs_return_value);
      }
  }

  public unsafe string m_developer_country {
    get{
        char * __cs_return_value;
  	   __cs_return_value = Module1.ON_wString_Array((ON_wString*) ((byte*)m_cptr + 52));
  	    return new string (__cs_return_value);
      }
  }

  public unsafe string m_developer_phone {
    get{
        char * __cs_return_value;
  	   __cs_return_value = Module1.ON_wString_Array((ON_wString*) ((byte*)m_cptr + 56));
  	    return new string (__cs_return_value);
      }
  }

  public unsafe string m_developer_email {
    get{
        char * __cs_return_value;
  	   __cs_return_value = Module1.ON_wString_Array((ON_wString*) ((byte*)m_cptr + 60));
  	    return new string (__cs_return_value);
      }
  }

  public unsafe string m_developer_website {
    get{
        char * __cs_return_value;
  	   __cs_return_value = Module1.ON_wString_Array((ON_wString*) ((byte*)m_cptr + 64));
  	    return new string (__cs_return_value);
      }
  }

  public unsafe string m_developer_updateurl {
    get{
        char * __cs_return_value;
  	   __cs_return_value = Module1.ON_wString_Array((ON_wString*) ((byte*)m_cptr + 68));
  	    return new string (__cs_return_value);
      }
  }

  public unsafe string m_developer_fax {
    get{
        char * __cs_return_value;
  	   __cs_return_value = Module1.ON_wString_Array((ON_wString*) ((byte*)m_cptr + 72));
  	    return new string (__cs_return_value);
      }
  }


#endregion


#region function members
  public unsafe void Default()
  {
	ON_PlugInRef* _ths = (ON_PlugInRef*)m_ptr;
	if( _ths == null ) throw new ConstException("OnPlugInRef", "Default");
	Module1.ON_PlugInRef_Default(_ths);
  }

  /// <summary>
  /// Uses the read pointer, so Write also works on read-only views. Read needs m_ptr because it
  /// changes the object.
  /// </summary>
  public unsafe bool Write(ref OnBinaryArchive file)
  {
	ON_BinaryArchive* _p0 = file.m_ptr;
	return Module1.ON_PlugInRef_Write((ON_PlugInRef*)m_cptr, _p0);
  }

  public unsafe bool Read(ref OnBinaryArchive file)
  {
	ON_PlugInRef* _ths = (ON_PlugInRef*)m_ptr;
		if( _ths == null ) throw new ConstException("OnPlugInRef", "Read");
	ON_BinaryArchive* _p0 = file.m_ptr;
	return Module1.ON_PlugInRef_Read(_ths, _p0);
  }

  public unsafe void Dump(ref OnTextLog text_log)
  {
    // Uses the read pointer, so read-only views can be dumped too.
    Module1.ON_PlugInRef_Dump((ON_PlugInRef*)m_cptr, (ON_TextLog*)text_log.m_ptr);
  }

#endregion


#region own instance member functions
        // Dispose
        protected virtual void Dispose(bool disposing)
        {
            // disposing is true when called from Dispose() and false when called from the
            // finalizer.
            if (disposing) {
        ReallyDestroyInstance();
      }
      else
      {
        ReallyDestroyInstanceNoFinalize();
      }
        }
    #endregion

	public void Dispose ()
	{
	    Dispose(true);
	    GC.SuppressFinalize(this);
	}
 }
}
