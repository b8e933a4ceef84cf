/*
 * Wraps a native mesh topology, exposing its mesh handle, vertex map and vertex, edge and face
 * arrays by byte offset, along with native queries for counts, hidden flags, points, lines and
 * component references. It follows the same two-pointer scheme as the other wrappers: m_cptr for
 * reads and m_ptr for writes. m_bDoDelete, together with Module1.g_InShutDown, decides whether
 * disposal runs ON_MeshTopology_Dtor and frees the block. Array properties return fresh wrappers
 * that hold this object as owner, and the Ref methods return new wrappers that own the native
 * reference they receive.
 */
using System;
using System.Runtime.InteropServices;
#pragma warning disable 1591

namespace MIROZO.OpenNURBS
{
  public  class OnMeshTopology : IOnMeshTopology, IDisposable
  {
    internal unsafe ON_MeshTopology* m_ptr;  // Always points to valid ON_MeshTopology or is null 
    internal unsafe ON_MeshTopology* m_cptr;  // Always points to valid ON_MeshTopology or is null 
    internal object m_pOwnerObject;
    internal bool m_bDoDelete;
    /// <summary>
    /// Allocates a raw block, constructs the topology in it and owns the result. A failed
    /// construction deletes the block and rethrows, and a null allocation leaves both pointers
    /// null.
    /// </summary>
    public unsafe OnMeshTopology()
    {
      m_bDoDelete = true;
      {ON_MeshTopology* _p0; var _p1 = (ON_MeshTopology*)Module1.@new(76u); try
      {
        if (_p1 != (ON_MeshTopology*)0)
        {_p0 = Module1.ON_MeshTopology_New(_p1); }
        else
        _p0 = (ON_MeshTopology*) 0 ;
        
        }catch{Module1.delete((void*)_p1);throw;}m_ptr = _p0;m_cptr = _p0;}  }
    /// <summary>
    /// Leaves both pointers null and m_bDoDelete false for a derived class to bind later through
    /// SetNativePointers.
    /// </summary>
    protected unsafe OnMeshTopology(System.ValueType s) 
    {
      m_ptr = (ON_MeshTopology*) 0;
      m_cptr = (ON_MeshTopology*) 0;
    }

    /// <summary>
    /// Read-only view that never frees the topology; m_ptr stays null.
    /// </summary>
    internal unsafe OnMeshTopology(ON_MeshTopology* ptr, Object owner)
    {
      m_cptr = ptr;
      m_ptr = (ON_MeshTopology*) 0 ;  // Const only
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    internal unsafe OnMeshTopology(ON_MeshTopology* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete) 
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null ;
    }

