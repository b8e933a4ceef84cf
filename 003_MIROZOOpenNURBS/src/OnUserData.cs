/*
 * Wraps a native ON_UserData instance in a managed object that holds two pointers: m_cptr for
 * reads and m_ptr for writes. In const wrappers m_ptr is null, so members that write throw
 * ConstException. Constructors set ownership through m_bDoDelete and may record an owner object;
 * the public constructor allocates native memory and builds the native instance itself. Read
 * members such as Owner, Next and the uuid properties go through m_cptr and return wrappers that
 * do not own what they wrap. Disposal deletes the native instance only when the wrapper owns it,
 * then clears both pointers and the flag.
 */
namespace MIROZO.OpenNURBS {
using System;
using System.Runtime.InteropServices;

#pragma warning disable 1591

public abstract partial class OnUserData : IOnUserData, System.IDisposable
{
    internal unsafe ON_UserData* m_ptr; // C++ instance pointer
    internal unsafe ON_UserData* m_cptr;   // const C++ instance pointer
    /// <summary>
    /// Owner object passed to a constructor or to SetOwnerReference; the public constructor leaves
    /// it null.
    /// </summary>
    internal Object m_pOwnerObject;

    /// <summary>
    /// When true, disposal passes m_ptr to ON_Object_Delete; constructors that wrap a borrowed
    /// pointer leave it false.
    /// </summary>
    [MarshalAs(UnmanagedType.U1)]
    internal bool m_bDoDelete = false;
    public abstract void CopyFrom(OnUserData other);

    public unsafe OnUserData(Guid plugin_id)
    {
      // A derived managed type gets a native object created by ON_UserData_CreateNativeUserData
      // with that type and plugin_id; otherwise ON_UserData_New constructs a plain instance in the
      // allocated block.
      if( GetType()!=null && GetType().IsSubclassOf(typeof(OnUserData)) ) 
      {
        CNativeUserData* p = (CNativeUserData*)NewMemory(200);
        // The flag becomes true once the native call returns, so the finally block frees p only
        // when that call threw; after a normal return p is not freed here.
        bool bExceptionThrown = false;
        try{
            if( p!=null ) 
            {
                
                m_ptr = (ON_UserData*)ON_UserData_CreateNativeUserData(p, GetType(), plugin_id);
                bExceptionThrown = true;
            }
            else 
            {
                // If allocation returned null, m_ptr stays null while m_bDoDelete is still set
                // below; disposal then deletes nothing because the pointer is null.
                m_ptr = null;
                bExceptionThrown = true;
            }
        }
        finally
        {
            if( !bExceptionThrown ) DeleteMemory(p);
        }
      }
      else 
      {
        ON_UserData* p = (ON_UserData*)NewMemory(184);
        bool bExceptionThrown = false;
        try{
            if( p!=null ) 
            {
                m_ptr = ON_UserData_New(p);
                bExceptionThrown = true;
            }
            else 
            {
                m_ptr = null;
                bExceptionThrown = true;
            }
        }
        finally
        {
            if( !bExceptionThrown ) DeleteMemory(p);
        }
      }
      
      m_cptr = m_ptr; 
      m_bDoDelete = true;
    }
    
    protected unsafe OnUserData( System.ValueType s )
    {
      m_ptr = null;
      m_cptr = null;
    }
    
    /// <summary>
    /// Const wrapper: m_ptr stays null, so writes throw and disposal never deletes.
    /// </summary>
    internal unsafe OnUserData( ON_UserData* ptr, Object owner )
    {
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }
    
    internal unsafe OnUserData( ON_UserData* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete )
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }
    
