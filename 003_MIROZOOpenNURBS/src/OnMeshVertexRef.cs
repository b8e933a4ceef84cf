using System;

namespace MIROZO.OpenNURBS
{
    // Declaration section

    /// <summary>
    /// Represents a ON_MeshVertexRef
    /// </summary>
    public class OnMeshVertexRef : OnGeometry, IOnMeshVertexRef
    {
        /// <summary>
        /// m_ptr stays null for read-only wrappers, and every setter and non-const method throws
        /// ConstException when it is null. Reads always go through ConstNativePointer, so reading
        /// still works on a const instance.
        /// </summary>
        internal unsafe ON_MeshVertexRef* m_ptr;
        internal unsafe ON_MeshVertexRef* ConstNativePointer;

        // Creation/destruction section

        internal unsafe OnMeshVertexRef(ON_MeshVertexRef* ptr, object owner) : base((ON_Geometry*)ptr, owner)
        {
            // If assigning the fields throws, the base is disposed before the exception leaves, so
            // no half-built wrapper keeps hold of the native object.
            bool bSuccess = false;
            try
            {
                // Read-only wrapper: only the const pointer is set, which blocks writes through
                // m_mesh_vi and m_top_vi.
                this.ConstNativePointer = ptr;
                this.m_ptr = null;
                bSuccess = true;
            }
            finally
            {
                if (!bSuccess)
                {
                    base.Dispose(true);
                }
            }
        }

        /// <summary>
        /// Writable wrapper: both pointers refer to the same native object. handleDelete is passed
        /// to the base, which decides whether the native object is deleted on dispose.
        /// </summary>
        internal unsafe OnMeshVertexRef(ON_MeshVertexRef* ptr, bool handleDelete, object owner)
            : base((ON_Geometry*)ptr, handleDelete, owner)
        {
            bool bSuccess = false;
            try
            {
                this.m_ptr = ptr;
                this.ConstNativePointer = ptr;
                bSuccess = true;
            }
            finally
            {
                if (!bSuccess)
                {
                    base.Dispose(true);
                }
            }
        }

        /// <summary>
        /// All three levels (this class, OnGeometry and OnObject) must hold the same pair.
        /// Otherwise base members would read or write through a pointer that no longer matches this
        /// wrapper.
        /// </summary>
        internal unsafe void SetPointers(ON_MeshVertexRef* cptr, ON_MeshVertexRef* ptr)
        {
            this.ConstNativePointer = cptr;
            this.m_ptr = ptr;
            base.m_cptr = (ON_Geometry*)cptr;
            base.m_ptr = (ON_Geometry*)ptr;
            ((OnObject)this).m_cptr = (ON_Object*)cptr;
            ((OnObject)this).m_ptr = (ON_Object*)ptr;
        }