    /// <summary>
    /// Writable view whose disposal frees the topology only if handleDelete is true.
    /// </summary>
    internal unsafe OnMeshTopology(ON_MeshTopology* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// After this call, disposal only clears the pointers.
    /// </summary>
    internal virtual void ReleaseOwnership() { m_bDoDelete = false; }

    internal unsafe void SetPointers(ON_MeshTopology* cptr, ON_MeshTopology* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
    { m_bDoDelete = on; }
  
    /// <summary>
    /// Binds only an unbound wrapper to a nonzero ptr and returns false otherwise. bConstOnly sets
    /// m_cptr alone.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] 
    protected unsafe 
    bool 
    SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
  
    {
      if ( m_cptr == (ON_MeshTopology*) 0 && m_ptr == (ON_MeshTopology*) 0 && ptr != IntPtr.Zero )
      {
        m_cptr = (ON_MeshTopology*) ptr.ToPointer();
        if ( !bConstOnly )
        m_ptr = (ON_MeshTopology*) ptr.ToPointer();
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
    /// Runs the native destructor and then deletes the block, but only for an owned, writable
    /// pointer outside shutdown. The pointers are cleared in every case, so repeated disposal does
    /// nothing.
    /// </summary>
    unsafe private void DestroyNativeAndSuppressFinalize()
    {
      ON_MeshTopology* nativeVal;
      var p = m_ptr;
      if (p != (ON_MeshTopology*)0 && m_bDoDelete && !Module1.g_InShutDown)
      {
        nativeVal = p;
        Module1.ON_MeshTopology_Dtor(nativeVal);
        Module1.delete ( p );
      }
      m_bDoDelete = false;
      m_ptr = (ON_MeshTopology*) 0;
      m_cptr = (ON_MeshTopology*) 0;
      GC.SuppressFinalize(this);
    }
    unsafe private void DestroyNative()
    {
      ON_MeshTopology* nativeVal;
      var p = m_ptr;
      if (p != (ON_MeshTopology*)0 && m_bDoDelete && !Module1.g_InShutDown)
      {
        nativeVal = p;
        Module1.ON_MeshTopology_Dtor(nativeVal);
        Module1.delete ( p );
      }
      m_bDoDelete = false;
      m_ptr = (ON_MeshTopology*) 0;
      m_cptr = (ON_MeshTopology*) 0;
    }
    /// <summary>
    /// A zero pointer gives null. With isConst set, doDelete is ignored and the result
    /// never frees the topology.
    /// </summary>
    public static unsafe OnMeshTopology WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, Object owner)
    {
      if ( ptr == IntPtr.Zero )
        return null;
      if ( isConst )
      return new OnMeshTopology( (ON_MeshTopology*) ptr.ToPointer(), owner ); //isConst
    return new OnMeshTopology( (ON_MeshTopology*) ptr.ToPointer(), doDelete, owner );
    }

    public static unsafe OnMeshTopology WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
    {
      if ( ptr == IntPtr.Zero )
        return null;
      if ( isConst )
      return new OnMeshTopology( (ON_MeshTopology*) ptr.ToPointer(), null );
    return new OnMeshTopology( (ON_MeshTopology*) ptr.ToPointer(), doDelete );
    }

    /// <summary>
    /// The int at offset 0 is a mesh handle. Zero yields null; otherwise Handles.Ptr turns it into
    /// an ON_Mesh pointer, which is wrapped with this topology as owner. Each get builds a new
    /// OnMesh.
    /// </summary>
    public unsafe IOnMesh m_mesh
    {
      get
      {
        if ((*(int*)m_cptr) == 0 ) return null;
        return new OnMesh( Handles.Ptr<ON_Mesh>(*(int*)m_cptr), this);
      }
    }
    /// <summary>
    /// The interface view always wraps the vertex map at offset 4 through m_cptr.
    /// </summary>
    unsafe IArrayint IOnMeshTopology.m_topv_map
    {
      get
      {
        return new Arrayint((GroupIdBuffer*)((byte*)m_cptr+4), this);
      }
    }
    /// <summary>
    /// The vertex map at offset 4. It uses the writable pointer, with false and this, whenever
    /// m_ptr is set.
    /// </summary>
    public unsafe Arrayint m_topv_map
    {
      get
      {
        var ptr = m_ptr;
        if (ptr == (ON_MeshTopology*)0)
          return new Arrayint( (GroupIdBuffer*)((byte*)m_cptr+4), this);
        else
          return new Arrayint( (GroupIdBuffer*)((byte*)ptr+4), false, this );
      }
    }
    /// <summary>
    /// The interface view always wraps the vertex array at offset 20 through m_cptr.
    /// </summary>
    unsafe IArrayOnMeshTopologyVertex IOnMeshTopology.m_topv
    {
      get
      {
        return new ArrayOnMeshTopologyVertex((NativeMeshTopologyVertexArray*)((byte*)m_cptr+20), this);
      }
    }
    /// <summary>
    /// The vertex array at offset 20. The four arrays start 16 bytes apart, at offsets 4, 20, 36
    /// and 52.
    /// </summary>
    public unsafe ArrayOnMeshTopologyVertex m_topv
    {
      get
      {
        var ptr = m_ptr;
        if (ptr == (ON_MeshTopology*)0)
          return new ArrayOnMeshTopologyVertex( (NativeMeshTopologyVertexArray*)((byte*)m_cptr+20), this);
        else
          return new ArrayOnMeshTopologyVertex( (NativeMeshTopologyVertexArray*)((byte*)ptr+20), false, this );
      }
    }
    /// <summary>
    /// The interface view always wraps the edge array at offset 36 through m_cptr.
    /// </summary>
    unsafe IArrayOnMeshTopologyEdge IOnMeshTopology.m_tope
    {
      get
      {
        return new ArrayOnMeshTopologyEdge((NativeEdgeArray*)((byte*)m_cptr+36), this);
      }
    }
    /// <summary>
    /// The edge array at offset 36, chosen between the read and write pointers as in m_topv.
    /// </summary>
    public unsafe ArrayOnMeshTopologyEdge m_tope
    {
      get
      {
        var ptr = m_ptr;
        if (ptr == (ON_MeshTopology*)0)
          return new ArrayOnMeshTopologyEdge( (NativeEdgeArray*)((byte*)m_cptr+36), this);
        else
          return new ArrayOnMeshTopologyEdge( (NativeEdgeArray*)((byte*)ptr+36), false, this );
      }
    }
    /// <summary>
    /// The interface view always wraps the face array at offset 52 through m_cptr.
    /// </summary>
    unsafe IArrayOnMeshTopologyFace IOnMeshTopology.m_topf
    {
      get
      {
        return new ArrayOnMeshTopologyFace((NativeFaceArray*)((byte*)m_cptr+52), this);
      }
    }
    /// <summary>
    /// The face array at offset 52, with the same pointer choice as the other arrays.
    /// </summary>
    public unsafe ArrayOnMeshTopologyFace m_topf
    {
      get
      {
        var ptr = m_ptr;
        if (ptr == (ON_MeshTopology*)0)
          return new ArrayOnMeshTopologyFace( (NativeFaceArray*)((byte*)m_cptr+52), this);
        else
          return new ArrayOnMeshTopologyFace( (NativeFaceArray*)((byte*)ptr+52), false, this );
      }
    }
    [return: MarshalAs(UnmanagedType.U1)] 
    public unsafe 
    bool IsValid(
      )
    {
      return Module1.ON_MeshTopology_IsValid((ON_MeshTopology*)m_cptr);
    }
    /// <summary>
    /// Writes through the log's m_ptr; arg1 is passed by ref but never reassigned here.
    /// </summary>
    public unsafe void Dump(ref OnTextLog arg1)
    {
      Module1.ON_MeshTopology_Dump((ON_MeshTopology*)m_cptr, arg1.m_ptr);
    }
    /// <summary>
    /// The count calls return the native results directly.
    /// </summary>
    public unsafe int TopVertexCount(
      )
    {
      return Module1.ON_MeshTopology_TopVertexCount((ON_MeshTopology*)m_cptr);
    }
    public unsafe int TopEdgeCount(
      )
    {
      return Module1.ON_MeshTopology_TopEdgeCount((ON_MeshTopology*)m_cptr);
    }
    public unsafe int TopFaceCount(
      )
    {
      return Module1.ON_MeshTopology_TopFaceCount((ON_MeshTopology*)m_cptr);
    }
    /// <summary>
    /// Passes both indices straight to the native lookup with no range checks here.
    /// </summary>
    public unsafe int TopEdge(int arg1, int arg2)
    {
      return Module1.ON_MeshTopology_TopEdge((ON_MeshTopology*)m_cptr, arg1, arg2);
    }
    /// <summary>
    /// Both overloads return the native success flag; the second one passes topvi through.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] 
    public unsafe 
    bool SortVertexEdges(
      )
    {
      return Module1.ON_MeshTopology_SortVertexEdges((ON_MeshTopology*)m_cptr);
    }
    [return: MarshalAs(UnmanagedType.U1)] 
    public unsafe 
    bool SortVertexEdges(int topvi)
    {
      return Module1.ON_MeshTopology_SortVertexEdges((ON_MeshTopology*)m_cptr, topvi);
    }
    /// <summary>
    /// The hidden-flag queries pass their index through unchecked and return the native result.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] 
    public unsafe 
    bool TopVertexIsHidden(int topvi)
    {
      return Module1.ON_MeshTopology_TopVertexIsHidden((ON_MeshTopology*)m_cptr, topvi);
    }
    [return: MarshalAs(UnmanagedType.U1)] 
    public unsafe 
    bool TopEdgeIsHidden(int topei)
    {
      return Module1.ON_MeshTopology_TopEdgeIsHidden((ON_MeshTopology*)m_cptr, topei);
    }
    [return: MarshalAs(UnmanagedType.U1)] 
    public unsafe 
    bool TopFaceIsHidden(int topfi)
    {
      return Module1.ON_MeshTopology_TopFaceIsHidden((ON_MeshTopology*)m_cptr, topfi);
    }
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

    /// <summary>
    /// A null native result gives null. Otherwise the wrapper is built with handleDelete true, so
    /// disposing it frees the returned reference.
    /// </summary>
    public unsafe OnMeshVertexRef VertexRef(int topv_index)
    {
      ON_MeshVertexRef* p = Module1.ON_MeshTopology_VertexRef(m_cptr, topv_index);
      return p == null ? null : new OnMeshVertexRef(p, true, null);
    }

    /// <summary>
    /// A null ci passes a null pointer to native code. A non-null ci must be an OnCOMPONENT_INDEX,
    /// or the cast throws InvalidCastException.
    /// </summary>
    public unsafe OnMeshVertexRef VertexRef(IOnCOMPONENT_INDEX ci)
    {
      ON_MeshVertexRef* p = Module1.ON_MeshTopology_VertexRef(m_cptr, ci == null ? null : ((OnCOMPONENT_INDEX)ci).m_cptr);
      return p == null ? null : new OnMeshVertexRef(p, true, null);
    }

    /// <summary>
    /// Same null handling and ownership as VertexRef.
    /// </summary>
    public unsafe OnMeshEdgeRef EdgeRef(int tope_index)
    {
      ON_MeshEdgeRef* p = Module1.ON_MeshTopology_EdgeRef(m_cptr, tope_index);
      return p == null ? null : new OnMeshEdgeRef(p, true, null);
    }

    public unsafe OnMeshEdgeRef EdgeRef(IOnCOMPONENT_INDEX ci)
    {
      ON_MeshEdgeRef* p = Module1.ON_MeshTopology_EdgeRef(m_cptr, ci == null ? null : ((OnCOMPONENT_INDEX)ci).m_cptr);
      return p == null ? null : new OnMeshEdgeRef(p, true, null);
    }

    /// <summary>
    /// Same null handling and ownership as VertexRef; the returned face reference is owned by the
    /// new wrapper.
    /// </summary>
    public unsafe OnMeshFaceRef FaceRef(int topf_index)
    {
      ON_MeshFaceRef* p = Module1.ON_MeshTopology_FaceRef(m_cptr, topf_index);
      return p == null ? null : new OnMeshFaceRef(p, true, null);
    }

    public unsafe OnMeshFaceRef FaceRef(IOnCOMPONENT_INDEX ci)
    {
      ON_MeshFaceRef* p = Module1.ON_MeshTopology_FaceRef(m_cptr, ci == null ? null : ((OnCOMPONENT_INDEX)ci).m_cptr);
      return p == null ? null : new OnMeshFaceRef(p, true, null);
    }

    /// <summary>
    /// Builds a fresh On3fPoint and has native code fill it through its m_ptr, so each call returns
    /// a new point.
    /// </summary>
    public unsafe On3fPoint TopVertexPoint(int topv_index)
    {
      On3fPoint rc = new On3fPoint();
      Module1.ON_MeshTopology_TopVertexPoint(m_cptr, topv_index, rc.m_ptr);
      return rc;
    }

    /// <summary>
    /// Builds a fresh OnLine and fills it natively, as TopVertexPoint does.
    /// </summary>
    public unsafe OnLine TopEdgeLine(int tope_index)
    {
      OnLine rc = new OnLine();
      Module1.ON_MeshTopology_TopEdgeLine(m_cptr, tope_index, rc.m_ptr);
      return rc;
    }

    /// <summary>
    /// The array goes to native code as it is; its length is not checked here.
    /// </summary>
    public unsafe bool GetTopFaceVertices(int arg1, int[] arg2)
    {
      return Module1.ON_MeshTopology_GetTopFaceVertices(m_cptr, arg1, arg2);
    }
  }
}
