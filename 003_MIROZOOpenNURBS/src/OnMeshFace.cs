/*
 * Wraps a native mesh face reached by raw pointer, exposing its four vertex index slots and the
 * native triangle, quad, validity and flip calls. Each wrapper holds two pointers: m_cptr serves
 * every read and m_ptr every write. A null m_ptr marks a read-only view, and writes through the
 * indexer or Flip then throw ConstException. Disposal frees the face only through m_ptr, only when
 * m_bDoDelete is set and Module1.g_InShutDown is false, and then clears both pointers.
 */
using System;
using System.Runtime.InteropServices;
#pragma warning disable 1591

namespace MIROZO.OpenNURBS
{
  public  class OnMeshFace : IOnMeshFace, IDisposable
  {
    internal unsafe ON_MeshFace* m_ptr;  // Always points to valid ON_MeshFace or is null 
    internal unsafe ON_MeshFace* m_cptr;  // Always points to valid ON_MeshFace or is null 
    /// <summary>
    /// Keeps the owner object reachable for as long as this wrapper is; nothing in this class reads
    /// it.
    /// </summary>
    internal object m_pOwnerObject;
    /// <summary>
    /// When true, disposal deletes the face through m_ptr; when false, disposal only clears the
    /// pointers.
    /// </summary>
    internal bool m_bDoDelete;
    /// <summary>
    /// Leaves both pointers null and m_bDoDelete false, so a derived class can bind a face later
    /// through SetNativePointers.
    /// </summary>
    protected unsafe OnMeshFace(System.ValueType s) 
    {
      m_ptr = (ON_MeshFace*) 0;
      m_cptr = (ON_MeshFace*) 0;
    }

    /// <summary>
    /// Read-only view: only m_cptr is set, so setters and Flip throw ConstException and disposal
    /// never frees the face.
    /// </summary>
    internal unsafe OnMeshFace(ON_MeshFace* ptr, Object owner)
    {
      m_cptr = ptr;
      m_ptr = (ON_MeshFace*) 0 ;  // Const only
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Readable and writable view; handleDelete alone decides whether disposal frees the face.
    /// </summary>
    internal unsafe OnMeshFace(ON_MeshFace* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete) 
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null ;
    }