        /// <summary>
        /// Binds only once. It returns false if either pointer is already set or ptr is zero, so an
        /// existing binding is never replaced.
        /// </summary>
        new protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
        {
            if (this.ConstNativePointer == null &&
            this.m_ptr == null && ptr != IntPtr.Zero)
            {
                this.ConstNativePointer = (ON_MeshVertexRef*)ptr.ToPointer();
                if (!bConstOnly)
                    this.m_ptr = (ON_MeshVertexRef*)ptr.ToPointer();
                base.SetNativePointers(ptr, bConstOnly);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Wraps a native ON_MeshVertexRef pointer.
        /// IMPORTANT: C# code should not call this method unless you are certain the function
        /// that gave you the IntPtr is native C++ code, not another C# wrapper class.
        /// </summary>
        /// <param name="ptr">native pointer</param>
        /// <param name="isConst">If true, wrapped instance will not allow writing</param>
        /// <param name="doDelete">bool asking to allow C++ to delete pointer</param>
        /// <returns>wrapper instance or null on failure</returns>
        public static unsafe OnMeshVertexRef WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
        {
            if (ptr == IntPtr.Zero) return null;
            // The const path drops doDelete, so the wrapper is read-only and keeps the
            // owner.
            if (isConst) return new OnMeshVertexRef((ON_MeshVertexRef*)ptr.ToPointer(), owner);
            return new OnMeshVertexRef((ON_MeshVertexRef*)ptr.ToPointer(), doDelete, owner);
        }

        /// <summary>
        /// Wraps a native ON_MeshVertexRef pointer.
        /// IMPORTANT: C# code should not call this method unless you are certain the function
        /// that gave you the IntPtr is native C++ code, not another C# wrapper class.
        /// </summary>
        /// <param name="ptr">native pointer</param>
        /// <param name="isConst">If true, wrapped instance will not allow writing</param>
        /// <param name="doDelete">bool asking to allow C++ to delete pointer</param>
        /// <returns>wrapper instance or null on failure</returns>
        public static unsafe OnMeshVertexRef WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
        {
            if (ptr == IntPtr.Zero) return null;
            // Same as the overload above, with no owner on the writable path.
            if (isConst) return new OnMeshVertexRef((ON_MeshVertexRef*)ptr.ToPointer(), null);
            return new OnMeshVertexRef((ON_MeshVertexRef*)ptr.ToPointer(), doDelete, null);
        }

        // Property definition section

        private unsafe void OnDispose()
        {
            // Clearing both pointers makes later access hit null instead of an object that may
            // already be freed.
            this.m_ptr = null;
            this.ConstNativePointer = null;
        }

        /// <summary>
        /// const member returning ON_Mesh class instance
        /// </summary>
        public unsafe IOnMesh m_mesh
        {
            get
            {
                // A null native mesh gives null. Otherwise the new OnMesh takes this wrapper as
                // its owner.
                old_managed_ON_Mesh* a0 = ConstNativePointer->m_mesh;
                if (null == a0) return null;
                return new OnMesh(a0, this);
            }
        }

        /// <summary>
        /// const member
        /// </summary>
        public unsafe int m_mesh_vi
        {
            get
            {
                return ConstNativePointer->m_mesh_vi;
            }
            set
            {
                ON_MeshVertexRef* a0 = m_ptr;
                // Writing is refused on read-only wrappers, whose m_ptr is null.
                if (null == a0) throw new ConstException("OnMeshVertexRef", "property_m_mesh_vi");
                a0->m_mesh_vi = value;
            }
        }

        /// <summary>
        /// const member
        /// </summary>
        public unsafe int m_top_vi
        {
            get
            {
                return ConstNativePointer->m_top_vi;
            }
            set
            {
                ON_MeshVertexRef* a0 = m_ptr;
                if (null == a0) throw new ConstException("OnMeshVertexRef", "property_m_top_vi");
                a0->m_top_vi = value;
            }
        }

        // METHODS

        public unsafe IOnMeshTopology MeshTopology()
        {
            // The topology wrapper is owned by this reference and gets null when the native call
            // returns none.
            ON_MeshTopology* a0 = NativeMethods.ON_MeshVertexRef_MeshTopology(ConstNativePointer);
            if (null == a0) return null;
            return new OnMeshTopology(a0, this);
        }

        public unsafe IOnMeshTopologyVertex MeshTopologyVertex()
        {
            ON_MeshTopologyVertex* a0 = NativeMethods.ON_MeshVertexRef_MeshTopologyVertex(ConstNativePointer);
            if (null == a0) return null;
            return new OnMeshTopologyVertex(a0, this);
        }

        // const members calling non const virtual functions
        /// <summary>
        /// For creating a copy
        /// </summary>
        public unsafe OnMeshVertexRef Duplicate()
        {
            // The copy is a new writable wrapper with handleDelete true and no owner, independent
            // of this instance.
            ON_MeshVertexRef* a0 = NativeMethods.ON_MeshVertexRef_Duplicate(ConstNativePointer);
            if (null == a0) return null;
            return new OnMeshVertexRef(a0, true, null);
        }
        /// <summary>
        /// The "Cast" function should be called as:
        /// ON_MeshVertexRef to;
        /// ON_XXX from = /* find or create an ON_XXX */
        /// if(!from.IsNull)
        ///   to = cast(from);
        /// to.Dispose();
        /// </summary>
        public static unsafe OnMeshVertexRef Cast(OnObject from)
        {
            // The result shares the native object of from, is writable, is not marked for delete,
            // and keeps from as its owner.
            ON_MeshVertexRef* ptr = NativeMethods.ON_MeshVertexRef_Cast(from.m_ptr);
            if (null == ptr) return null;
            return new OnMeshVertexRef(ptr, false, from);
        }
        /// <summary>
        /// The "ConstCast" function should be called as:
        /// ON_MeshVertexRef to;
        /// ON_XXX from = /* find or create an ON_XXX */
        /// if(!from.IsNull)
        ///   to = ConstCast(from);
        /// to.Dispose();
        /// </summary>
        public static unsafe IOnMeshVertexRef ConstCast(IOnObject from)
        {
            // Reads the const pointer of from and returns a read-only wrapper, so setters on the
            // result throw.
            ON_MeshVertexRef* ptr = NativeMethods.ON_MeshVertexRef_ConstCast(((OnObject)from).m_cptr);
            if (null == ptr) return null;
            return new OnMeshVertexRef(ptr, from);
        }

        /// <summary>
        /// On explicit dispose the pointers are cleared first. The finally ensures the base still
        /// releases even if that clearing throws.
        /// </summary>
        protected override void Dispose(bool please)
        {
            if (please)
            {
                try { OnDispose(); }
                finally { base.Dispose(true); }
            }
            else
            {
                base.Dispose(false);
            }
        }

      public unsafe On3dPoint Point()
      {
        On3dPoint rc = new On3dPoint();
        NativeMethods.ON_MeshVertexRef_Point(ConstNativePointer, rc.m_ptr);
        return rc;
      }
    }
}
