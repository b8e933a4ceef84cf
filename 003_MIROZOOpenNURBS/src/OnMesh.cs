/*
 * Wraps a native ON_Mesh so managed code can read and edit it through two raw pointers. m_cptr is
 * used for reads and m_ptr for writes. A null m_ptr marks a read-only wrapper, and members that
 * change the mesh test it first and throw ConstException. Sub-objects such as arrays, tags,
 * intervals and partitions come back as new wrappers over addresses inside the native mesh,
 * usually with this mesh as owner; the vertex, face and normal arrays are built once and cached.
 * Refs, duplicates and casts get their own wrappers with their own delete flag. Dispose(true)
 * clears this class's pointers before the base classes dispose.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  using ON = OnEnumerations;
    /// <summary>
    /// Triangle and quad meshes.
    ///  Vertices are stored in an array.  Normals, texture coordinates,
    ///  and vertex colors are stored by simple arrays.  Face information
    ///  is stored in an array of ON_MeshFace structures.
    ///</summary>
    public class OnMesh: OnGeometry, IOnMesh
    {
        /// <summary>
        /// Writable pointer. It is null for a const wrapper, and that null is what makes the
        /// mutating members throw ConstException instead of calling into native code.
        /// </summary>
        internal unsafe ON_Mesh* m_ptr;
        /// <summary>
        /// Read pointer. Every constructor sets it to the mesh address, so query members work the
        /// same on const and writable wrappers.
        /// </summary>
        internal unsafe ON_Mesh* m_cptr;

        /// <summary>
        /// Cached wrapper over the native vertex array, shared by the public m_V getter and the
        /// IOnMesh.m_V getter. Once built, it keeps the array address taken at that moment, and the
        /// m_V setter does not replace it.
        /// </summary>
        private On3fPointArray _m_V;
        /// <summary>
        /// Cached wrapper over the native face array, filled on the first read of m_F through
        /// either the class or the interface.
        /// </summary>
        private ArrayOnMeshFace _m_F;
        /// <summary>
        /// Cached wrapper over the native vertex-normal array, built lazily like the vertex and
        /// face caches.
        /// </summary>
        private On3fVectorArray _m_N;

        /// <summary>
        /// Allocates sizeof(ON_Mesh) bytes with Module1.@new and passes that block, the two
        /// capacities and the two flags to Module1.ON_Mesh_New. It then chains to the writable
        /// constructor with handleDelete true and no owner, so this wrapper is writable and not
        /// tied to any other object.
        /// </summary>
        public unsafe OnMesh(int initial_face_array_capacity, int initial_vertex_array_capacity, [MarshalAs(UnmanagedType.U1)] bool has_vertex_normals, [MarshalAs(UnmanagedType.U1)] bool has_texture_coordinates)
          : this(Module1.ON_Mesh_New((ON_Mesh*)Module1.@new((uint)sizeof(ON_Mesh)), initial_face_array_capacity, initial_vertex_array_capacity, has_vertex_normals, has_texture_coordinates), true, null)
        {
        }

        /// <summary>
        /// Const wrapper. The base receives the pointer and the owner but no delete flag, and m_ptr
        /// stays null, so every member that checks m_ptr throws ConstException.
        /// </summary>
        internal unsafe OnMesh(ON_Mesh* ptr, object owner)
          : base((ON_Geometry*) ptr, owner)
        {
          // If anything between here and success = true throws, the finally block calls
          // base.Dispose(true) before the exception leaves the constructor. That way a half-built
          // wrapper does not keep base-level state alive.
          bool success = false;
          try {
            m_cptr = ptr;
            m_ptr = null;
            success = true;
          }
          finally
          {
            if ( !success )
            {
                base.Dispose(true);
            }
          }
        }

        /// <summary>
        /// Writable wrapper. Both pointers get the same address, and handleDelete and owner are
        /// handed to OnGeometry unchanged.
        /// </summary>
        internal unsafe OnMesh(ON_Mesh* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
          : base((ON_Geometry*) ptr, handleDelete, owner)
        {
          // Same success-flag guard as the const constructor: a failure after the base constructor
          // ran disposes the base before the exception escapes.
          bool success = false;
          try {
            m_ptr = ptr;
            m_cptr = ptr;
            success = true;
          }
          finally
          {
            if ( !success )
            {
                base.Dispose(true);
            }
          }
        }

        /// <summary>
        /// Repoints all three levels of the hierarchy at once. Members here read OnMesh's own
        /// fields, while OnGeometry and OnObject members read theirs, so all three must stay in
        /// step. The cast to OnObject reaches that class's fields, which share their names with the
        /// fields here and in OnGeometry. Passing a null ptr with a non-null cptr turns the wrapper
        /// read-only.
        /// </summary>
        internal unsafe void SetPointers(ON_Mesh* cptr, ON_Mesh* ptr)
        {
            m_cptr = cptr;
            m_ptr = ptr;
            base.m_cptr = (ON_Geometry*)cptr;
            base.m_ptr = (ON_Geometry*)ptr;
            ((OnObject)this).m_cptr = (ON_Object*)cptr;
            ((OnObject)this).m_ptr = (ON_Object*)ptr;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
        {
            // Attaches only to a wrapper that has no pointers yet and only for a nonzero ptr. For
            // example, a fresh wrapper given bConstOnly true gets m_cptr set and m_ptr left null,
            // updates the base and returns true. A second call then returns false because m_cptr
            // is no longer null.
            if( m_cptr==null && m_ptr==null && ptr!=IntPtr.Zero )
            {
                m_cptr = (ON_Mesh*) ptr.ToPointer();
                if( !bConstOnly )
                {
                    m_ptr = (ON_Mesh*) ptr.ToPointer();
                }
                // The base classes receive the same pointer and bConstOnly flag, so their pointers
                // match the ones just set here.
                base.SetNativePointers(ptr, bConstOnly);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Returns null for a zero pointer. For a const wrapper, doDelete is ignored, so the const
        /// wrapper does not delete the mesh, but it still keeps the owner alive.
        /// </summary>
        public static unsafe OnMesh WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
        {
            // A zero pointer produces null rather than a wrapper over address zero.
            if( ptr==IntPtr.Zero )
                return null;
            OnMesh rc;
            // In the const branch doDelete is not passed on. The const constructor forwards only
            // the pointer and the owner to the base.
            if( isConst )
            {
                rc = new OnMesh((ON_Mesh*)ptr.ToPointer(), owner);
            }
            else
            {
                // Writable branch: doDelete and owner reach OnGeometry through the three-argument
                // constructor.
                rc = new OnMesh((ON_Mesh*)ptr.ToPointer(), doDelete, owner);
            }
            return rc;
        }

        /// <summary>
        /// Same branching as the owner overload, with a null owner in both branches.
        /// </summary>
        public static unsafe OnMesh WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
        {
            if (ptr == IntPtr.Zero)
                return null;
            OnMesh rc;
            if (isConst)
            {
                rc = new OnMesh((ON_Mesh*)ptr.ToPointer(), null);
            }
            else
            {
                rc = new OnMesh((ON_Mesh*)ptr.ToPointer(), doDelete, null);
            }
            return rc;
        }

        /// <summary>
        /// Clears only this class's two fields. The OnGeometry and OnObject pointers are left to
        /// base.Dispose, which Dispose calls right after.
        /// </summary>
        private unsafe void ReleasePointers()
        {
            m_ptr = null;
            m_cptr = null;
        }

        /// <summary>
        /// Fills the same _m_V cache as the public m_V getter, so the interface and class views
        /// return one shared object.
        /// </summary>
        unsafe IOn3fPointArray IOnMesh.m_V
        {
            get
            {
                if( _m_V==null )
                {
                    // A writable mesh gets a writable array wrapper (the false argument).
                    // Otherwise the const form over m_cptr is used. In both cases the owner is
                    // null.
                    if( m_ptr!=null )
                        _m_V = new On3fPointArray(&(m_ptr->m_V), false, null);
                    else
                        _m_V = new On3fPointArray(&(m_cptr->m_V), null);
                }
                return _m_V;
            }
        }

        public unsafe On3fPointArray m_V
        {
            get
            {
                if( _m_V==null )
                {
                    if( m_ptr!=null )
                        _m_V = new On3fPointArray(&(m_ptr->m_V), false, null);
                    else
                        _m_V = new On3fPointArray(&(m_cptr->m_V), null);
                }
                return _m_V;
            }
            set
            {
                // The const check runs before value is touched. On a writable mesh a null value
                // throws NullReferenceException at value.m_cptr.
                if( m_ptr==null )
                    throw new ConstException("OnMesh", "property_m_V");
                // The native setter receives the address of the mesh's own vertex array and the
                // source array's read pointer. The array member keeps its address, so an already
                // cached _m_V still refers to it.
                ON_MeshCLR.ONC_ON_Mesh_set_m_V(&(m_ptr->m_V), value.m_cptr);
            }
        }

        unsafe IArrayOnMeshFace IOnMesh.m_F
        {
            get
            {
                // Same lazy rule as m_V: built on the first read of either accessor and then
                // reused.
                if( _m_F==null )
                {
                    if( m_ptr!=null )
                        _m_F = new ArrayOnMeshFace(&(m_ptr->m_F), false, null);
                    else
                        _m_F = new ArrayOnMeshFace(&(m_cptr->m_F), null);
                }
                return _m_F;
            }
        }

        public unsafe ArrayOnMeshFace m_F
        {
            get
            {
                if( _m_F==null )
                {
                    // The face array has no setter, so the cache is only ever built here or in the
                    // interface getter.
                    if( m_ptr!=null )
                        _m_F = new ArrayOnMeshFace(&(m_ptr->m_F), false, null);
                    else
                        _m_F = new ArrayOnMeshFace(&(m_cptr->m_F), null);
                }
                return _m_F;
            }
        }

        unsafe IOn3fVectorArray IOnMesh.m_N
        {
            get
            {
                if( _m_N==null )
                {
                    // Vertex normals use the same writable-or-const choice as the vertex cache.
                    if( m_ptr!=null )
                        _m_N = new On3fVectorArray(&(m_ptr->m_N), false, null);
                    else
                        _m_N = new On3fVectorArray(&(m_cptr->m_N), null);
                }
                return _m_N;
            }
        }

        public unsafe On3fVectorArray m_N
        {
            get
            {
                if( _m_N==null )
                {
                    if( m_ptr!=null )
                        _m_N = new On3fVectorArray(&(m_ptr->m_N), false, null);
                    else
                        _m_N = new On3fVectorArray(&(m_cptr->m_N), null);
                }
                return _m_N;
            }
            set
            {
                // Writing normals needs the writable pointer. A null value fails only after the
                // const check passes.
                if( m_ptr==null )
                    throw new ConstException("OnMesh", "property_m_N");
                ON_MeshCLR.ONC_ON_Mesh_set_m_N(&(m_ptr->m_N), value.m_cptr);
            }
        }

        unsafe IOn3fVectorArray IOnMesh.m_FN
        {
            get
            {
                // Not cached: every read builds a new const wrapper over m_cptr, with this mesh as
                // owner.
                return new On3fVectorArray(&(m_cptr->m_FN), this);
            }
        }

        public unsafe On3fVectorArray m_FN
        {
            get
            {
                // Each read makes a fresh wrapper, so two reads give two distinct objects over the
                // same native face-normal array, and reference comparison between them is false.
                if( m_ptr!=null )
                    return new On3fVectorArray(&(m_ptr->m_FN), false, this);
                return new On3fVectorArray(&(m_cptr->m_FN), this);
            }
            set
            {
                if( m_ptr==null )
                    throw new ConstException("OnMesh", "property_m_FN");
                // Same const-then-native pattern as the other array setters, aimed at the
                // face-normal array.
                ON_MeshCLR.ONC_ON_Mesh_set_m_FN(&(m_ptr->m_FN), value.m_cptr);
            }
        }

        unsafe IOnMappingTag IOnMesh.m_Ttag
        {
            get
            {
                // The interface view always wraps through m_cptr, even when the mesh is writable.
                return new OnMappingTag(&(m_cptr->m_Ttag), this);
            }
        }

        public unsafe OnMappingTag m_Ttag
        {
            get
            {
                // Writable tag wrapper when m_ptr exists, otherwise const. Both are owned by this
                // mesh and are rebuilt on each read.
                if( m_ptr!=null )
                    return new OnMappingTag(&(m_ptr->m_Ttag), false, this);
                return new OnMappingTag(&(m_cptr->m_Ttag), this);
            }
        }

        unsafe IOn2fPointArray IOnMesh.m_T
        {
            get
            {
                // Texture-point array through the read pointer, new wrapper on each access.
                return new On2fPointArray(&(m_cptr->m_T), this);
            }
        }

        public unsafe On2fPointArray m_T
        {
            get
            {
                // Returns a writable wrapper only on a writable mesh, so edits made through a
                // const mesh's array wrapper are not possible here.
                if( m_ptr!=null )
                    return new On2fPointArray(&(m_ptr->m_T), false, this);
                return new On2fPointArray(&(m_cptr->m_T), this);
            }
            set
            {
                // A const mesh rejects replacement of the texture-point array before the source
                // array is read.
                if( m_ptr==null )
                    throw new ConstException("OnMesh", "property_m_T");
                ON_MeshCLR.ONC_ON_Mesh_set_m_T(&(m_ptr->m_T), value.m_cptr);
            }
        }

        unsafe IArrayOnTextureCoordinates IOnMesh.m_TC
        {
            get
            {
                // The texture-coordinate set array is wrapped per call with this mesh as owner.
                return new ArrayOnTextureCoordinates(&(m_cptr->m_TC), this);
            }
        }

        public unsafe ArrayOnTextureCoordinates m_TC
        {
            get
            {
                // Same writable-versus-const choice as the other uncached arrays.
                if( m_ptr!=null )
                    return new ArrayOnTextureCoordinates(&(m_ptr->m_TC), false, this);
                return new ArrayOnTextureCoordinates(&(m_cptr->m_TC), this);
            }
            set
            {
                // Replacing the texture-coordinate set array needs m_ptr.
                if( m_ptr==null )
                    throw new ConstException("OnMesh", "property_m_TC");
                ON_MeshCLR.ONC_ON_Mesh_set_m_TC(&(m_ptr->m_TC), value.m_cptr);
            }
        }

        unsafe IOn2dPointArray IOnMesh.m_S
        {
            get
            {
                // Surface-parameter array, read-only view through m_cptr.
                return new On2dPointArray(&(m_cptr->m_S), this);
            }
        }

        public unsafe On2dPointArray m_S
        {
            get
            {
                // New wrapper each call, writable only when m_ptr is set.
                if( m_ptr!=null )
                    return new On2dPointArray(&(m_ptr->m_S), false, this);
                return new On2dPointArray(&(m_cptr->m_S), this);
            }
            set
            {
                // Writes to the surface-parameter array are blocked on const wrappers.
                if( m_ptr==null )
                    throw new ConstException("OnMesh", "property_m_S");
                ON_MeshCLR.ONC_ON_Mesh_set_m_S(&(m_ptr->m_S), value.m_cptr);
            }
        }

        [System.Runtime.CompilerServices.SpecialName]
        unsafe IOnInterval IOnMesh.get_m_srf_domain(int index1)
        {
            // The native field is a two-element array. Only 0 and 1 reach memory; for example
            // index 2 throws IndexOutOfRangeException before any pointer arithmetic.
            switch(index1)
            {
                case 0:
                case 1:
                    // The interval wrapper points into the mesh itself and names this wrapper as
                    // its owner.
                    return new OnInterval(&((m_cptr)->m_srf_domain[index1]), this);
                default:
                    throw new IndexOutOfRangeException();
            }
        }

        [System.Runtime.CompilerServices.SpecialName]
        public unsafe OnInterval get_m_srf_domain(int index1)
        {
            // Same 0-or-1 rule as the interface version, but it returns a writable interval when
            // the mesh is writable.
            switch(index1)
            {
                case 0:
                case 1:
                    if( m_ptr!=null )
                        return new OnInterval(&((m_ptr)->m_srf_domain[index1]), false, this);
                    return new OnInterval(&((m_cptr)->m_srf_domain[index1]), this);
                default:
                    throw new IndexOutOfRangeException();
            }
        }

        /// <summary>
        /// Reads the scale through m_cptr, so it works on const wrappers. Indices other than 0 and
        /// 1 throw.
        /// </summary>
        [System.Runtime.CompilerServices.SpecialName]
        public unsafe double get_m_srf_scale(int index1)
        {
            switch(index1)
            {
                case 0:
                case 1:
                    return (m_cptr)->m_srf_scale[index1];
                default:
                    throw new IndexOutOfRangeException();
            }
        }
        
        [System.Runtime.CompilerServices.SpecialName]
        public unsafe void set_m_srf_scale(int index1, double arg)
        {
            // The const check comes before the index check. A const wrapper called with index 7
            // therefore throws ConstException, not IndexOutOfRangeException.
            if( m_ptr==null )
                throw new ConstException("OnMesh", "property_m_srf_scale");
            switch(index1)
            {
                case 0:
                case 1:
                    ((m_ptr)->m_srf_scale[index1]) = arg;
                    break;
                default:
                    throw new IndexOutOfRangeException();
            }
        }

        /// <summary>
        /// Interface indexer over the two packed-texture intervals, always in const form through
        /// m_cptr.
        /// </summary>
        unsafe IOnInterval IOnMesh.this[int index1]
        {
            get
            {
                switch(index1)
                {
                    case 0:
                    case 1:
                        return new OnInterval(&((m_cptr)->m_packed_tex_domain[index1]), this);
                    default:
                        throw new IndexOutOfRangeException();
                }
            }
        }

        /// <summary>
        /// IndexerName exposes this indexer to other .NET languages as m_packed_tex_domain, while
        /// C# callers write mesh[0] or mesh[1].
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("m_packed_tex_domain")]
        public unsafe OnInterval this[int index1]
        {
            get
            {
                switch(index1)
                {
                    case 0:
                    case 1:
                        // Index 0 or 1 returns a writable interval on a writable mesh and a const
                        // one otherwise. Other indices throw.
                        if( m_ptr!=null )
                            return new OnInterval(&((m_ptr)->m_packed_tex_domain[index1]), false, this);
                        return new OnInterval(&((m_cptr)->m_packed_tex_domain[index1]), this);
                    default:
                        throw new IndexOutOfRangeException();
                }
            }
        }

        public unsafe bool m_packed_tex_rotate
        {
            [return: MarshalAs(UnmanagedType.U1)]
            get
            {
                // Reads through m_cptr, so const wrappers can query the flag. The setter below
                // needs m_ptr.
                return (m_cptr)->m_packed_tex_rotate;
            }
            [param: MarshalAs(UnmanagedType.U1)]
            set
            {
                // Assigning on a const wrapper throws before the native flag changes.
                if( m_ptr==null )
                    throw new ConstException("OnMesh", "property_m_packed_tex_rotate");
                (m_ptr)->m_packed_tex_rotate = value;
            }
        }

        unsafe IArrayOnSurfaceCurvature IOnMesh.m_K
        {
            get
            {
                // Curvature array wrapped per call in const form.
                return new ArrayOnSurfaceCurvature(&(m_cptr->m_K), this);
            }
        }

        public unsafe ArrayOnSurfaceCurvature m_K
        {
            get
            {
                // Writable curvature wrapper only when m_ptr exists. No setter is offered for this
                // array.
                if( m_ptr!=null )
                    return new ArrayOnSurfaceCurvature(&(m_ptr->m_K), false, this);
                return new ArrayOnSurfaceCurvature(&(m_cptr->m_K), this);
            }
        }

        unsafe IOnMappingTag IOnMesh.m_Ctag
        {
            get
            {
                // Vertex-color mapping tag, read-only view owned by this mesh.
                return new OnMappingTag(&(m_cptr->m_Ctag), this);
            }
        }

        public unsafe OnMappingTag m_Ctag
        {
            get
            {
                // A new tag wrapper is made on each read, writable when possible.
                if( m_ptr!=null )
                    return new OnMappingTag(&(m_ptr->m_Ctag), false, this);
                return new OnMappingTag(&(m_cptr->m_Ctag), this);
            }
        }

        unsafe IArrayOnColor IOnMesh.m_C
        {
            get
            {
                // Vertex-color array through the read pointer.
                return new ArrayOnColor(&(m_cptr->m_C), this);
            }
        }

        public unsafe ArrayOnColor m_C
        {
            get
            {
                // New color-array wrapper per call, no setter, so colors are edited through the
                // returned array.
                if( m_ptr!=null )
                    return new ArrayOnColor(&(m_ptr->m_C), false, this);
                return new ArrayOnColor(&(m_cptr->m_C), this);
            }
        }

        unsafe IArraybool IOnMesh.m_H
        {
            get
            {
                // Per-vertex hidden flags, const view.
                return new Arraybool(&(m_cptr->m_H), this);
            }
        }

        public unsafe Arraybool m_H
        {
            get
            {
                // Writable flag array only on a writable mesh, new wrapper each call.
                if( m_ptr!=null )
                    return new Arraybool(&(m_ptr->m_H), false, this);
                return new Arraybool(&(m_cptr->m_H), this);
            }
        }

        public unsafe int m_hidden_count
        {
            get
            {
                // Reads the stored count directly from native memory. Nothing here recomputes it
                // from m_H.
                return *(&(m_cptr->m_hidden_count));
            }
            set
            {
                // The setter writes the raw number without checking it against the hidden-flag
                // array.
                if( m_ptr==null )
                    throw new ConstException("OnMesh", "property_m_hidden_count");
                (m_ptr->m_hidden_count) = value;
            }
        }

        public unsafe IOnObject m_parent
        {
            get
            {
                // A null native parent gives null. Otherwise each read wraps the parent in a new
                // OnObject owned by this mesh.
                ON_Object* rc = *(&(m_cptr->m_parent));
                if( rc==null )
                    return null;
                return new OnObject(rc, this);
            }
        }

        public unsafe void Destroy()
        {
            // Mutators copy m_ptr into a local and throw ConstException when it is null, so native
            // code is never reached from a const wrapper. The members below follow the same shape.
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "Destroy");
            ON_MeshCLR.ONC_ON_Mesh_Destroy(ptr);
        }

        public unsafe void EmergencyDestroy()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "EmergencyDestroy");
            // Same writable-pointer guard as Destroy, passed to the native emergency destroy.
            ON_MeshCLR.ONC_ON_Mesh_EmergencyDestroy(ptr);
        }

        public unsafe void DestroyTree()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "DestroyTree");
            // Always passes true as the second native argument. Callers cannot choose another
            // value here.
            ON_MeshCLR.ONC_ON_Mesh_DestroyTree(ptr, true);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool SetVertex(int index, IOn3fPoint location)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "SetVertex");
            // The cast needs an On3fPoint. Another IOn3fPoint implementation throws
            // InvalidCastException, and a null location throws NullReferenceException at
            // constPointer, after the const check.
            ON_3fPoint* _location = ((On3fPoint)location).constPointer;
            return ON_MeshCLR.ONC_ON_Mesh_SetVertex(ptr, index, _location);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool SetVertex(int index, IOn3dPoint location)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "SetVertex");
            // Double-precision counterpart of the float overload, with the same cast and null
            // behaviour.
            ON_3dPoint* _location = ((On3dPoint)location).constPointer;
            return ON_MeshCLR.ONC_ON_Mesh_SetVertex(ptr, index, _location);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool SetVertex(int index, double x, double y, double z)
        {
            // Builds a temporary On3dPoint and routes to the IOn3dPoint overload, so the const
            // check happens there. For example, SetVertex(3, 1, 2, 0) ends as the double-point
            // call with index 3.
            return SetVertex(index, new On3dPoint(x, y, z));
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool SetVertexNormal(int index, IOn3fVector unit_normal)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "SetVertexNormal");
            // Passes the vector's read pointer. A null normal throws NullReferenceException after
            // the const check.
            ON_3fVector* _unit_normal = ((On3fVector)unit_normal).m_cptr;
            return ON_MeshCLR.ONC_ON_Mesh_SetVertexNormal(ptr, index, _unit_normal);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool SetVertexNormal(int index, IOn3dVector unit_normal)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "SetVertexNormal");
            ON_3dVector* _unit_normal = ((On3dVector)unit_normal).m_cptr;
            // Double-vector form of the normal setter, with identical guards.
            return ON_MeshCLR.ONC_ON_Mesh_SetVertexNormal(ptr, index, _unit_normal);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool SetVertexNormal(int index, double x, double y, double z)
        {
            // Wraps the components in a new On3dVector and delegates, so the return value is that
            // overload's native result.
            return SetVertexNormal(index, new On3dVector(x, y, z));
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool SetTextureCoord(int index, double s, double t)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "SetTextureCoord");
            // The s and t values go straight to native code with no range check here.
            return ON_MeshCLR.ONC_ON_Mesh_SetTextureCoord(ptr, index, s, t);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool SetTriangle(int face_index, int vertex_index0, int vertex_index1, int vertex_index2)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "SetTriangle");
            // Face and vertex indices are not checked in managed code; the native result reports
            // success.
            return ON_MeshCLR.ONC_ON_Mesh_SetTriangle(ptr, face_index, vertex_index0, vertex_index1, vertex_index2);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool SetQuad(int face_index, int vertex_index0, int vertex_index1, int vertex_index2, int vertex_index3)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "SetQuad");
            // Four vertex indices make a quad face at face_index, otherwise unchecked here as with
            // SetTriangle.
            return ON_MeshCLR.ONC_ON_Mesh_SetQuad(ptr, face_index, vertex_index0, vertex_index1, vertex_index2, vertex_index3);
        }

        public unsafe OnGeometry MeshComponent(IOnCOMPONENT_INDEX ci)
        {
            // The component index is read through its own pointer and passed by value. A null ci
            // throws NullReferenceException.
            ON_COMPONENT_INDEX* _ci = ((OnCOMPONENT_INDEX)ci).m_cptr;
            ON_Geometry* rc = ON_MeshCLR.ONC_ON_Mesh_MeshComponent(m_cptr, *_ci);
            if (rc == null)
                return null;
            // The geometry is wrapped with handleDelete false and no owner. A null native result
            // gives null instead of a wrapper.
            return new OnGeometry(rc, false, null);
        }

        public unsafe int VertexCount()
        {
            // Counts and Has* queries from here on read through m_cptr, so they work on const
            // wrappers too.
            return ON_MeshCLR.ONC_ON_Mesh_VertexCount(m_cptr);
        }

        public unsafe int FaceCount()
        {
            return ON_MeshCLR.ONC_ON_Mesh_FaceCount(m_cptr);
        }

        public unsafe int QuadCount()
        {
            return ON_MeshCLR.ONC_ON_Mesh_QuadCount(m_cptr);
        }

        public unsafe int TriangleCount()
        {
            return ON_MeshCLR.ONC_ON_Mesh_TriangleCount(m_cptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool HasVertexNormals()
        {
            return ON_MeshCLR.ONC_ON_Mesh_HasVertexNormals(m_cptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool HasFaceNormals()
        {
            return ON_MeshCLR.ONC_ON_Mesh_HasFaceNormals(m_cptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool HasTextureCoordinates()
        {
            return ON_MeshCLR.ONC_ON_Mesh_HasTextureCoordinates(m_cptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool HasSurfaceParameters()
        {
            return ON_MeshCLR.ONC_ON_Mesh_HasSurfaceParameters(m_cptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool HasPrincipalCurvatures()
        {
            return ON_MeshCLR.ONC_ON_Mesh_HasPrincipalCurvatures(m_cptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool HasVertexColors()
        {
            return ON_MeshCLR.ONC_ON_Mesh_HasVertexColors(m_cptr);
        }

        /// <summary>
        /// Hidden-vertex count as computed natively, separate from the stored m_hidden_count
        /// property.
        /// </summary>
        public unsafe int HiddenVertexCount()
        {
            return ON_MeshCLR.ONC_ON_Mesh_HiddenVertexCount(m_cptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool GetCurvatureStats(OnEnumerations.curvature_style arg1, ref OnMeshCurvatureStats arg2)
        {
            // Passes the stats object's m_ptr. The ref variable itself is never reassigned here.
            ON_MeshCurvatureStats* _arg2 = arg2.m_ptr;
            // ON is an alias for OnEnumerations, so this cast converts between the same enum type
            // and changes no value.
            return ON_MeshCLR.ONC_ON_Mesh_GetCurvatureStats(m_cptr, (ON.curvature_style) arg1, _arg2);
        }

        public unsafe void InvalidateVertexBoundingBox()
        {
            // Invalidation calls need a writable mesh, like the other mutators.
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "InvalidateVertexBoundingBox");
            ON_MeshCLR.ONC_ON_Mesh_InvalidateVertexBoundingBox(ptr);
        }

        public unsafe void InvalidateVertexNormalBoundingBox()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "InvalidateVertexNormalBoundingBox");
            ON_MeshCLR.ONC_ON_Mesh_InvalidateVertexNormalBoundingBox(ptr);
        }

        public unsafe void InvalidateTextureCoordinateBoundingBox()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "InvalidateTextureCoordinateBoundingBox");
            ON_MeshCLR.ONC_ON_Mesh_InvalidateTextureCoordinateBoundingBox(ptr);
        }

        public unsafe void InvalidateCurvatureStats()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "InvalidateCurvatureStats");
            ON_MeshCLR.ONC_ON_Mesh_InvalidateCurvatureStats(ptr);
        }

        public unsafe void InvalidateBoundingBoxes()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "InvalidateBoundingBoxes");
            // Requires m_ptr like the single-cache invalidators and calls one native function for
            // all boxes.
            ON_MeshCLR.ONC_ON_Mesh_InvalidateBoundingBoxes(ptr);
        }

        public unsafe void Flip()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "Flip");
            // Flip and the three specific flips each guard m_ptr and make one native call. No
            // managed cache is touched by them.
            ON_MeshCLR.ONC_ON_Mesh_Flip(ptr);
        }

        public unsafe void FlipVertexNormals()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "FlipVertexNormals");
            ON_MeshCLR.ONC_ON_Mesh_FlipVertexNormals(ptr);
        }

        public unsafe void FlipFaceNormals()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "FlipFaceNormals");
            ON_MeshCLR.ONC_ON_Mesh_FlipFaceNormals(ptr);
        }

        public unsafe void FlipFaceOrientation()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "FlipFaceOrientation");
            ON_MeshCLR.ONC_ON_Mesh_FlipFaceOrientation(ptr);
        }

        public unsafe void SetMeshParameters(IOnMeshParameters arg1)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "SetMeshParameters");
            // The cast needs an OnMeshParameters. A null argument throws NullReferenceException at
            // m_cptr, after the const check.
            OnMeshParameters _arg1 = (OnMeshParameters)arg1;
            ON_MeshCLR.ONC_ON_Mesh_SetMeshParameters(ptr, _arg1.m_cptr);
        }

        public unsafe IOnMeshParameters MeshParameters()
        {
            // Reads through m_cptr. A null native result gives null; otherwise the parameters
            // wrapper is owned by this mesh.
            ON_MeshParameters* rc = ON_MeshCLR.ONC_ON_Mesh_MeshParameters(m_cptr);
            if (rc == null)
                return null;
            return new OnMeshParameters(rc, this);
        }

        public unsafe void DeleteMeshParameters()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "DeleteMeshParameters");
            // Deletion needs the writable pointer, so a const view cannot drop the parameters.
            ON_MeshCLR.ONC_ON_Mesh_DeleteMeshParameters(ptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool UnitizeVertexNormals()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "UnitizeVertexNormals");
            // The Unitize and Compute members return the native success flag unchanged.
            return ON_MeshCLR.ONC_ON_Mesh_UnitizeVertexNormals(ptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool UnitizeFaceNormals()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "UnitizeFaceNormals");
            return ON_MeshCLR.ONC_ON_Mesh_UnitizeFaceNormals(ptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool CountQuads()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "CountQuads");
            // Although the name suggests a count, the native result is returned here as a bool.
            return ON_MeshCLR.ONC_ON_Mesh_CountQuads(ptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool ConvertQuadsToTriangles()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "ConvertQuadsToTriangles");
            return ON_MeshCLR.ONC_ON_Mesh_ConvertQuadsToTriangles(ptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool ConvertTrianglesToQuads(double angle_tol_radians, double min_diagonal_length_ratio)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "ConvertTrianglesToQuads");
            // Both tolerances are forwarded unchanged. No range checks happen in managed code.
            return ON_MeshCLR.ONC_ON_Mesh_ConvertTrianglesToQuads(ptr, angle_tol_radians, min_diagonal_length_ratio);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool ComputeFaceNormals()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "ComputeFaceNormals");
            return ON_MeshCLR.ONC_ON_Mesh_ComputeFaceNormals(ptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool ComputeFaceNormal(int arg1)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "ComputeFaceNormal");
            // arg1 is handed to native code as is, with no bounds check here.
            return ON_MeshCLR.ONC_ON_Mesh_ComputeFaceNormal(ptr, arg1);
        }

        public unsafe int CullDegenerateFaces()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "CullDegenerateFaces");
            // Returns the native count, which is an int rather than a success flag.
            return ON_MeshCLR.ONC_ON_Mesh_CullDegenerateFaces(ptr);
        }

        public unsafe int CullUnusedVertices()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "CullUnusedVertices");
            // Returns the native count of culled vertices as an int.
            return ON_MeshCLR.ONC_ON_Mesh_CullUnusedVertices(ptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool Compact()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "Compact");
            // Compaction needs m_ptr. The cached _m_V, _m_F and _m_N wrappers keep the array
            // addresses they already hold.
            return ON_MeshCLR.ONC_ON_Mesh_Compact(ptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool ComputeVertexNormals()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "ComputeVertexNormals");
            return ON_MeshCLR.ONC_ON_Mesh_ComputeVertexNormals(ptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool NormalizeTextureCoordinates()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "NormalizeTextureCoordinates");
            return ON_MeshCLR.ONC_ON_Mesh_NormalizeTextureCoordinates(ptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool TransposeTextureCoordinates()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "TransposeTextureCoordinates");
            return ON_MeshCLR.ONC_ON_Mesh_TransposeTextureCoordinates(ptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool TransposeSurfaceParameters()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "TransposeSurfaceParameters");
            return ON_MeshCLR.ONC_ON_Mesh_TransposeSurfaceParameters(ptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool ReverseTextureCoordinates(int dir)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "ReverseTextureCoordinates");
            // dir is forwarded unchanged, as in ReverseSurfaceParameters below.
            return ON_MeshCLR.ONC_ON_Mesh_ReverseTextureCoordinates(ptr, dir);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool ReverseSurfaceParameters(int dir)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "ReverseSurfaceParameters");
            return ON_MeshCLR.ONC_ON_Mesh_ReverseSurfaceParameters(ptr, dir);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool SetTextureCoordinates(IOnTextureMapping mapping)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "SetTextureCoordinates");
            // The mapping must be an OnTextureMapping. A null mapping throws
            // NullReferenceException after the const check.
            ON_TextureMapping* _mapping = ((OnTextureMapping)mapping).m_cptr;
            // No transform and lazy set to true are the defaults that the longer overloads let
            // callers override.
            return ON_MeshCLR.ONC_ON_Mesh_SetTextureCoordinates_10(ptr, _mapping, null, true);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool SetTextureCoordinates(IOnTextureMapping mapping, IOnXform mesh_xform)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "SetTextureCoordinates");
            ON_TextureMapping* _mapping = ((OnTextureMapping)mapping).m_cptr;
            OnXform _mesh_xform_pending = (OnXform)mesh_xform;
            ON_Xform* _mesh_xform = null;
            // A null transform is allowed: the cast of null yields null, and a null ON_Xform
            // pointer is passed on.
            if( _mesh_xform_pending!=null )
                _mesh_xform = _mesh_xform_pending.m_cptr;
            return ON_MeshCLR.ONC_ON_Mesh_SetTextureCoordinates_10(ptr, _mapping, _mesh_xform, true);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool SetTextureCoordinates(IOnTextureMapping mapping, IOnXform mesh_xform, [MarshalAs(UnmanagedType.U1)] bool bLazy)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "SetTextureCoordinates");
            ON_TextureMapping* _mapping = ((OnTextureMapping)mapping).m_cptr;
            OnXform _mesh_xform_pending = (OnXform)mesh_xform;
            ON_Xform* _mesh_xform = null;
            if( _mesh_xform_pending!=null )
                _mesh_xform = _mesh_xform_pending.m_cptr;
            // Full form: all three inputs come from the caller, including bLazy.
            return ON_MeshCLR.ONC_ON_Mesh_SetTextureCoordinates_10(ptr, _mapping, _mesh_xform, bLazy);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool HasCachedTextureCoordinates()
        {
            // Read-only query through m_cptr.
            return ON_MeshCLR.ONC_ON_Mesh_HasCachedTextureCoordinates(m_cptr);
        }

        public unsafe IOnTextureCoordinates SetCachedTextureCoordinates(IOnTextureMapping mapping)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "SetCachedTextureCoordinates");
            ON_TextureMapping* _mapping = ((OnTextureMapping)mapping).m_cptr;
            // Same defaults as SetTextureCoordinates: no transform and lazy true.
            ON_TextureCoordinates* rc = ON_MeshCLR.ONC_ON_Mesh_SetCachedTextureCoordinates(ptr, _mapping, null, true);
            if (rc == null)
                return null;
            // The returned coordinates wrapper is owned by this mesh. A null native result gives
            // null.
            return new OnTextureCoordinates(rc, this);
        }

        public unsafe IOnTextureCoordinates SetCachedTextureCoordinates(IOnTextureMapping mapping, IOnXform mesh_xform)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "SetCachedTextureCoordinates");
            ON_TextureMapping* _mapping = ((OnTextureMapping)mapping).m_cptr;
            OnXform _mesh_xform_pending = (OnXform)mesh_xform;
            ON_Xform* _mesh_xform = null;
            if( _mesh_xform_pending!=null )
                _mesh_xform = _mesh_xform_pending.m_cptr;
            // The transform may be null and is passed as a null pointer in that case.
            ON_TextureCoordinates* rc = ON_MeshCLR.ONC_ON_Mesh_SetCachedTextureCoordinates(ptr, _mapping, _mesh_xform, true);
            if (rc == null)
                return null;
            return new OnTextureCoordinates(rc, this);
        }

        public unsafe IOnTextureCoordinates SetCachedTextureCoordinates(IOnTextureMapping mapping, IOnXform mesh_xform, [MarshalAs(UnmanagedType.U1)] bool bLazy)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "SetCachedTextureCoordinates");
            ON_TextureMapping* _mapping = ((OnTextureMapping)mapping).m_cptr;
            OnXform _mesh_xform_pending = (OnXform)mesh_xform;
            ON_Xform* _mesh_xform = null;
            if( _mesh_xform_pending!=null )
                _mesh_xform = _mesh_xform_pending.m_cptr;
            // The caller's bLazy replaces the default of true used by the shorter overloads.
            ON_TextureCoordinates* rc = ON_MeshCLR.ONC_ON_Mesh_SetCachedTextureCoordinates(ptr, _mapping, _mesh_xform, bLazy);
            if (rc == null)
                return null;
            return new OnTextureCoordinates(rc, this);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool EvaluateMeshGeometry(IOnSurface arg1)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "EvaluateMeshGeometry");
            // A null surface throws NullReferenceException at m_cptr once the const check has
            // passed.
            OnSurface _arg1 = (OnSurface)arg1;
            return ON_MeshCLR.ONC_ON_Mesh_EvaluateMeshGeometry(ptr, _arg1.m_cptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool CombineCoincidentVertices(IOn3fVector tolerance, double cos_normal_angle)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "CombineCoincidentVertices");
            ON_3fVector* _tolerance = ((On3fVector)tolerance).m_cptr;
            // The tolerance vector is dereferenced and passed by value, so a null tolerance throws
            // before native code runs.
            return ON_MeshCLR.ONC_ON_Mesh_CombineCoincidentVertices(ptr, *_tolerance, cos_normal_angle);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool CombineIdenticalVertices()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "CombineIdenticalVertices");
            // Both ignore flags default to false.
            return ON_MeshCLR.ONC_ON_Mesh_CombineIdenticalVertices(ptr, false, false);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool CombineIdenticalVertices([MarshalAs(UnmanagedType.U1)] bool bIgnoreVertexNormals)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "CombineIdenticalVertices");
            // Overrides only the normals flag. Texture coordinates are still compared.
            return ON_MeshCLR.ONC_ON_Mesh_CombineIdenticalVertices(ptr, bIgnoreVertexNormals, false);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool CombineIdenticalVertices([MarshalAs(UnmanagedType.U1)] bool bIgnoreVertexNormals, [MarshalAs(UnmanagedType.U1)] bool bIgnoreTextureCoordinates)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "CombineIdenticalVertices");
            // Both ignore flags come from the caller.
            return ON_MeshCLR.ONC_ON_Mesh_CombineIdenticalVertices(ptr, bIgnoreVertexNormals, bIgnoreTextureCoordinates);
        }

        public unsafe void Append(IOnMesh arg1)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "Append");
            OnMesh _arg1 = (OnMesh)arg1;
            // The source is read through its m_cptr, so a const OnMesh can be appended. It must be
            // an OnMesh, or the cast throws.
            ON_MeshCLR.ONC_ON_Mesh_Append(ptr, _arg1.m_cptr);
        }

        public unsafe void SetClosed(int arg1)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "SetClosed");
            // arg1 is forwarded unchanged to the native setter.
            ON_MeshCLR.ONC_ON_Mesh_SetClosed(ptr, arg1);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool IsClosed()
        {
            // Read-only query through m_cptr.
            return ON_MeshCLR.ONC_ON_Mesh_IsClosed(m_cptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool IsManifold([MarshalAs(UnmanagedType.U1)] bool bTopologicalTest)
        {
            // Passes 0 and null for the two trailing native arguments. The ref overloads further
            // down reach them.
            return ON_MeshCLR.ONC_ON_Mesh_IsManifold(m_cptr, bTopologicalTest, 0, null);
        }

        public unsafe double Area()
        {
            // Passes 0 as the second native argument. The Area(ref double) overload uses a
            // different native entry point.
            return ON_MeshCLR.ONC_ON_Mesh_Area(m_cptr, 0);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool AreaMassProperties(ref OnMassProperties mp)
        {
            ON_MassProperties* _mp = mp.m_ptr;
            // Uses mp's m_ptr and turns on all four flags. Each longer overload replaces one more
            // trailing true with a caller value.
            return ON_MeshCLR.ONC_ON_Mesh_AreaMassProperties(m_cptr, _mp, true, true, true, true);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea)
        {
            ON_MassProperties* _mp = mp.m_ptr;
            // The caller chooses bArea; the three moment flags stay true.
            return ON_MeshCLR.ONC_ON_Mesh_AreaMassProperties(m_cptr, _mp, bArea, true, true, true);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments)
        {
            ON_MassProperties* _mp = mp.m_ptr;
            // The caller sets the area and first-moment flags; the later ones stay true.
            return ON_MeshCLR.ONC_ON_Mesh_AreaMassProperties(m_cptr, _mp, bArea, bFirstMoments, true, true);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments)
        {
            ON_MassProperties* _mp = mp.m_ptr;
            // Only the product-moment flag keeps its default of true.
            return ON_MeshCLR.ONC_ON_Mesh_AreaMassProperties(m_cptr, _mp, bArea, bFirstMoments, bSecondMoments, true);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments)
        {
            ON_MassProperties* _mp = mp.m_ptr;
            // All four flags come from the caller.
            return ON_MeshCLR.ONC_ON_Mesh_AreaMassProperties(m_cptr, _mp, bArea, bFirstMoments, bSecondMoments, bProductMoments);
        }

        public unsafe double Volume()
        {
            // Uses ON_MeshCLR.ON_origin as base point and 0 for the final argument.
            return ON_MeshCLR.ONC_ON_Mesh_Volume(m_cptr, ON_MeshCLR.ON_origin, 0);
        }

        public unsafe double Volume(IOn3dPoint base_point)
        {
            ON_3dPoint* _base_point = ((On3dPoint)base_point).constPointer;
            // The base point is dereferenced and passed by value. A null point throws
            // NullReferenceException.
            return ON_MeshCLR.ONC_ON_Mesh_Volume(m_cptr, *_base_point, 0);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool VolumeMassProperties(ref OnMassProperties mp)
        {
            ON_MassProperties* _mp = mp.m_ptr;
            // Defaults are all four flags true and ON_MeshCLR.ON_UNSET_POINT as base point. The
            // overloads replace flags from left to right.
            return ON_MeshCLR.ONC_ON_Mesh_VolumeMassProperties(m_cptr, _mp, true, true, true, true, ON_MeshCLR.ON_UNSET_POINT);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume)
        {
            ON_MassProperties* _mp = mp.m_ptr;
            // Only bVolume comes from the caller.
            return ON_MeshCLR.ONC_ON_Mesh_VolumeMassProperties(m_cptr, _mp, bVolume, true, true, true, ON_MeshCLR.ON_UNSET_POINT);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments)
        {
            ON_MassProperties* _mp = mp.m_ptr;
            // The caller sets volume and first moments; the second and product flags stay true.
            return ON_MeshCLR.ONC_ON_Mesh_VolumeMassProperties(m_cptr, _mp, bVolume, bFirstMoments, true, true, ON_MeshCLR.ON_UNSET_POINT);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments)
        {
            ON_MassProperties* _mp = mp.m_ptr;
            // Only the product-moment flag keeps its default.
            return ON_MeshCLR.ONC_ON_Mesh_VolumeMassProperties(m_cptr, _mp, bVolume, bFirstMoments, bSecondMoments, true, ON_MeshCLR.ON_UNSET_POINT);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments)
        {
            ON_MassProperties* _mp = mp.m_ptr;
            // All four flags come from the caller; the base point is still ON_UNSET_POINT.
            return ON_MeshCLR.ONC_ON_Mesh_VolumeMassProperties(m_cptr, _mp, bVolume, bFirstMoments, bSecondMoments, bProductMoments, ON_MeshCLR.ON_UNSET_POINT);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, IOn3dPoint base_point)
        {
            // The base point is required here. It is dereferenced below, so null throws
            // NullReferenceException.
            ON_3dPoint* _base_point = ((On3dPoint)base_point).constPointer;
            ON_MassProperties* _mp = mp.m_ptr;
            return ON_MeshCLR.ONC_ON_Mesh_VolumeMassProperties(m_cptr, _mp, bVolume, bFirstMoments, bSecondMoments, bProductMoments, *_base_point);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool CollapseEdge(int topei)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "CollapseEdge");
            // topei goes to native code unchecked; the native result says whether the collapse
            // happened.
            return ON_MeshCLR.ONC_ON_Mesh_CollapseEdge(ptr, topei);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool IsSwappableEdge(int topei)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "IsSwappableEdge");
            // Although it only answers a question, this uses m_ptr, so a const wrapper throws
            // ConstException.
            return ON_MeshCLR.ONC_ON_Mesh_IsSwappableEdge(ptr, topei);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool SwapEdge(int topei)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "SwapEdge");
            // Same edge index as IsSwappableEdge. Callers can test first and then swap.
            return ON_MeshCLR.ONC_ON_Mesh_SwapEdge(ptr, topei);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool DeleteFace(int meshfi)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "DeleteFace");
            // meshfi is forwarded unchanged. The native result reports whether the face was
            // removed.
            return ON_MeshCLR.ONC_ON_Mesh_DeleteFace(ptr, meshfi);
        }

        public unsafe void DestroyHiddenVertexArray()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "DestroyHiddenVertexArray");
            // Needs m_ptr like the other mutators.
            ON_MeshCLR.ONC_ON_Mesh_DestroyHiddenVertexArray(ptr);
        }

        public unsafe void SetVertexHiddenFlag(int meshvi, [MarshalAs(UnmanagedType.U1)] bool bHidden)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "SetVertexHiddenFlag");
            // Sets one vertex's hidden flag. The index is not checked in managed code.
            ON_MeshCLR.ONC_ON_Mesh_SetVertexHiddenFlag(ptr, meshvi, bHidden);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool VertexIsHidden(int meshvi)
        {
            // Read-only queries on a single vertex or face index through m_cptr.
            return ON_MeshCLR.ONC_ON_Mesh_VertexIsHidden(m_cptr, meshvi);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool FaceIsHidden(int meshfi)
        {
            return ON_MeshCLR.ONC_ON_Mesh_FaceIsHidden(m_cptr, meshfi);
        }

        public unsafe IOnMeshTopology Topology()
        {
            // Unlike Partition, the native result is wrapped without a null test, and the topology
            // wrapper is owned by this mesh.
            ON_MeshTopology* rc = ON_MeshCLR.ONC_ON_Mesh_Topology(m_cptr);
            return new OnMeshTopology(rc, this);
        }

        public unsafe void DestroyTopology()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "DestroyTopology");
            // Needs m_ptr. Topology wrappers handed out earlier keep the address they were given.
            ON_MeshCLR.ONC_ON_Mesh_DestroyTopology(ptr);
        }

        public unsafe IOnMeshPartition CreatePartition(int arg1, int arg2)
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "CreatePartition");
            // Both arguments are forwarded unchanged. A null native result gives null; otherwise
            // the partition wrapper is owned by this mesh.
            ON_MeshPartition* rc = ON_MeshCLR.ONC_ON_Mesh_CreatePartition(ptr, arg1, arg2);
            if (rc == null)
                return null;
            return new OnMeshPartition(rc, this);
        }

        public unsafe IOnMeshPartition Partition()
        {
            // Reads the current partition through m_cptr and returns null when none exists.
            ON_MeshPartition* rc = ON_MeshCLR.ONC_ON_Mesh_Partition(m_cptr);
            if (rc == null)
                return null;
            return new OnMeshPartition(rc, this);
        }

        public unsafe void DestroyPartition()
        {
            ON_Mesh* ptr = m_ptr;
            if( ptr==null )
                throw new ConstException("OnMesh", "DestroyPartition");
            // Needs the writable pointer, like DestroyTopology.
            ON_MeshCLR.ONC_ON_Mesh_DestroyPartition(ptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool HasPackedTextureRegion()
        {
            // Read-only query through m_cptr.
            return ON_MeshCLR.ONC_ON_Mesh_HasPackedTextureRegion(m_cptr);
        }

        public unsafe OnMesh Duplicate()
        {
            // Reads through m_cptr, so const meshes can be duplicated too.
            ON_Mesh* rc = ON_MeshCLR.ONC_ON_Mesh_Duplicate(m_cptr);
            if (rc == null)
                return null;
            // The copy gets handleDelete true and no owner, so its wrapper is independent of this
            // one.
            return new OnMesh(rc, true, null);
        }

        public static unsafe new OnMesh Cast(OnObject from)
        {
            // Reads from.m_ptr, the writable pointer. A null native result, for example when from
            // is not a mesh, gives null. The new modifier hides the base Cast.
            ON_Mesh* p = ON_MeshCLR.ONC_ON_Mesh_Cast(from.m_ptr);
            if( p==null )
                return null;
            // The result uses handleDelete false and names from as owner.
            return new OnMesh(p, false, from);
        }

        public static unsafe new IOnMesh ConstCast(IOnObject from)
        {
            // Reads through the source's m_cptr, so const sources work. The cast to OnObject
            // throws InvalidCastException for other implementations.
            ON_Mesh* p = ON_MeshCLR.ONC_ON_Mesh_ConstCast(((OnObject)from).m_cptr);
            if( p==null )
                return null;
            // Builds a const wrapper with from as owner, so m_ptr stays null.
            return new OnMesh(p, from);
        }

        protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool a)
        {
            // On the disposing path this class clears its pointers first. The finally block makes
            // sure base.Dispose(true) runs even if that step throws.
            if( a ) {
                try {
                    // The non-disposing branch below skips ReleasePointers and goes straight to
                    // base.Dispose(false).
                    ReleasePointers();
                } finally {
                    base.Dispose(true);
                }
            } else
                base.Dispose(false);
        }

      public unsafe OnMeshVertexRef VertexRef(int mesh_V_index)
      {
        // Each ref wrapper gets handleDelete true and no owner, so its lifetime does not depend on
        // this mesh wrapper.
        ON_MeshVertexRef* p = ON_MeshCLR.ON_Mesh_VertexRef(m_cptr, mesh_V_index);
        return p == null ? null : new OnMeshVertexRef(p, true, null);
      }

      public unsafe OnMeshVertexRef VertexRef(IOnCOMPONENT_INDEX ci)
      {
        // A null component index is passed as a null pointer rather than throwing.
        ON_MeshVertexRef* p = ON_MeshCLR.ON_Mesh_VertexRef(m_cptr, ci == null ? null : ((OnCOMPONENT_INDEX)ci).m_cptr);
        return p == null ? null : new OnMeshVertexRef(p, true, null);
      }

      public unsafe OnMeshEdgeRef EdgeRef(int tope_index)
      {
        // Edge index in the topology sense, wrapped like the vertex ref.
        ON_MeshEdgeRef* p = ON_MeshCLR.ON_Mesh_EdgeRef(m_cptr, tope_index);
        return p == null ? null : new OnMeshEdgeRef(p, true, null);
      }

      public unsafe OnMeshEdgeRef EdgeRef(IOnCOMPONENT_INDEX ci)
      {
        // Same null-to-null-pointer rule as the vertex ref overload.
        ON_MeshEdgeRef* p = ON_MeshCLR.ON_Mesh_EdgeRef(m_cptr, ci == null ? null : ((OnCOMPONENT_INDEX)ci).m_cptr);
        return p == null ? null : new OnMeshEdgeRef(p, true, null);
      }

      public unsafe OnMeshFaceRef FaceRef(int mesh_F_index)
      {
        // Face index into m_F, wrapped with handleDelete true.
        ON_MeshFaceRef* p = ON_MeshCLR.ON_Mesh_FaceRef(m_cptr, mesh_F_index);
        return p == null ? null : new OnMeshFaceRef(p, true, null);
      }

      public unsafe OnMeshFaceRef FaceRef(IOnCOMPONENT_INDEX ci)
      {
        // A null ci becomes a null pointer for the native call.
        ON_MeshFaceRef* p = ON_MeshCLR.ON_Mesh_FaceRef(m_cptr, ci == null ? null : ((OnCOMPONENT_INDEX)ci).m_cptr);
        return p == null ? null : new OnMeshFaceRef(p, true, null);
      }

      public unsafe IOnTextureCoordinates CachedTextureCoordinates(ref System.Guid mapping_id)
      {
        // The Guid is passed by reference to native code. A null result gives null; otherwise the
        // coordinates wrapper is owned by this mesh.
        ON_TextureCoordinates* p = ON_MeshCLR.ON_Mesh_CachedTextureCoordinates(m_cptr, ref mapping_id);
        return p == null ? null : new OnTextureCoordinates(p, this);
      }

      public unsafe bool IsManifold(bool bTopologicalTest, ref bool pbIsOriented)
      {
        // Unlike IsManifold(bool), the orientation result is returned through pbIsOriented.
        return ON_MeshCLR.ON_Mesh_IsManifold(m_cptr, bTopologicalTest, ref pbIsOriented);
      }

      public unsafe bool IsManifold(bool bTopologicalTest, ref bool pbIsOriented, ref bool pbHasBoundary)
      {
        // Adds a boundary result through pbHasBoundary.
        return ON_MeshCLR.ON_Mesh_IsManifold(m_cptr, bTopologicalTest, ref pbIsOriented, ref pbHasBoundary);
      }

      public unsafe double Area(ref double error_estimate)
      {
        // The error estimate comes back through the ref argument.
        return ON_MeshCLR.ON_Mesh_Area(m_cptr, ref error_estimate);
      }

      public unsafe On3dPoint AreaCentroid()
      {
        // A new On3dPoint is created and its m_ptr is handed to native code to receive the result,
        // so each call returns a separate point.
        On3dPoint rc = new On3dPoint();
        ON_MeshCLR.ON_Mesh_AreaCentroid(m_cptr, rc.m_ptr);
        return rc;
      }

      public unsafe On3dPoint AreaCentroid(ref double area)
      {
        On3dPoint rc = new On3dPoint();
        // Same pattern, with the area also returned through the ref argument.
        ON_MeshCLR.ON_Mesh_AreaCentroid(m_cptr, ref area, rc.m_ptr);
        return rc;
      }

      public unsafe double Volume(IOn3dPoint base_point, ref double error_estimate)
      {
        // A null base point is passed as a null pointer instead of throwing. The error estimate
        // comes back by ref.
        return ON_MeshCLR.ON_Mesh_Volume(m_cptr, base_point == null ? null : ((On3dPoint)base_point).constPointer, ref error_estimate);
      }

      public unsafe On3dPoint VolumeCentroid()
      {
        On3dPoint rc = new On3dPoint();
        // A fresh result point is allocated per call, and its m_ptr is handed to native code.
        ON_MeshCLR.ON_Mesh_VolumeCentroid(m_cptr, rc.m_ptr);
        return rc;
      }

      public unsafe On3dPoint VolumeCentroid(IOn3dPoint base_point)
      {
        On3dPoint rc = new On3dPoint();
        // A null base point becomes a null pointer, as in Volume with an error estimate.
        ON_MeshCLR.ON_Mesh_VolumeCentroid(m_cptr, base_point == null ? null : ((On3dPoint)base_point).constPointer, rc.m_ptr);
        return rc;
      }

      public unsafe On3dPoint VolumeCentroid(IOn3dPoint base_point, ref double volume)
      {
        On3dPoint rc = new On3dPoint();
        // A null base point is allowed, and the volume comes back through the ref argument.
        ON_MeshCLR.ON_Mesh_VolumeCentroid(m_cptr, base_point == null ? null : ((On3dPoint)base_point).constPointer, ref volume, rc.m_ptr);
        return rc;
      }
    }
}
