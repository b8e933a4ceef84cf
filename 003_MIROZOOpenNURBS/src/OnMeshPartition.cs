/*
 * Wraps a native mesh partition, exposing two int limits at byte offsets 0 and 4 and the part
 * array starting at offset 8. The public constructors allocate and construct a new native
 * partition that this wrapper owns. The internal constructors and WrapNativePointer wrap an
 * existing partition, which is read-only when only m_cptr is set. Reads go through m_cptr and
 * writes through m_ptr, and a null m_ptr makes the setters throw ConstException. Disposal runs the
 * native destructor and then frees the memory, but only for owned, writable wrappers outside
 * shutdown.
 */
using System;
using System.Runtime.InteropServices;
#pragma warning disable 1591

namespace MIROZO.OpenNURBS
{
  public  class OnMeshPartition : IOnMeshPartition, IDisposable
  {
    internal unsafe ON_MeshPartition* m_ptr;  // Always points to valid ON_MeshPartition or is null 
    internal unsafe ON_MeshPartition* m_cptr;  // Always points to valid ON_MeshPartition or is null 
    internal object m_pOwnerObject;
    internal bool m_bDoDelete;
    /// <summary>
    /// Allocates a raw block with Module1.@new and constructs the partition in place. If
    /// construction throws, the raw block is deleted before the exception is rethrown. If the
    /// allocation returns null, both pointers stay null.
    /// </summary>
    public unsafe OnMeshPartition()
    {
      // Set first so that the partition built here belongs to this wrapper and is freed on
      // disposal.
      m_bDoDelete = true;
      {ON_MeshPartition* _p0; var _p1 = (ON_MeshPartition*)Module1.@new(24u); try
      {
        if (_p1 != (ON_MeshPartition*)0)
        {_p0 = Module1.ON_MeshPartition_New(_p1); }
        else
        _p0 = (ON_MeshPartition*) 0 ;
        
        }catch{Module1.delete((void*)_p1);throw;}m_ptr = _p0;m_cptr = _p0;}  }
    /// <summary>
    /// Copies from other through its read pointer, so a read-only source also works. other must be
    /// an OnMeshPartition: any other implementation fails the cast with InvalidCastException, and
    /// null fails at the m_cptr read.
    /// </summary>
    public unsafe OnMeshPartition(IOnMeshPartition other)
    {
      var pOther = (OnMeshPartition)other;
      m_bDoDelete = true;
      {var _pOther = pOther.m_cptr; ON_MeshPartition* _p1; var _p2 = (ON_MeshPartition*)Module1.@new(24u); try
      {
        if (_p2 != (ON_MeshPartition*)0)
        {_p1 = Module1.ON_MeshPartition_New(_p2, _pOther); }
        else
        _p1 = (ON_MeshPartition*) 0 ;
        
        }catch{Module1.delete((void*)_p2);throw;}m_ptr = _p1;m_cptr = _p1;}  }
    /// <summary>
    /// Leaves both pointers null and m_bDoDelete false, so a derived class can bind later through
    /// SetNativePointers.
    /// </summary>
    protected unsafe OnMeshPartition(System.ValueType s) 
    {
      m_ptr = (ON_MeshPartition*) 0;
      m_cptr = (ON_MeshPartition*) 0;
    }

    /// <summary>
    /// Read-only view: m_ptr stays null, so setters throw ConstException and disposal never frees
    /// the partition.
    /// </summary>
    internal unsafe OnMeshPartition(ON_MeshPartition* ptr, Object owner)
    {
      m_cptr = ptr;
      m_ptr = (ON_MeshPartition*) 0 ;  // Const only
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    internal unsafe OnMeshPartition(ON_MeshPartition* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete) 
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null ;
    }

