using System;

namespace MIROZO.OpenNURBS
{
    // Declaration section

    /// <summary>
    /// Grid of 3d locations (points).
    /// </summary>
    public class OnPointGrid : OnGeometry, IOnPointGrid
    {
        /// <summary>
        /// m_ptr is null on read-only grids. Every mutating member, and also the indexer, throws
        /// ConstException in that case. Const queries use ConstNativePointer.
        /// </summary>
        internal unsafe ON_PointGrid* m_ptr;
        internal unsafe ON_PointGrid* ConstNativePointer;

        // Creation/destruction section

        public unsafe OnPointGrid() : this(Module1.ON_PointGrid_New((ON_PointGrid*)Module1.@new((uint)sizeof(ON_PointGrid))), true, null) { }

        internal unsafe OnPointGrid(ON_PointGrid* ptr, object owner) : base((ON_Geometry*)ptr, owner)
        {
            // If setting the fields throws, the base is disposed so no broken wrapper survives.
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
        /// Writable grid; handleDelete is handed to the base, which decides native deletion.
        /// </summary>
        internal unsafe OnPointGrid(ON_PointGrid* ptr, bool handleDelete, object owner)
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
        /// Keeps this class, OnGeometry and OnObject on the same const/writable pair.
        /// </summary>
        internal unsafe void SetPointers(ON_PointGrid* cptr, ON_PointGrid* ptr)
        {
            this.ConstNativePointer = cptr;
            this.m_ptr = ptr;
            base.m_cptr = (ON_Geometry*)cptr;
            base.m_ptr = (ON_Geometry*)ptr;
            ((OnObject)this).m_cptr = (ON_Object*)cptr;
            ((OnObject)this).m_ptr = (ON_Object*)ptr;
        }

        /// <summary>
        /// Binds only when unbound and ptr is non-zero; otherwise it returns false.
        /// </summary>
        new protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
        {
            if (this.ConstNativePointer == null &&
            this.m_ptr == null && ptr != IntPtr.Zero)
            {
                this.ConstNativePointer = (ON_PointGrid*)ptr.ToPointer();
                if (!bConstOnly)
                    this.m_ptr = (ON_PointGrid*)ptr.ToPointer();
                base.SetNativePointers(ptr, bConstOnly);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Wraps a native ON_PointGrid pointer.
        /// IMPORTANT: C# code should not call this method unless you are certain the function
        /// that gave you the IntPtr is native C++ code, not another C# wrapper class.
        /// </summary>
        /// <param name="ptr">native pointer</param>
        /// <param name="isConst">If true, wrapped instance will not allow writing</param>
        /// <param name="doDelete">bool asking to allow C++ to delete pointer</param>
        /// <returns>wrapper instance or null on failure</returns>
        public static unsafe OnPointGrid WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
        {
            if (ptr == IntPtr.Zero) return null;
            // Const wrapping drops doDelete, giving a read-only grid.
            if (isConst) return new OnPointGrid((ON_PointGrid*)ptr.ToPointer(), owner);
            return new OnPointGrid((ON_PointGrid*)ptr.ToPointer(), doDelete, owner);
        }

        /// <summary>
        /// Wraps a native ON_PointGrid pointer.
        /// IMPORTANT: C# code should not call this method unless you are certain the function
        /// that gave you the IntPtr is native C++ code, not another C# wrapper class.
        /// </summary>
        /// <param name="ptr">native pointer</param>
        /// <param name="isConst">If true, wrapped instance will not allow writing</param>
        /// <param name="doDelete">bool asking to allow C++ to delete pointer</param>
        /// <returns>wrapper instance or null on failure</returns>
        public static unsafe OnPointGrid WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
        {
            if (ptr == IntPtr.Zero) return null;
            if (isConst) return new OnPointGrid((ON_PointGrid*)ptr.ToPointer(), null);
            return new OnPointGrid((ON_PointGrid*)ptr.ToPointer(), doDelete, null);
        }

        private unsafe void OnDispose()
        {
            // Nulls the pointers so use after dispose cannot reach freed memory.
            this.m_ptr = null;
            this.ConstNativePointer = null;
        }

        /// <summary>
        /// non const indexer
        /// </summary>
        public unsafe On3dPoint this[int i, int j]
        {
            get
            {
                ON_PointGrid* a0 = m_ptr;
                // The indexer needs a writable grid even for reading, so it throws on a read-only
                // instance.
                if (null == a0) throw new ConstException("OnPointGrid", "indexer");
                ON_3dPoint* a2 = NativeMethods.ON_PointGrid_Point(a0, i * a0->m_point_stride0 + j);
                // The returned point is owned by this grid and not deleted by its own wrapper.
                if (null == a2) return null;
                return new On3dPoint(a2, false, this);
            }
        }

        /// <summary>
        /// non const member
        /// </summary>
        public unsafe void Initialize()
        {
            ON_PointGrid* a0 = m_ptr;
            if (null == a0) throw new ConstException("OnPointGrid", "Initialize");
            a0->Initialize();
        }

        // non const members calling virtual functions
        /// <summary>
        /// non const member
        /// </summary>
        public unsafe bool Create(int point_count0, int point_count1)
        {
            ON_PointGrid* a0 = m_ptr;
            if (null == a0) throw new ConstException("OnPointGrid", "Create");
            // Maps the native result to a bool: true only when the native call returns exactly 1.
            return (1 == a0->Create(point_count0, point_count1));
        }

        // non const members
        /// <summary>
        /// non const member
        /// </summary>
        public unsafe void Destroy()
        {
            ON_PointGrid* a0 = m_ptr;
            if (null == a0) throw new ConstException("OnPointGrid", "Destroy");
            a0->Destroy();
        }

        /// <summary>
        /// non const member
        /// </summary>
        public unsafe void EmergencyDestroy()
        {
            ON_PointGrid* a0 = m_ptr;
            if (null == a0) throw new ConstException("OnPointGrid", "EmergencyDestroy");
            a0->EmergencyDestroy();
        }

        // const members calling non const virtual functions
        /// <summary>
        /// For creating a copy
        /// </summary>
        public unsafe OnPointGrid Duplicate()
        {
            ON_PointGrid* a0 = NativeMethods.ON_PointGrid_Duplicate(ConstNativePointer);
            if (null == a0) return null;
            // The copy is unowned, writable and flagged for delete.
            return new OnPointGrid(a0, true, null);
        }

        /// <summary>
        /// Is grid closed in given direction?
        /// </summary>
        /// <param name="dir">
        /// 0 test in M direction
        /// 1 test in N direction
        /// </param>
        public unsafe bool IsClosed(int dir)
        {
            // dir 0 tests M and 1 tests N. True only when the native result is 1.
            return (1 == NativeMethods.ON_PointGrid_IsClosed(ConstNativePointer, dir));
        }

        /// <summary>
        /// const member
        /// </summary>
        public unsafe int PointCount()
        {
            return NativeMethods.ON_PointGrid_PointCount(ConstNativePointer);
        }

        /// <summary>
        /// const member
        /// </summary>
        public unsafe int PointCount(int dir)
        {
            return NativeMethods.ON_PointGrid_PointCount(ConstNativePointer, dir);
        }

        /// <summary>
        /// const member
        /// </summary>
        public unsafe int PointArrayStride(int arg1)
        {
            return NativeMethods.ON_PointGrid_PointArrayStride(ConstNativePointer, arg1);
        }

        /// <summary>
        /// non const member
        /// </summary>
        public unsafe bool SetPoint(int i, int j, IOn3dPoint arg3)
        {
            // Requires a writable grid. The new point is read through the const pointer of arg3.
            ON_PointGrid* a0 = m_ptr;
            if (null == a0) throw new ConstException("OnPointGrid", "SetPoint");
            ON_3dPoint* a2 = ((On3dPoint)arg3).constPointer;
            return (1 == NativeMethods.ON_PointGrid_SetPoint(a0, i, j, a2));
        }

        /// <summary>
        /// const member with output parameters
        /// </summary>
        public unsafe bool GetPoint(int i, int j, ref On3dPoint arg3)
        {
            // The point is written into the native object of arg3, so arg3 must wrap a writable
            // point.
            ON_3dPoint* a2 = arg3.m_ptr;
            return (1 == NativeMethods.ON_PointGrid_GetPoint(ConstNativePointer, i, j, a2));
        }

        /// <summary>
        /// non const member
        /// </summary>
        /// <param name="dir">
        ///    0 reverse m direction
        ///    1 reverse n direction
        /// </param>
        public unsafe bool Reverse(int dir)
        {
            ON_PointGrid* a0 = m_ptr;
            if (null == a0) throw new ConstException("OnPointGrid", "Reverse");
            return (1 == a0->Reverse(dir));
        }

        // non const members
        /// <summary>
        /// non const member
        /// </summary>
        public unsafe bool Transpose()
        {
            ON_PointGrid* a0 = m_ptr;
            if (null == a0) throw new ConstException("OnPointGrid", "Transpose");
            return (1 == a0->Transpose());
        }
        /// <summary>
        /// The "Cast" function should be called as:
        /// ON_PointGrid to;
        /// ON_XXX from = /* find or create an ON_XXX */
        /// if(!from.IsNull)
        ///   to = cast(from);
        /// to.Dispose();
        /// </summary>
        public static unsafe OnPointGrid Cast(OnObject from)
        {
            ON_PointGrid* ptr = NativeMethods.ON_PointGrid_Cast(from.m_ptr);
            if (null == ptr) return null;
            // Writable alias of from, not deleted here, with from kept as owner.
            return new OnPointGrid(ptr, false, from);
        }
        /// <summary>
        /// The "ConstCast" function should be called as:
        /// ON_PointGrid to;
        /// ON_XXX from = /* find or create an ON_XXX */
        /// if(!from.IsNull)
        ///   to = ConstCast(from);
        /// to.Dispose();
        /// </summary>
        public static unsafe IOnPointGrid ConstCast(IOnObject from)
        {
            // The result is read-only, so its mutating members throw.
            ON_PointGrid* ptr = NativeMethods.ON_PointGrid_ConstCast(((OnObject)from).m_cptr);
            if (null == ptr) return null;
            return new OnPointGrid(ptr, from);
        }

        /// <summary>
        /// The pointers are cleared before the base release, which the finally always runs.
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

      public unsafe On3dPoint Point(int arg1, int arg2)
      {
        On3dPoint rc = new On3dPoint();
        NativeMethods.ON_PointGrid_Point(ConstNativePointer, arg1, arg2, rc.m_ptr);
        return rc;
      }
    }
}
