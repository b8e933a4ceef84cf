/*
 * Wraps a native clipping-plane-info block so managed code can read its plane equation, plane id
 * and enabled flag, and can set the enabled flag. Each instance holds two pointers to the same
 * block: m_cptr for reads and m_ptr for writes. A null m_ptr makes the wrapper read-only, and
 * writes then throw ConstException. The block is freed only if this wrapper allocated it or was
 * told to delete it. Child wrappers for the embedded plane equation point inside this block and
 * keep this object referenced as their owner.
 */
namespace MIROZO.OpenNURBS
{
  using System;
  using System.Runtime.InteropServices;

  using System.Security;
  
  
  public class OnClippingPlaneInfo : IOnClippingPlaneInfo, System.IDisposable
  {
    /// <summary>
    /// Write pointer; null means read-only, and it is the only pointer disposal ever frees.
    /// </summary>
    internal unsafe ON_ClippingPlaneInfo* m_ptr;
    /// <summary>
    /// Read pointer used by every getter; equals m_ptr whenever the wrapper is writable.
    /// </summary>
    internal unsafe ON_ClippingPlaneInfo* m_cptr;
    /// <summary>
    /// Held only as a reference, so the object whose memory this wrapper points into is not
    /// collected while the wrapper is alive.
    /// </summary>
    internal object m_pOwnerObject;
    /// <summary>
    /// True only when this wrapper must free m_ptr on dispose; it defaults to false in the
    /// protected and const constructors.
    /// </summary>
    internal bool m_bDoDelete;
    public unsafe OnClippingPlaneInfo()
    {
      m_bDoDelete = true;
      ON_ClippingPlaneInfo* tempm_ptr;
      ON_ClippingPlaneInfo* tempm_cptr;
      bool bConstructed = false;
      
      // If the native constructor throws, bConstructed stays false and the finally block frees the
      // raw allocation. If allocation returns null, both pointers end up null and the object is an
      // empty read-only wrapper.
      tempm_ptr = (ON_ClippingPlaneInfo*)Native.@new((uint)(sizeof (ON_ClippingPlaneInfo)));
      try
      {
      {
      {
            if(tempm_ptr != (ON_ClippingPlaneInfo*)0) {
              Native.ON_ClippingPlaneInfo_ctor(tempm_ptr);
              tempm_cptr = tempm_ptr;
            } else {
              tempm_cptr = (ON_ClippingPlaneInfo*)0;
            }
            bConstructed = true;
      }
      }
      }
      finally
      {
        if(!bConstructed) {
          Native.delete(tempm_ptr);
        }
      }
      
      m_ptr = tempm_cptr;
      m_cptr = tempm_cptr;
    }
    /// <summary>
    /// Leaves both pointers null so a derived class can attach memory later through
    /// SetNativePointers.
    /// </summary>
    protected unsafe OnClippingPlaneInfo(System.ValueType s)
    {
      m_ptr = null;
      m_cptr = null;
    }
    
    /// <summary>
    /// Read-only view that never deletes: m_ptr stays null, so every setter throws ConstException.
    /// </summary>
    internal unsafe OnClippingPlaneInfo(ON_ClippingPlaneInfo* ptr, object owner)
    {
      this.m_cptr = ptr;
      this.m_ptr = (ON_ClippingPlaneInfo*)0;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }
    
    internal unsafe OnClippingPlaneInfo(ON_ClippingPlaneInfo* ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      this.m_cptr = ptr;
      m_pOwnerObject = null;
      
    }
    
    internal unsafe OnClippingPlaneInfo(ON_ClippingPlaneInfo* ptr, bool handleDelete, object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      this.m_cptr = ptr;
      m_pOwnerObject = owner;
    }
    internal virtual void ReleaseOwnership() {
      m_bDoDelete = false;
    }
    
    internal unsafe void SetPointers(ON_ClippingPlaneInfo *cptr, ON_ClippingPlaneInfo *ptr) {
      m_ptr = ptr;
      m_cptr = cptr;
    }
    protected void SetDoDeleteFlag(bool on)
    {
      m_bDoDelete = on;
    }
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      // only set the pointers if this object hasn't been initialized yet
      if( (ON_ClippingPlaneInfo*)0 == m_cptr && (ON_ClippingPlaneInfo*)0 == m_ptr && ptr!=IntPtr.Zero ) {
        m_cptr = (ON_ClippingPlaneInfo*)ptr.ToPointer();
        // With bConstOnly only the read pointer is set, which gives the same read-only,
        // non-deleting state as the owner constructor.
        if( !bConstOnly )
          m_ptr  = (ON_ClippingPlaneInfo*)ptr.ToPointer();
        return true;
      }
      return false;
    }
    
    protected void SetOwnerReference(object owner)
    {
      m_pOwnerObject = owner;
    }
    
