using System;

namespace MIROZO.OpenNURBS
{
    // Declaration section

    /// <summary>
    /// Represents a ON_MeshFaceRef
    /// </summary>
    public class OnMeshFaceRef : OnGeometry, IOnMeshFaceRef
    {
        /// <summary>
        /// A null m_ptr marks a read-only wrapper; writes throw ConstException. Reads use
        /// ConstNativePointer.
        /// </summary>
        internal unsafe ON_MeshFaceRef* m_ptr;
        internal unsafe ON_MeshFaceRef* ConstNativePointer;

        // Creation/destruction section

        internal unsafe OnMeshFaceRef(ON_MeshFaceRef* ptr, object owner) : base((ON_Geometry*)ptr, owner)
        {
            // On failure while setting the fields, the base is disposed before the exception
            // propagates.
            bool bSuccess = false;
            try
            {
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
        /// Writable wrapper; whether the native object is deleted on dispose follows handleDelete
        /// in the base.
        /// </summary>
        internal unsafe OnMeshFaceRef(ON_MeshFaceRef* ptr, bool handleDelete, object owner)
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
        /// All inheritance levels must hold identical pointers so base members see this same face
        /// reference.
        /// </summary>
        internal unsafe void SetPointers(ON_MeshFaceRef* cptr, ON_MeshFaceRef* ptr)
        {
            this.ConstNativePointer = cptr;
            this.m_ptr = ptr;
            base.m_cptr = (ON_Geometry*)cptr;
            base.m_ptr = (ON_Geometry*)ptr;
            ((OnObject)this).m_cptr = (ON_Object*)cptr;
            ((OnObject)this).m_ptr = (ON_Object*)ptr;
        }

        /// <summary>
        /// Returns false and changes nothing if already bound or if ptr is zero.
        /// </summary>
        new protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
        {
            if (this.ConstNativePointer == null &&
            this.m_ptr == null && ptr != IntPtr.Zero)
            {
                this.ConstNativePointer = (ON_MeshFaceRef*)ptr.ToPointer();
                if (!bConstOnly)
                    this.m_ptr = (ON_MeshFaceRef*)ptr.ToPointer();
                base.SetNativePointers(ptr, bConstOnly);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Wraps a native ON_MeshFaceRef pointer.
        /// IMPORTANT: C# code should not call this method unless you are certain the function
        /// that gave you the IntPtr is native C++ code, not another C# wrapper class.
        /// </summary>
        /// <param name="ptr">native pointer</param>
        /// <param name="isConst">If true, wrapped instance will not allow writing</param>
        /// <param name="doDelete">bool asking to allow C++ to delete pointer</param>
        /// <returns>wrapper instance or null on failure</returns>
        public static unsafe OnMeshFaceRef WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
        {
            if (ptr == IntPtr.Zero) return null;
            // The const path discards doDelete.
            if (isConst) return new OnMeshFaceRef((ON_MeshFaceRef*)ptr.ToPointer(), owner);
            return new OnMeshFaceRef((ON_MeshFaceRef*)ptr.ToPointer(), doDelete, owner);
        }

        /// <summary>
        /// Wraps a native ON_MeshFaceRef pointer.
        /// IMPORTANT: C# code should not call this method unless you are certain the function
        /// that gave you the IntPtr is native C++ code, not another C# wrapper class.
        /// </summary>
        /// <param name="ptr">native pointer</param>
        /// <param name="isConst">If true, wrapped instance will not allow writing</param>
        /// <param name="doDelete">bool asking to allow C++ to delete pointer</param>
        /// <returns>wrapper instance or null on failure</returns>
        public static unsafe OnMeshFaceRef WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
        {
            if (ptr == IntPtr.Zero) return null;
            if (isConst) return new OnMeshFaceRef((ON_MeshFaceRef*)ptr.ToPointer(), null);
            return new OnMeshFaceRef((ON_MeshFaceRef*)ptr.ToPointer(), doDelete, null);
        }

        // Property definition section

        private unsafe void OnDispose()
        {
            // Nulls both pointers so disposed wrappers cannot reach the native object.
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
                // Null when no mesh is attached. Otherwise the mesh wrapper is owned by this
                // reference.
                old_managed_ON_Mesh* a0 = ConstNativePointer->m_mesh;
                if (null == a0) return null;
                return new OnMesh(a0, this);
            }
        }

        /// <summary>
        /// const member
        /// </summary>
        public unsafe int m_mesh_fi
        {
            get
            {
                return ConstNativePointer->m_mesh_fi;
            }
            set
            {
                ON_MeshFaceRef* a0 = m_ptr;
                // Throws on a read-only wrapper instead of writing.
                if (null == a0) throw new ConstException("OnMeshFaceRef", "property_m_mesh_fi");
                a0->m_mesh_fi = value;
            }
        }

        // METHODS

        public unsafe IOnMeshTopology MeshTopology()
        {
            ON_MeshTopology* a0 = NativeMethods.ON_MeshFaceRef_MeshTopology(ConstNativePointer);
            if (null == a0) return null;
            return new OnMeshTopology(a0, this);
        }

        public unsafe IOnMeshFace MeshFace()
        {
            // Returns the mesh face owned by this reference, or null when the native call gives
            // none.
            ON_MeshFace* a0 = NativeMethods.ON_MeshFaceRef_MeshFace(ConstNativePointer);
            if (null == a0) return null;
            return new OnMeshFace(a0, this);
        }

        public unsafe IOnMeshTopologyFace MeshTopologyFace()
        {
            // Returns the topology face owned by this reference, or null when the native call
            // gives none.
            ON_MeshTopologyFace* a0 = NativeMethods.ON_MeshFaceRef_MeshTopologyFace(ConstNativePointer);
            if (null == a0) return null;
            return new OnMeshTopologyFace(a0, this);
        }

        // const members calling non const virtual functions
        /// <summary>
        /// For creating a copy
        /// </summary>
        public unsafe OnMeshFaceRef Duplicate()
        {
            ON_MeshFaceRef* a0 = NativeMethods.ON_MeshFaceRef_Duplicate(ConstNativePointer);
            if (null == a0) return null;
            // The copy is unowned, writable and flagged for delete.
            return new OnMeshFaceRef(a0, true, null);
        }
        /// <summary>
        /// The "Cast" function should be called as:
        /// ON_MeshFaceRef to;
        /// ON_XXX from = /* find or create an ON_XXX */
        /// if(!from.IsNull)
        ///   to = cast(from);
        /// to.Dispose();
        /// </summary>
        public static unsafe OnMeshFaceRef Cast(OnObject from)
        {
            ON_MeshFaceRef* ptr = NativeMethods.ON_MeshFaceRef_Cast(from.m_ptr);
            if (null == ptr) return null;
            // Writable alias of from, not deleted by this wrapper, with from kept as owner.
            return new OnMeshFaceRef(ptr, false, from);
        }
        /// <summary>
        /// The "ConstCast" function should be called as:
        /// ON_MeshFaceRef to;
        /// ON_XXX from = /* find or create an ON_XXX */
        /// if(!from.IsNull)
        ///   to = ConstCast(from);
        /// to.Dispose();
        /// </summary>
        public static unsafe IOnMeshFaceRef ConstCast(IOnObject from)
        {
            // Passes the const pointer of from, so the result rejects writes.
            ON_MeshFaceRef* ptr = NativeMethods.ON_MeshFaceRef_ConstCast(((OnObject)from).m_cptr);
            if (null == ptr) return null;
            return new OnMeshFaceRef(ptr, from);
        }

        /// <summary>
        /// The pointers are cleared first, and the finally guarantees the base release runs.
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
    }
}