    internal unsafe OnMeshFace(ON_MeshFace* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// After this call, disposal clears the pointers but leaves the native face alive.
    /// </summary>
    internal virtual void ReleaseOwnership() { m_bDoDelete = false; }

    /// <summary>
    /// Sets both pointers with no checks; a null ptr with a non-null cptr gives a read-only view.
    /// </summary>
    internal unsafe void SetPointers(ON_MeshFace* cptr, ON_MeshFace* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
    { m_bDoDelete = on; }
  
    /// <summary>
    /// Binds only an unbound wrapper: if either pointer is already set or ptr is zero, it returns
    /// false and changes nothing. With bConstOnly, only m_cptr is set.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] 
    protected unsafe 
    bool 
    SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
  
    {
      if ( m_cptr == (ON_MeshFace*) 0 && m_ptr == (ON_MeshFace*) 0 && ptr != IntPtr.Zero )
      {
        m_cptr = (ON_MeshFace*) ptr.ToPointer();
        if ( !bConstOnly )
        m_ptr = (ON_MeshFace*) ptr.ToPointer();
        return true;
      }
      return false;
    }

    protected void SetOwnerReference( object owner ) { m_pOwnerObject = owner; }
    /// <summary>
    /// Returns the read pointer, so read-only views still report their address; it becomes zero
    /// after disposal.
    /// </summary>
    public unsafe System.IntPtr InternalPointer
    {
      get { return new System.IntPtr(m_cptr); }
    }
    /// <summary>
    /// The pointer to free comes from m_ptr, so read-only views never free. During shutdown the
    /// delete is skipped, but the pointers are still cleared, so a second call does nothing.
    /// </summary>
    unsafe private void DestroyNativeAndSuppressFinalize()
    {
      var p = m_ptr;
      if (p != (ON_MeshFace*)0 && m_bDoDelete && !Module1.g_InShutDown)
      {
        Module1.delete ( p );
      }
      m_bDoDelete = false;
      m_ptr = (ON_MeshFace*) 0;
      m_cptr = (ON_MeshFace*) 0;
      GC.SuppressFinalize(this);
    }
    unsafe private void DestroyNative()
    {
      var p = m_ptr;
      if (p != (ON_MeshFace*)0 && m_bDoDelete && !Module1.g_InShutDown)
      {
        Module1.delete ( p );
      }
      m_bDoDelete = false;
      m_ptr = (ON_MeshFace*) 0;
      m_cptr = (ON_MeshFace*) 0;
    }
    /// <summary>
    /// A zero pointer gives null, not a wrapper. With isConst set, doDelete is ignored
    /// and the result never frees the face.
    /// </summary>
    public static unsafe OnMeshFace WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, Object owner)
    {
      if ( ptr == IntPtr.Zero )
        return null;
      if ( isConst )
      return new OnMeshFace( (ON_MeshFace*) ptr.ToPointer(), owner ); //isConst
    return new OnMeshFace( (ON_MeshFace*) ptr.ToPointer(), doDelete, owner );
    }

    public static unsafe OnMeshFace WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
    {
      if ( ptr == IntPtr.Zero )
        return null;
      if ( isConst )
      return new OnMeshFace( (ON_MeshFace*) ptr.ToPointer(), null );
    return new OnMeshFace( (ON_MeshFace*) ptr.ToPointer(), doDelete );
    }

  /// <summary>
  /// Reads or writes vertex slot index1 as a 4-byte int at byte offset index1*4; index 2 touches
  /// bytes 8 to 11. The uint cast turns negatives into large values, so -1 becomes 4294967295 and
  /// throws IndexOutOfRangeException just as 4 does.
  /// </summary>
  [System.Runtime.CompilerServices.IndexerName("vi")]
      public unsafe  int this [int index1]
       {
        get
        {
        {
          if ((uint)index1 <= 3)
          {
            return *(int*)( index1*4 + (byte*)m_cptr );
            
          }
          
          throw new System.IndexOutOfRangeException();}
        }
        set
        {
          var p = m_ptr;
          // Reads work through m_cptr on any view, but a write needs m_ptr.
          if (p == (ON_MeshFace*) 0 ) throw new ConstException("OnMeshFace", "property_vi");
          int i = value;
        {
          if ((uint)index1 <= 3)
          {
            
             *(int*)( index1*4 + (byte*)p ) = i;
            
          }
          else
          throw new System.IndexOutOfRangeException();}
        }
      }
    [return: MarshalAs(UnmanagedType.U1)] 
    public unsafe 
    bool IsTriangle(
      )
    {
      return Module1.ON_MeshFace_IsTriangle((ON_MeshFace*)m_cptr);
    }
    [return: MarshalAs(UnmanagedType.U1)] 
    public unsafe 
    bool IsQuad(
      )
    {
      return Module1.ON_MeshFace_IsQuad((ON_MeshFace*)m_cptr);
    }
    [return: MarshalAs(UnmanagedType.U1)] 
    public unsafe 
    bool IsValid(int arg1)
    {
      return Module1.ON_MeshFace_IsValid((ON_MeshFace*)m_cptr, arg1);
    }
    public unsafe void Flip(
      )
    {
      var ptr = m_ptr;
      if (ptr == (ON_MeshFace*)0) throw new ConstException("OnMeshFace", "Flip");
      Module1.ON_MeshFace_Flip((ON_MeshFace*)ptr);
    }
    /// <summary>
    /// Both branches free and clear in the same way; true also suppresses finalization.
    /// </summary>
    protected virtual void Dispose
      ([MarshalAs(UnmanagedType.U1)] bool a)
    {
      if (a)
      {
        DestroyNativeAndSuppressFinalize();
      }
      else
      {
        DestroyNative();
      }
    }

    public void Dispose()
    {
      Dispose(true);
      GC.SuppressFinalize(this);
    }
  }
}