    internal unsafe OnUserData( ON_UserData* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, Object owner )
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }
    
    /// <summary>
    /// Afterwards, disposal still clears the pointers but leaves the native instance alive.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }

    internal unsafe void SetPointers(ON_UserData* cptr, ON_UserData* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    /// <summary>
    /// For internal use only!
    /// Can be used by derived wrapper classes so that they can set the
    /// m_bDoDelete flag to value.
    /// </summary>
    /// <param name="on">
    /// true if the .NET object owns the C++ instance and is responsible for
    /// calling delete.
    /// </param>
    protected void SetDoDeleteFlag( [MarshalAs(UnmanagedType.U1)] bool on )
    {
      m_bDoDelete = on;
    }

    /// <summary>
    /// For internal use only!
    /// Can be used by derived wrapper classes to set the
    /// m_ptr and m_cptr values.  Can only be called once.  Generally,
    /// this is to support constructors of derived classes that create
    /// new C++ instances.
    /// </summary>
    /// <param name="ptr">
    /// The pointer to a C++ instance that has been newly allocated.
    /// </param>
    /// <param name="bConstOnly">
    /// If true, m_cptr is set, but m_ptr is left null.
    /// </param>
    [return:MarshalAs(UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
    {
      // Refuses to overwrite pointers that are already set, so it takes effect at most once per
      // wrapper; a zero ptr also returns false and changes nothing.
      if( null!=m_cptr || null!=m_ptr)
        return false;
      if( IntPtr.Zero==ptr )
        return false;
      m_cptr = (ON_UserData*)ptr.ToPointer();
      if( !bConstOnly )
        m_ptr = (ON_UserData*)ptr.ToPointer();
      return true;
    }

    protected void SetOwnerReference(Object owner)
    {
      m_pOwnerObject = owner;
    }

  public unsafe IntPtr InternalPointer
  {
    get {
      IntPtr rc = new IntPtr(m_cptr);
      return rc;
    }
  }
  
  public unsafe OnObject Owner
  {
      get {
          // The returned wrapper is built with handleDelete false, so disposing it leaves the
          // native owner intact.
          ON_Object* rc = OnUserData_Owner(m_cptr);
          if(rc!=null )
              return new OnObject(rc, false, null);
          return null;
      }
  }
  public unsafe OnUserData Next()
  {
      ON_UserData* rc = OnUserData_Next(m_cptr);
      if(rc!=null )
          return new ExistingOnUserData(rc, false, null);
      return null;
  }
  public unsafe bool IsUnknownUserData
  {
    [return:MarshalAs(UnmanagedType.U1)]
    get {
      bool rc = (0!=OnUserData_IsUnknownUserData(m_cptr));
      return rc;
    }
  }
  public unsafe Guid UserdataUuid
  {
    get {
      // Copies the native ON_UUID field read through m_cptr into a managed Guid.
      Guid rc = CopyFromON_UUID(&m_cptr->m_userdata_uuid);
      return rc;
    }
  }
  public unsafe Guid ApplicationUuid
  {
    get {
      Guid rc = CopyFromON_UUID(&m_cptr->m_application_uuid);
      return rc;
    }
  }
  public unsafe uint UserdataCopycount
  {
    get {
      // The count is stored as int natively; in an unchecked context a native -1 reads as
      // 4294967295, and the setter casts the value back to int.
      uint rc = (uint)m_cptr->m_userdata_copycount;
      return rc;
    }
    set {
      ON_UserData* p = m_ptr;
      if( null==p )
          throw new ConstException("OnUserData", "property_UserdataCopycount");
      p->m_userdata_copycount = (int)value;
    }
  }
  public unsafe MIROZO.OpenNURBS.ValueTypes.Xform UserdataXform
  {
    get {
      MIROZO.OpenNURBS.ValueTypes.Xform rc = new MIROZO.OpenNURBS.ValueTypes.Xform(&m_cptr->m_userdata_xform);
      return rc;
    }
  }

    private void call_OnUserData_dctor_0()
    {
      call_OnUserData_dctor_1();
      GC.SuppressFinalize(this);
    }

    /// <summary>
    /// Deletion is skipped while Module1.g_InShutDown is set; the fields are cleared in every case,
    /// so a second call finds ptr null and deletes nothing.
    /// </summary>
    private unsafe void call_OnUserData_dctor_1()
    {
      ON_UserData* ptr = m_ptr;
      if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
      {
        UnsafeNativeMethods.ON_Object_Delete((ON_Object*)ptr);
      }
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// The disposing path also suppresses finalization; the other path only releases native state.
    /// </summary>
    protected virtual void Dispose( [MarshalAs(UnmanagedType.U1)] bool disposing )
    {
      if(disposing)
        call_OnUserData_dctor_0();
      else
        call_OnUserData_dctor_1();
    }

    public void Dispose()
    {
      Dispose( true );
      System.GC.SuppressFinalize( this );
    }

}

partial class ExistingOnUserData : OnUserData
{
    /// <summary>
    /// Next passes handleDelete false, so wrappers it creates never delete the native instance.
    /// </summary>
    internal unsafe ExistingOnUserData(ON_UserData* ptr, bool handleDelete, object owner) : base(ptr, handleDelete, owner) { }

    public override void CopyFrom(OnUserData other)
    {
        // do nothing
    }
}

#pragma warning restore 1591
}
