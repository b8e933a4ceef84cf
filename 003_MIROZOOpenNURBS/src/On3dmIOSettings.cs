using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Reference imported file IO settings.
  /// </summary>
  public class On3dmIOSettings : IOn3dmIOSettings , IDisposable
  {
    #region methods
    /// <summary>
    /// m_ptr is the writable pointer and ConstPointer the readable one; a read-only wrapper has
    /// ConstPointer set and m_ptr null, so every setter and mutating method checks m_ptr.
    /// </summary>
    internal unsafe ON_3dmIOSettings* m_ptr;
    internal unsafe ON_3dmIOSettings* ConstPointer;
    internal object m_pOwnerObject;
    /// <summary>
    /// When true, this wrapper frees the native object on dispose; borrowed pointers leave it false
    /// so the owner keeps control.
    /// </summary>
    internal bool m_bDoDelete;

    /// <summary>
    ///  Default constructor
    /// </summary>
    public unsafe On3dmIOSettings(
      )
    {
      m_bDoDelete = true;
      // Allocates the native block first so it can be freed if the native constructor throws; the
      // size must match the native struct.
      ON_3dmIOSettings* mem = (ON_3dmIOSettings*)Module1.@new(8U);

     try {
        
        // A null allocation leaves both pointers null, which makes the wrapper behave as read-only
        // and empty.
        m_ptr = mem == null ? null : Module1.NonVirt_ON_3dmIOSettings_Constructor(mem);
    
      }catch {
        // Frees the raw block only on failure, then rethrows so the caller never sees a half-built
        // wrapper.
        if( null != mem ) 
          Module1.delete(mem);
        throw ;
      }
      ConstPointer = m_ptr;
    }
    /// <summary>
    /// Leaves both pointers null so a derived class can attach a native object later through
    /// SetNativePointers.
    /// </summary>
    protected unsafe On3dmIOSettings (System.ValueType s)
    {
      m_ptr = (ON_3dmIOSettings*)0;
      ConstPointer = (ON_3dmIOSettings*)0;
    }
    /// <summary>
    /// Read-only view: m_ptr stays null so setters throw ConstException, and the owner reference
    /// keeps the owning managed object alive while this view exists.
    /// </summary>
    internal unsafe On3dmIOSettings(ON_3dmIOSettings* ptr, object owner)
    {
      ConstPointer = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }
    internal unsafe On3dmIOSettings(ON_3dmIOSettings* ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      ConstPointer = ptr;
      m_pOwnerObject = null;
    }
    internal unsafe On3dmIOSettings(ON_3dmIOSettings* ptr, bool handleDelete, object owner)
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
    internal unsafe void SetPointers(ON_3dmIOSettings* cptr, ON_3dmIOSettings* ptr)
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
      // Attaches only once, to a wrapper with no pointers yet; a zero pointer or an already
      // attached wrapper returns false and changes nothing.
      if( (ConstPointer == null) && (m_ptr == null) && (ptr != IntPtr.Zero) ) {
        ConstPointer = (ON_3dmIOSettings*)ptr.ToPointer();
        if( !bConstOnly )
          m_ptr = (ON_3dmIOSettings*)ptr.ToPointer();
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
      ON_3dmIOSettings* ptr = m_ptr;
      // Nothing is freed during shutdown, for borrowed pointers, or for read-only views, since
      // m_ptr is null there.
      if (ptr != null && m_bDoDelete && !Module1.g_InShutDown) {
        Module1.delete(ptr);
        }
      // Clears the flag and both pointers so a second dispose frees nothing twice.
      m_bDoDelete = false;
      m_ptr = (ON_3dmIOSettings*)0;
      ConstPointer = (ON_3dmIOSettings*)0;
      GC.SuppressFinalize(this);    }
    /// <summary>
    /// Same release as DestroyInstance but without SuppressFinalize, for the Dispose(false) path.
    /// </summary>
    private unsafe void C_Delete()
    {
      ON_3dmIOSettings* ptr = m_ptr;
      if (ptr != null && m_bDoDelete && !Module1.g_InShutDown) {
        Module1.delete(ptr);
        }
      m_bDoDelete = false;
      m_ptr = (ON_3dmIOSettings*)0;
      ConstPointer = (ON_3dmIOSettings*)0;}
    public static unsafe On3dmIOSettings  WrapNativePointer( IntPtr ptr, bool isConst, bool doDelete, object owner )
    {
      // A zero pointer gives null rather than a wrapper around nothing.
      if( ptr == IntPtr.Zero ) return null;
      On3dmIOSettings rc;
      // For a const wrap doDelete is ignored; the wrapper never frees the object.
      if( isConst )
        rc = new On3dmIOSettings((ON_3dmIOSettings*)ptr.ToPointer(), owner);
      else
        rc = new On3dmIOSettings((ON_3dmIOSettings*)ptr.ToPointer(), doDelete, owner);
      return rc;
    }
    public static unsafe On3dmIOSettings WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if( ptr==IntPtr.Zero ) return null;
      On3dmIOSettings rc;
      if( isConst )
        rc = new On3dmIOSettings((ON_3dmIOSettings*)ptr.ToPointer(), null);
      else
        rc = new On3dmIOSettings((ON_3dmIOSettings*)ptr.ToPointer(), doDelete, null);
      return rc;
    }
    #endregion
    #region properties

    /// <summary>
    /// True when reading a file and texture bitmaps should be read from
    /// the file.False when reading a file and texture bitmaps should not be
    /// read from the file. Note that the textures can only be tranferred
    /// to another model if this flag is set. Bitmap files do not have to
    /// be available when reading a 3dm archive when this flag is true.
    /// These files are only used when this flag is false, 
    /// </summary>
    public unsafe bool m_bSaveTextureBitmapsInFile
    {
      [return: MarshalAs(UnmanagedType.U1)]
      get { /*bool*/
        // Reads the native field at byte offset 0; the offset must match the native layout.
        bool    retval = *(bool*)((Byte*)ConstPointer + 0);
        return retval;}
      [param : MarshalAs(UnmanagedType.U1)]
      set { /*bool*/
        ON_3dmIOSettings* ptr = m_ptr;
        if (((IntPtr)ptr)==IntPtr.Zero) throw new ConstException("On3dmIOSettings","property_m_bSaveTextureBitmapsInFile");
        *(bool*)((Byte*)ptr + 0) = value;}
    }
    /// <summary>
    /// m_idef_link_update/
    ///  0: update linked geometry when file is opened
    ///  1: do not update linked geometry when file is opened
    ///  2: prompt the user to make a choice)
    /// </summary>
    public unsafe int m_idef_link_update
    {
      get { /*int*/
        // Byte offset 4 follows the bool at 0 padded to int alignment; expected values are 0, 1 or
        // 2 as listed above, but any int is stored as given.
        int    retval = *(int*)((Byte*)ConstPointer + 4);
        return retval;}
      set { /*int*/
        ON_3dmIOSettings* ptr = m_ptr;
        if (((IntPtr)ptr)==IntPtr.Zero) throw new ConstException("On3dmIOSettings","property_m_idef_link_update");
        *(int*)((Byte*)ptr + 4) = value;}
    }
    #endregion
    #region delegates
    #endregion
    #region events
    /// <summary>
    /// Memberwise default constructor
    /// </summary>
    public unsafe void Default(
      )
    {
      ON_3dmIOSettings* ptr = m_ptr;
      if (((IntPtr)ptr)==IntPtr.Zero) throw new ConstException("On3dmIOSettings","Default");
      Module1.NonVirt_ON_3dmIOSettings_ON_3dmIOSettings_Default_void(ptr);
    }
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Read( ref OnBinaryArchive arg1 )
    {
      ON_3dmIOSettings* ptr = m_ptr;
      if (((IntPtr)ptr)==IntPtr.Zero) throw new ConstException("On3dmIOSettings","Read");
      ON_BinaryArchive* value1 = arg1.m_ptr;
      bool linkRetval = Module1.NonVirt_ON_3dmIOSettings_ON_3dmIOSettings_Read_bool_ON_BinaryArchive_ref_ON_3dmIOSettings(ptr, value1);
      return linkRetval;
    }
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Write(ref OnBinaryArchive arg1)
    {
      // Writing only reads this object, so it uses ConstPointer and works on read-only wrappers
      // too.
      ON_BinaryArchive* value1 = arg1.m_ptr;
      bool linkRetval = Module1.NonVirt_ON_3dmIOSettings_ON_3dmIOSettings_Write_bool_const_ON_ref_ON_BinaryArchive_3dmIOSettings(ConstPointer, value1);
      return linkRetval;
    }
    protected virtual void
      Dispose
        (bool a)
    {if (a) {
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