    /// <summary>
    /// Returns m_cptr, so read-only wrappers still report their address.
    /// </summary>
    public unsafe IntPtr InternalPointer {
      get {
        IntPtr ptr = new IntPtr(this.m_cptr);
        return ptr;
      }
    }
    
    /// <summary>
    /// Frees with delete alone, without calling a native destructor first, and does so only for an
    /// owned, writable pointer. Clearing both pointers and the flag afterwards makes a second
    /// Dispose a no-op.
    /// </summary>
    unsafe void non_auto_deleting_dispose() {
      ON_ClippingPlaneInfo* ptrToDelete = this.m_ptr;
      if(ptrToDelete != (ON_ClippingPlaneInfo*)0 && this.m_bDoDelete == true) {
        // During shutdown the memory is left alone, but the pointers are still cleared.
        if(!Native.g_InShutDown) {
          Native.delete(ptrToDelete);
        }
      }
      this.m_bDoDelete = false;
      this.m_ptr = (ON_ClippingPlaneInfo*)0;
      this.m_cptr = (ON_ClippingPlaneInfo*)0;
      GC.SuppressFinalize(this);
    }
    
    unsafe void non_auto_deleting_destructor() {
      ON_ClippingPlaneInfo* ptrToDelete = this.m_ptr;
      if(ptrToDelete != (ON_ClippingPlaneInfo*)0 && this.m_bDoDelete == true) {
        if(!Native.g_InShutDown) {
          Native.delete(ptrToDelete);
        }
      }
      this.m_bDoDelete = false;
      this.m_ptr = (ON_ClippingPlaneInfo*)0;
      this.m_cptr = (ON_ClippingPlaneInfo*)0;
    }
    
    /// <summary>
    /// A zero ptr gives null; isConst overrides doDelete.
    /// </summary>
    public static unsafe OnClippingPlaneInfo WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if( ptr == IntPtr.Zero )
        return null;
      if( isConst )
        return new OnClippingPlaneInfo((ON_ClippingPlaneInfo*)ptr.ToPointer(), owner);
      return new OnClippingPlaneInfo((ON_ClippingPlaneInfo*)ptr.ToPointer(), doDelete, owner);
    }
    public static unsafe OnClippingPlaneInfo WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if( ptr == IntPtr.Zero )
        return null;
      if( isConst )
        return new OnClippingPlaneInfo((ON_ClippingPlaneInfo*)ptr.ToPointer(), null);
      return new OnClippingPlaneInfo((ON_ClippingPlaneInfo*)ptr.ToPointer(), doDelete, null);
    }

      /// <summary>
      /// Always gives a read-only child at byte offset 0, even when this wrapper is writable.
      /// </summary>
      unsafe IOnPlaneEquation IOnClippingPlaneInfo.m_plane_equation {
      get {
        return new OnPlaneEquation((ON_PlaneEquation*)((byte*)this.m_cptr + 0), this);
      }
    }
    /// <summary>
    /// The child is writable only when this wrapper is, and it never deletes, because its memory
    /// lies inside this block.
    /// </summary>
    public unsafe OnPlaneEquation m_plane_equation {
      get {
        ON_ClippingPlaneInfo* tmpThis = this.m_ptr;
        if( (ON_ClippingPlaneInfo*)0 == tmpThis )
          return new OnPlaneEquation((ON_PlaneEquation*)((byte*)this.m_cptr + 0), this);
        return new OnPlaneEquation((ON_PlaneEquation*)((byte*)tmpThis + 0), false, this);
      }
    }
    public unsafe Guid m_plane_id {
      get {
        // Guid is returned by value, so changing the result does not write to the native id.
        Guid rc = Native.CopyFromON_UUID((_GUID*)((byte*)this.m_cptr + 32));
        return rc;
      }
    }
    public unsafe bool m_bEnabled {
      get {
        // Any nonzero byte at offset 48 reads as true. The setter stores only 1 or 0.
        bool rc = ((*(sbyte*)((byte*)this.m_cptr + 48)) != 0);
        return rc;
      }
      set {
        ON_ClippingPlaneInfo* tmpThis = this.m_ptr;
        if( (ON_ClippingPlaneInfo*)0 == tmpThis )
        {
          throw new MIROZO.OpenNURBS.ConstException("OnClippingPlaneInfo", "property_m_bEnabled");
        }
        *(sbyte*)((byte*)tmpThis + 48) = (sbyte)((value)?1:0);
      }
    }
    
    protected virtual void Dispose(bool bDisposing) {
      if(bDisposing) {
        non_auto_deleting_dispose();
      } else {
        non_auto_deleting_destructor();
      }
    }
    
    public void Dispose()
    {
      Dispose(true);
      GC.SuppressFinalize(this);
    }
  }
}