    internal unsafe OnMeshPartition(ON_MeshPartition* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// After this call, disposal only clears the pointers and leaves the native partition alive.
    /// </summary>
    internal virtual void ReleaseOwnership() { m_bDoDelete = false; }

    internal unsafe void SetPointers(ON_MeshPartition* cptr, ON_MeshPartition* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
    { m_bDoDelete = on; }
  
    /// <summary>
    /// Binds only when both pointers are null and ptr is nonzero, and returns false otherwise.
    /// bConstOnly leaves m_ptr null.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] 
    protected unsafe 
    bool 
    SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
  
    {
      if ( m_cptr == (ON_MeshPartition*) 0 && m_ptr == (ON_MeshPartition*) 0 && ptr != IntPtr.Zero )
      {
        m_cptr = (ON_MeshPartition*) ptr.ToPointer();
        if ( !bConstOnly )
        m_ptr = (ON_MeshPartition*) ptr.ToPointer();
        return true;
      }
      return false;
    }

    protected void SetOwnerReference( object owner ) { m_pOwnerObject = owner; }
    public unsafe System.IntPtr InternalPointer
    {
      get { return new System.IntPtr(m_cptr); }
    }
    /// <summary>
    /// ON_MeshPartition_Dtor runs before Module1.delete, so the object is torn down before its
    /// block is released. Both steps are skipped during shutdown, and the pointers are still
    /// cleared.
    /// </summary>
    unsafe private void DestroyNativeAndSuppressFinalize()
    {
      ON_MeshPartition* nativeVal;
      var p = m_ptr;
      if (p != (ON_MeshPartition*)0 && m_bDoDelete && !Module1.g_InShutDown)
      {
        nativeVal = p;
        Module1.ON_MeshPartition_Dtor(nativeVal);
        Module1.delete ( p );
      }
      m_bDoDelete = false;
      m_ptr = (ON_MeshPartition*) 0;
      m_cptr = (ON_MeshPartition*) 0;
      GC.SuppressFinalize(this);
    }
    unsafe private void DestroyNative()
    {
      ON_MeshPartition* nativeVal;
      var p = m_ptr;
      if (p != (ON_MeshPartition*)0 && m_bDoDelete && !Module1.g_InShutDown)
      {
        nativeVal = p;
        Module1.ON_MeshPartition_Dtor(nativeVal);
        Module1.delete ( p );
      }
      m_bDoDelete = false;
      m_ptr = (ON_MeshPartition*) 0;
      m_cptr = (ON_MeshPartition*) 0;
    }
    /// <summary>
    /// A zero pointer gives null. With isConst set, doDelete is ignored and the result
    /// never frees the partition.
    /// </summary>
    public static unsafe OnMeshPartition WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, Object owner)
    {
      if ( ptr == IntPtr.Zero )
        return null;
      if ( isConst )
      return new OnMeshPartition( (ON_MeshPartition*) ptr.ToPointer(), owner ); //isConst
    return new OnMeshPartition( (ON_MeshPartition*) ptr.ToPointer(), doDelete, owner );
    }

    public static unsafe OnMeshPartition WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
    {
      if ( ptr == IntPtr.Zero )
        return null;
      if ( isConst )
      return new OnMeshPartition( (ON_MeshPartition*) ptr.ToPointer(), null );
    return new OnMeshPartition( (ON_MeshPartition*) ptr.ToPointer(), doDelete );
    }

    /// <summary>
    /// The int at byte offset 0. The getter works on read-only views; the setter needs m_ptr.
    /// </summary>
    public unsafe int m_partition_max_vertex_count
    {
      get
      {
        return *(int*)m_cptr;
      }
      set
      {
        var p = m_ptr;
        if (p == (ON_MeshPartition*) 0 ) throw new ConstException("OnMeshPartition", "property_m_partition_max_vertex_count");
        int i = value;
        *(int*)p = i;
        
      }
    }
    /// <summary>
    /// The int at byte offset 4, just after m_partition_max_vertex_count.
    /// </summary>
    public unsafe int m_partition_max_triangle_count
    {
      get
      {
        return *(int*)((byte*)m_cptr+4);
      }
      set
      {
        var p = m_ptr;
        if (p == (ON_MeshPartition*) 0 ) throw new ConstException("OnMeshPartition", "property_m_partition_max_triangle_count");
        int i = value;
        *(int*)((byte*)p+4) = i;
        
      }
    }
    /// <summary>
    /// The interface view always builds from m_cptr with the two-argument constructor, unlike the
    /// public m_part, which switches on m_ptr.
    /// </summary>
    unsafe IArrayOnMeshPart IOnMeshPartition.m_part
    {
      get
      {
        return new ArrayOnMeshPart((MeshPartNative*)((byte*)m_cptr+8), this);
      }
    }
    /// <summary>
    /// Each get builds a new wrapper over the array at offset 8. With no m_ptr it uses the read
    /// pointer; otherwise it uses the writable pointer, passing false and this. Passing this as
    /// owner keeps this partition reachable while the array wrapper lives.
    /// </summary>
    public unsafe ArrayOnMeshPart m_part
    {
      get
      {
        var ptr = m_ptr;
        if (ptr == (ON_MeshPartition*)0)
          return new ArrayOnMeshPart( (MeshPartNative*)((byte*)m_cptr+8), this);
        else
          return new ArrayOnMeshPart( (MeshPartNative*)((byte*)ptr+8), false, this );
      }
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
