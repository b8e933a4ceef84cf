using System;

namespace MIROZO.OpenNURBS
{
    // Declaration section

    /// <summary>
    /// Represents a ON_MeshEdgeRef
    /// </summary>
    public class OnMeshEdgeRef : OnGeometry, IOnMeshEdgeRef
    {
        /// <summary>
        /// m_ptr is null on read-only wrappers; setters check it and throw ConstException. All
        /// reads use ConstNativePointer.
        /// </summary>
        internal unsafe ON_MeshEdgeRef* m_ptr;
        internal unsafe ON_MeshEdgeRef* ConstNativePointer;

        // Creation/destruction section

        internal unsafe OnMeshEdgeRef(ON_MeshEdgeRef* ptr, object owner) : base((ON_Geometry*)ptr, owner)
        {
            // If assigning the fields fails, the base is disposed so the partly built wrapper does
            // not keep the native object.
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
        /// Writable wrapper sharing one native pointer for reads and writes. handleDelete goes to
        /// the base, which controls deletion.
        /// </summary>
        internal unsafe OnMeshEdgeRef(ON_MeshEdgeRef* ptr, bool handleDelete, object owner)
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
        /// Keeps this class, OnGeometry and OnObject pointing at the same pair. A mismatch would
        /// make base members act on a different object.
        /// </summary>
        internal unsafe void SetPointers(ON_MeshEdgeRef* cptr, ON_MeshEdgeRef* ptr)
        {
            this.ConstNativePointer = cptr;
            this.m_ptr = ptr;
            base.m_cptr = (ON_Geometry*)cptr;
            base.m_ptr = (ON_Geometry*)ptr;
            ((OnObject)this).m_cptr = (ON_Object*)cptr;
            ((OnObject)this).m_ptr = (ON_Object*)ptr;
        }

        /// <summary>
        /// One-time binding. It does nothing and returns false once any pointer is set or when ptr
        /// is zero.
        /// </summary>
        new protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
        {
            if (this.ConstNativePointer == null &&
            this.m_ptr == null && ptr != IntPtr.Zero)
            {
                this.ConstNativePointer = (ON_MeshEdgeRef*)ptr.ToPointer();
                if (!bConstOnly)
                    this.m_ptr = (ON_MeshEdgeRef*)ptr.ToPointer();
                base.SetNativePointers(ptr, bConstOnly);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Wraps a native ON_MeshEdgeRef pointer.
        /// IMPORTANT: C# code should not call this method unless you are certain the function
        /// that gave you the IntPtr is native C++ code, not another C# wrapper class.
        /// </summary>
        /// <param name="ptr">native pointer</param>
        /// <param name="isConst">If true, wrapped instance will not allow writing</param>
        /// <param name="doDelete">bool asking to allow C++ to delete pointer</param>
        /// <returns>wrapper instance or null on failure</returns>
        public static unsafe OnMeshEdgeRef WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
        {
            if (ptr == IntPtr.Zero) return null;
            // Const wrapping ignores doDelete.
            if (isConst) return new OnMeshEdgeRef((ON_MeshEdgeRef*)ptr.ToPointer(), owner);
            return new OnMeshEdgeRef((ON_MeshEdgeRef*)ptr.ToPointer(), doDelete, owner);
        }

        /// <summary>
        /// Wraps a native ON_MeshEdgeRef pointer.
        /// IMPORTANT: C# code should not call this method unless you are certain the function
        /// that gave you the IntPtr is native C++ code, not another C# wrapper class.
        /// </summary>
        /// <param name="ptr">native pointer</param>
        /// <param name="isConst">If true, wrapped instance will not allow writing</param>
        /// <param name="doDelete">bool asking to allow C++ to delete pointer</param>
        /// <returns>wrapper instance or null on failure</returns>
        public static unsafe OnMeshEdgeRef WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
        {
            if (ptr == IntPtr.Zero) return null;
            if (isConst) return new OnMeshEdgeRef((ON_MeshEdgeRef*)ptr.ToPointer(), null);
            return new OnMeshEdgeRef((ON_MeshEdgeRef*)ptr.ToPointer(), doDelete, null);
        }

        // Property definition section

        private unsafe void OnDispose()
        {
            // Later use of a disposed wrapper then hits null rather than freed native memory.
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
                // The returned OnMesh is owned by this edge reference, and a null native mesh
                // gives null.
                old_managed_ON_Mesh* a0 = ConstNativePointer->m_mesh;
                if (null == a0) return null;
                return new OnMesh(a0, this);
            }
        }

        /// <summary>
        /// const member
        /// </summary>
        public unsafe int m_top_ei
        {
            get
            {
                return ConstNativePointer->m_top_ei;
            }
            set
            {
                ON_MeshEdgeRef* a0 = m_ptr;
                // Rejects writes on read-only wrappers.
                if (null == a0) throw new ConstException("OnMeshEdgeRef", "property_m_top_ei");
                a0->m_top_ei = value;
            }
        }

        // METHODS

        public unsafe IOnMeshTopology MeshTopology()
        {
            ON_MeshTopology* a0 = NativeMethods.ON_MeshEdgeRef_MeshTopology(ConstNativePointer);
            if (null == a0) return null;
            return new OnMeshTopology(a0, this);
        }

        public unsafe IOnMeshTopologyEdge MeshTopologyEdge()
        {
            // Returns null when the native call finds no topology edge. Otherwise the wrapper is
            // owned by this reference.
            ON_MeshTopologyEdge* a0 = NativeMethods.ON_MeshEdgeRef_MeshTopologyEdge(ConstNativePointer);
            if (null == a0) return null;
            return new OnMeshTopologyEdge(a0, this);
        }

        // const members calling non const virtual functions
        /// <summary>
        /// For creating a copy
        /// </summary>
        public unsafe OnMeshEdgeRef Duplicate()
        {
            ON_MeshEdgeRef* a0 = NativeMethods.ON_MeshEdgeRef_Duplicate(ConstNativePointer);
            if (null == a0) return null;
            // Duplicate returns an unowned writable wrapper flagged for delete.
            return new OnMeshEdgeRef(a0, true, null);
        }
        /// <summary>
        /// The "Cast" function should be called as:
        /// ON_MeshEdgeRef to;
        /// ON_XXX from = /* find or create an ON_XXX */
        /// if(!from.IsNull)
        ///   to = cast(from);
        /// to.Dispose();
        /// </summary>
        public static unsafe OnMeshEdgeRef Cast(OnObject from)
        {
            ON_MeshEdgeRef* ptr = NativeMethods.ON_MeshEdgeRef_Cast(from.m_ptr);
            if (null == ptr) return null;
            // Shares the native object with from, which stays its owner. The wrapper does not
            // delete it.
            return new OnMeshEdgeRef(ptr, false, from);
        }
        /// <summary>
        /// The "ConstCast" function should be called as:
        /// ON_MeshEdgeRef to;
        /// ON_XXX from = /* find or create an ON_XXX */
        /// if(!from.IsNull)
        ///   to = ConstCast(from);
        /// to.Dispose();
        /// </summary>
        public static unsafe IOnMeshEdgeRef ConstCast(IOnObject from)
        {
            // The result is read-only because only the const pointer of from is passed on.
            ON_MeshEdgeRef* ptr = NativeMethods.ON_MeshEdgeRef_ConstCast(((OnObject)from).m_cptr);
            if (null == ptr) return null;
            return new OnMeshEdgeRef(ptr, from);
        }

        /// <summary>
        /// The managed path clears the pointers, then always lets the base release in the finally.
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

      public unsafe OnLine Line()
      {
        OnLine rc = new OnLine();
        NativeMethods.ON_MeshEdgeRef_Line(ConstNativePointer, rc.m_ptr);
        return rc;
      }
    }
}
