/*
 * Wraps one native ON_Cylinder in unmanaged memory through Module1 interop calls, plus direct
 * reads and writes of its height pair at fixed byte offsets. Each instance keeps a read pointer
 * (m_cptr) used by queries and a write pointer (m_ptr) used by mutators; a null m_ptr marks a
 * read-only wrapper, and its mutators throw ConstException. The public constructors allocate and
 * build a native cylinder that the wrapper owns and frees on Dispose. WrapNativePointer and the
 * internal constructors adopt existing memory, with the caller's choice of const, delete and
 * owner. Geometric queries return new wrapper objects that the native calls fill in.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    /// <summary>A cylinder is a generatrix circle and a height range along the circle's normal
    /// that defines a finite cylinder.</summary>
    public class OnCylinder : IDisposable, IOnCylinder
    {
        /// <summary>
        /// Write pointer. Mutators refuse to run while it is null, and disposal frees native memory
        /// only through it.
        /// </summary>
        internal unsafe ON_Cylinder* m_ptr;
        /// <summary>
        /// Read pointer, used by the indexer getter, every query and InternalPointer. It is the
        /// sole pointer on const wrappers.
        /// </summary>
        internal unsafe ON_Cylinder* m_cptr;
        /// <summary>
        /// A reference to the object whose memory this wrapper points into, which keeps that object
        /// reachable while the wrapper is reachable.
        /// </summary>
        internal object m_pOwnerObject;
        /// <summary>
        /// Decides whether disposal destroys and frees the cylinder behind m_ptr; each disposal and
        /// ReleaseOwnership reset it to false.
        /// </summary>
        internal Boolean m_bDoDelete;

        /// <param name="arg1"></param>
        /// <param name="height"></param>
        public unsafe OnCylinder(IOnCircle arg1, double height)
        {
            ON_Cylinder* zPtr;
            ON_Cylinder* zPtr2;
            zPtr2 = null;
            // arg1 must be an OnCircle; another IOnCircle implementation fails the cast with
            // InvalidCastException, and null fails on the field read.
            ON_Circle* cPtr = ((OnCircle)arg1).m_cptr;
            this.m_bDoDelete = true;
            // Allocates raw native storage of 0x98 bytes for one ON_Cylinder. Module1.ON_Cylinder_New then
            // constructs the object in place.
            zPtr = ((ON_Cylinder*)Module1.@new(0x98u));
            // flag is set in both branches once they finish, so the raw storage is freed in
            // finally only when ON_Cylinder_New throws.
            bool flag = false;
            try
            {
                if (zPtr != null)
                {
                    zPtr2 = Module1.ON_Cylinder_New(zPtr, cPtr, height);
                    flag = true;
                }
                else
                {
                    // When the allocation gives null, nothing is constructed and the wrapper ends
                    // with both pointers null.
                    zPtr2 = null;
                    flag = true;
                }
            }
            finally
            {
                if (!flag)
                {
                    Module1.delete((void*)zPtr);
                }
            }
            // Both pointers share the new address, so the wrapper is writable and owns the
            // cylinder.
            this.m_ptr = zPtr2;
            this.m_cptr = zPtr2;
        }

        /// <param name="arg1"></param>
        public unsafe OnCylinder(IOnCircle arg1)
        {
            ON_Cylinder* zPtr;
            ON_Cylinder* zPtr2;
            zPtr2 = null;
            ON_Circle* cPtr = ((OnCircle)arg1).m_cptr;
            this.m_bDoDelete = true;
            // Same allocate-then-construct steps as the two-argument constructor, but without a
            // height, so the native constructor decides the height.
            zPtr = ((ON_Cylinder*)Module1.@new(0x98u));
            bool flag = false;
            try
            {
                if (zPtr != null)
                {
                    zPtr2 = Module1.ON_Cylinder_New(zPtr, cPtr);
                    flag = true;
                }
                else
                {
                    zPtr2 = null;
                    flag = true;
                }
            }
            finally
            {
                if (!flag)
                {
                    Module1.delete((void*)zPtr);
                }
            }
            this.m_ptr = zPtr2;
            this.m_cptr = zPtr2;
        }

        ///
        public unsafe OnCylinder()
        {
            this.m_bDoDelete = true;
            ON_Cylinder* z;
            // Builds a default native cylinder with the same free-on-throw guard as the other
            // constructors.
            ON_Cylinder* z2 = (ON_Cylinder*)Module1.@new(0x98u);
            bool success = false;
            try
            {
                if (z2 != null)
                {
                    z = Module1.ON_Cylinder_New(z2);
                    success = true;
                }
                else
                {
                    z = null;
                    success = true;

                }
            }
            finally
            {
                if (!success)
                {
                    Module1.delete((void*)z2);
                }
            }
            this.m_ptr = z;
            this.m_cptr = z;
        }

        /// <param name="s"></param>
        protected unsafe OnCylinder(ValueType s)
        {
            // Leaves the wrapper unbound with m_bDoDelete false, ready for a derived class to
            // attach memory with SetNativePointers.
            this.m_ptr = null;
            this.m_cptr = null;
            return;
        }

        /// <summary>
        /// Builds a const, non-owning wrapper: m_ptr is null, so writes throw ConstException and
        /// Dispose frees nothing.
        /// </summary>
        internal unsafe OnCylinder(ON_Cylinder* ptr, object owner)
        {
            this.m_cptr = ptr;
            this.m_ptr = null;
            this.m_bDoDelete = false;
            this.m_pOwnerObject = owner;
            return;
        }

        /// <summary>
        /// Builds a writable wrapper without an owner; handleDelete alone decides whether Dispose
        /// frees the cylinder.
        /// </summary>
        internal unsafe OnCylinder(ON_Cylinder* ptr,
            [MarshalAs(UnmanagedType.U1)] Boolean handleDelete)
        {
            this.m_bDoDelete = handleDelete;
            this.m_ptr = ptr;
            this.m_cptr = ptr;
            this.m_pOwnerObject = null;
            return;
        }

        /// <summary>
        /// Builds a writable wrapper that also keeps owner reachable; WrapNativePointer uses it
        /// when isConst is false.
        /// </summary>
        internal unsafe OnCylinder(ON_Cylinder* ptr,
            [MarshalAs(UnmanagedType.U1)] Boolean handleDelete, object owner)
        {
            this.m_bDoDelete = handleDelete;
            this.m_ptr = ptr;
            this.m_cptr = ptr;
            this.m_pOwnerObject = owner;
            return;
        }

        /// <summary>
        /// Leaves the native cylinder in place at disposal; only the pointers are cleared.
        /// </summary>
        internal virtual void ReleaseOwnership()
        {
            this.m_bDoDelete = false;
            return;
        }

        /// <summary>
        /// Assigns both pointers as given, without checks, and leaves the delete flag and the owner
        /// unchanged.
        /// </summary>
        internal unsafe void SetPointers(ON_Cylinder* cptr,
            ON_Cylinder* ptr)
        {
            this.m_cptr = cptr;
            this.m_ptr = ptr;
        }

        protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] Boolean on)
        {
            this.m_bDoDelete = on;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        protected unsafe Boolean SetNativePointers(IntPtr ptr,
            [MarshalAs(UnmanagedType.U1)] Boolean bConstOnly)
        {
            // Succeeds only on a wrapper with no pointers and a non-zero address. bConstOnly
            // leaves m_ptr null, so the attached wrapper is read-only.
            if ((this.m_cptr == null) && (this.m_ptr == null) && !(ptr == IntPtr.Zero))
            {
                this.m_cptr = ((ON_Cylinder*)ptr.ToPointer());
                if (!bConstOnly)
                {
                    this.m_ptr = ((ON_Cylinder*)ptr.ToPointer());
                }
                return true;
            }
            return false;
        }

        protected void SetOwnerReference(object owner)
        {
            this.m_pOwnerObject = owner;
        }

        ///
        public unsafe IntPtr InternalPointer
        {
            get
            {
                // Reports the read pointer, which is zero once the wrapper has been disposed.
                IntPtr intPtr = new IntPtr((void*)this.m_cptr);
                return intPtr;
            }
        }

        private unsafe void DisposeUnmanagedResources()
        {
            // The cylinder is destroyed and freed only if this wrapper owns it and
            // Module1.g_InShutDown is false. A const wrapper has a null m_ptr and is never freed
            // here.
            ON_Cylinder* ptr = this.m_ptr;
            ON_Cylinder* ptr2;
            if (ptr != null)
            {
                if (this.m_bDoDelete && !Module1.g_InShutDown)
                {
                    ptr2 = ptr;
                    // The native destructor runs first and delete releases the storage afterwards,
                    // reversing the in-place construction.
                    Module1.ON_Cylinder_Dtor(ptr2);
                    Module1.delete((void*)ptr2);
                }
            }
            // With the flag and both pointers cleared, a repeated Dispose finds m_ptr null and
            // frees nothing.
            this.m_bDoDelete = false;
            this.m_ptr = null;
            this.m_cptr = null;
            System.GC.SuppressFinalize(this);
        }
        private unsafe void TidyUnmanagedResources()
        {
            // Identical release steps, taken by Dispose(false), but without SuppressFinalize.
            ON_Cylinder* ptr = this.m_ptr;
            ON_Cylinder* ptr2;
            if (ptr != null)
            {
                if (this.m_bDoDelete && !Module1.g_InShutDown)
                {
                    ptr2 = ptr;
                    Module1.ON_Cylinder_Dtor(ptr2);
                    Module1.delete((void*)ptr2);
                }
            }
            this.m_bDoDelete = false;
            this.m_ptr = null;
            this.m_cptr = null;
        }

        /// <param name="ptr"></param>
        /// <param name="isConst"></param>
        /// <param name="doDelete"></param>
        /// <param name="owner"></param>
        public static unsafe OnCylinder WrapNativePointer(IntPtr ptr,
            [MarshalAs(UnmanagedType.U1)] Boolean isConst,
            [MarshalAs(UnmanagedType.U1)] Boolean doDelete, object owner)
        {
            // A zero address returns null instead of an empty wrapper.
            if (!(ptr == IntPtr.Zero))
            {
                // When isConst is set, doDelete is ignored and owner is kept. The result is read-only and
                // never frees the memory.
                if (isConst)
                {
                    return new OnCylinder((ON_Cylinder*)ptr.ToPointer(), owner);
                }
                else
                {
                    return new OnCylinder((ON_Cylinder*)ptr.ToPointer(), doDelete, owner);
                }
            }
            else
            {
                return null;
            }
        }

        /// <param name="ptr"></param>
        /// <param name="isConst"></param>
        /// <param name="doDelete"></param>
        public static unsafe OnCylinder WrapNativePointer(IntPtr ptr,
            [MarshalAs(UnmanagedType.U1)] Boolean isConst,
            [MarshalAs(UnmanagedType.U1)] Boolean doDelete)
        {
            if (!(ptr == IntPtr.Zero))
            {
                if (isConst)
                {
                    // Same as the four-argument overload with no owner, so nothing outside is kept
                    // alive by this wrapper.
                    return new OnCylinder((ON_Cylinder*)ptr.ToPointer(), null);
                }
                else
                {
                    return new OnCylinder((ON_Cylinder*)ptr.ToPointer(), doDelete, null);
                }
            }
            else
            {
                return null;
            }
        }

        ///
        unsafe IOnCircle IOnCylinder.circle
        {
            get
            {
                // Always built on the read pointer, so this interface view is read-only. The
                // cylinder's address is reinterpreted as a circle, so the circle is read from the
                // start of the cylinder's storage.
                return new OnCircle((ON_Circle*)m_cptr, this);
            }
        }

        ///<summary>
        /// Gets the circle (generatrix) of the cylinder.
        ///</summary>
        public unsafe OnCircle circle
        {
            get
            {
                // The returned OnCircle shares the cylinder's memory: on a writable cylinder it is
                // writable and does not free on Dispose (handleDelete false), and this is passed
                // as owner to keep the cylinder alive.
                ON_Cylinder* ptr = this.m_ptr;
                if (ptr == null)
                {
                    return new OnCircle((ON_Circle*)this.m_cptr, this);
                }
                else
                {
                    return new OnCircle((ON_Circle*)ptr, false, this);
                }
            }
        }

        ///
        [IndexerName("height")]
        public unsafe double this[int index1]
        {
            get
            {
                // The cast to uint makes negative indexes very large, so only 0 and 1 pass. Index
                // 0 reads the double at byte 136 and index 1 the one at byte 144 (136 + 1 * 8).
                if ((uint)index1 <= 1u)
                {
                    int offset = index1 * 8;
                    double result = *(double*)((byte*)this.m_cptr + offset + 136);
                    return result;
                }
                throw new IndexOutOfRangeException();
            }
            set
            {
                ON_Cylinder* ptr = this.m_ptr;
                // The const check comes before the range check, so a read-only wrapper throws
                // ConstException even for an index outside 0 and 1.
                if (ptr == null)
                {
                    throw new ConstException("OnCylinder", "property_height");
                }
                if ((uint)index1 <= 1u)
                {
                    int offset = index1 * 8;
                    *(double*)((byte*)ptr + offset + 136) = value;
                    return;
                }
                throw new IndexOutOfRangeException();
            }
        }

        ///
        /// <summary>
        /// Create a right circular cylinder with the specified base circle and height.
        /// </summary>
        /// <param name="arg1"></param>
        /// <param name="height"></param>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe Boolean Create(IOnCircle arg1, double height)
        {
            ON_Cylinder* ptr = this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("OnCylinder", "Create");
            }
            // Rebuilds the existing native cylinder in place from the circle and height; the
            // native Boolean result is returned unchanged.
            ON_Circle* cPtr = ((OnCircle)arg1).m_cptr;
            
            return Module1.ON_Cylinder_Create(ptr, cPtr, height);
        }

        /// <summary>
        /// Create a right circular cylinder with the specified base circle.
        /// </summary>
        /// <param name="arg1"></param>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe Boolean Create(IOnCircle arg1)
        {
            ON_Cylinder* ptr = this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("OnCylinder", "Create");
            }
            // The circle must be an OnCircle; this overload passes no height, so the native call
            // sets it.
            ON_Circle* cPtr = ((OnCircle)arg1).m_cptr;
            return Module1.ON_Cylinder_Create(ptr, cPtr);
        }

        /// <summary>
        /// Return true if the cylinder is valid.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe Boolean IsValid()
        {
            // Both validity queries use only m_cptr, so they work on const wrappers too.
            return Module1.ON_Cylinder_IsValid(this.m_cptr);
        }

        ///
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe Boolean IsFinite()
        {
            return Module1.ON_Cylinder_IsFinite(this.m_cptr);
        }

        /// <summary>
        /// Gets the axis of the cylinder.
        /// </summary>
        public unsafe IOn3dVector Axis()
        {
            // The point and vector wrappers returned here and by Center get this as owner, which
            // keeps the cylinder reachable while they are used.
            return new On3dVector(Module1.ON_Cylinder_Axis(this.m_cptr), this);
        }

        ///<summary>
        /// Gets the centre of the Circle of the cylinder.
        /// </summary>
        public unsafe IOn3dPoint Center()
        {
            return new On3dPoint(Module1.ON_Cylinder_Center(this.m_cptr), this);
        }

        ///<summary>
        /// Gets the height of the cylinder.
        ///</summary>
        public unsafe double GetHeight()
        {
            // Unlike the height indexer, which reads the stored pair directly, this asks the
            // native side for a single height value.
            return Module1.ON_Cylinder_GetHeight(this.m_cptr);
        }

        /// <summary>
        /// Rotates the cylinder around the specified axis through the given point.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe Boolean Rotate(double radians, IOn3dVector rotation_axis, IOn3dPoint rotation_center)
        {
            ON_Cylinder* ptr = this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("OnCylinder", "Rotate");
            }
            ON_3dPoint* ptr2;
            // The axis must be an On3dVector and the center an On3dPoint; only their read pointers
            // are passed.
            ON_3dVector* cPtr = ((On3dVector)rotation_axis).m_cptr;
            ptr2 = ((On3dPoint)rotation_center).constPointer;

            return Module1.ON_Cylinder_Rotate(ptr, radians, cPtr, ptr2);
                
        }

        /// <summary>
        /// Rotates the cylinder around the specified axis through the given point.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe Boolean Rotate(double sin_angle, double cos_angle, IOn3dVector rotation_axis, IOn3dPoint rotation_center)
        {
            ON_Cylinder* ptr = this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("OnCylinder", "Rotate");
            }
            ON_3dPoint* ptr2;
            ON_3dVector* cPtr = ((On3dVector)rotation_axis).m_cptr;
            ptr2 = ((On3dPoint)rotation_center).constPointer;

            // The angle comes as a sine and cosine pair, which is passed on as given without
            // checking that it describes one angle.
            return Module1.ON_Cylinder_Rotate(ptr, sin_angle, cos_angle, cPtr, ptr2);
        }

        /// <summary>
        /// Rotates the cylinder around the specified axis.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe Boolean Rotate(double radians, IOn3dVector rotation_axis)
        {
            ON_Cylinder* ptr = this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("OnCylinder", "Rotate");
            }
            ON_3dVector* cPtr = ((On3dVector)rotation_axis).m_cptr;

            // This form has no center argument; the cylinder must be writable, as for every
            // rotation.
            return Module1.ON_Cylinder_Rotate(ptr, radians, cPtr);
        }

        /// <summary>
        /// Rotates the cylinder around the specified axis.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe Boolean Rotate(double sin_angle, double cos_angle, IOn3dVector rotation_axis)
        {
            ON_Cylinder* ptr = this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("OnCylinder", "Rotate");
            }
            ON_3dVector* cPtr = ((On3dVector)rotation_axis).m_cptr;

            return Module1.ON_Cylinder_Rotate(ptr, sin_angle, cos_angle, cPtr);
        }

        /// <summary>
        /// Translate the Cylinder.
        /// </summary>
        /// <param name="arg1"></param>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe Boolean Translate(IOn3dVector arg1)
        {
            ON_Cylinder* ptr = this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("OnCylinder", "Translate");
            }
            ON_3dVector* cPtr = ((On3dVector)arg1).m_cptr;
            // The vector must be an On3dVector and is only read; the cylinder is moved in place.
            return Module1.ON_Cylinder_Translate(ptr, cPtr);
        }

        /// <summary>Get the NURBS form of the cylinder.</summary>
        /// <param name="arg1">
        /// Receives the NURBS surface.
        /// </param>
        /// <see
        /// cref="OnNurbsSurface"/>
        public unsafe int GetNurbForm(ref OnNurbsSurface arg1)
        {
            // Writes into arg1's writable pointer; arg1 itself is never reassigned. The native int
            // result is returned as is, not reduced to a Boolean.
            ON_NurbsSurface* ptr = arg1.m_ptr;
            return Module1.ON_Cylinder_GetNurbForm(this.m_cptr, ptr);
        }

        /// <summary>Get the revolve (OnRevSurface) form of the cylinder.</summary>
        /// <see
        /// cref="OnRevSurface"/>
        public unsafe OnRevSurface RevSurfaceForm()
        {
            // A null target lets the native call supply the surface, which the returned wrapper
            // owns with handleDelete true; a null return gives null.
            ON_RevSurface* ptr = Module1.ON_Cylinder_RevSurfaceForm(this.m_cptr, null);
            if (ptr != null)
            {
                return new OnRevSurface(ptr, true, null);
            }
            return null;
        }

        /// <summary>Get the revolve (OnRevSurface) form of the cylinder.</summary>
        /// <param name="srf">
        /// A RevSurface can optionally be passed in.  If it is filled in,
        /// it is returned, otherwise a new OnRevSurface is returned.
        /// </param>
        public unsafe OnRevSurface RevSurfaceForm(OnRevSurface srf)
        {
            ON_RevSurface* ptr;
            ON_RevSurface* ptr2 = null;
            if (srf != null)
            {
                // A const srf has a null m_ptr, so the call then matches the parameterless
                // overload.
                ptr2 = srf.m_ptr;
            }
            ptr = Module1.ON_Cylinder_RevSurfaceForm(this.m_cptr, ptr2);
            if (ptr != null)
            {
                // If the caller's surface was filled in, that same wrapper is returned, so only
                // one wrapper owns the memory.
                if (ptr == ptr2)
                {
                    return srf;
                }
                return new OnRevSurface(ptr, true, null);
            }
            return null;
        }

        /// <param name="a"></param>
        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool a)
        {
            // true leads to DisposeUnmanagedResources and false to TidyUnmanagedResources; both
            // free an owned cylinder the same way.
            if (a)
            {
                this.DisposeUnmanagedResources();
            }
            else
            {
                this.TidyUnmanagedResources();
            }
        }

        ///
        public void Dispose()
        {
            this.Dispose(true);
            System.GC.SuppressFinalize(this);
        }

      public unsafe OnCircle CircleAt(double linear_parameter)
      {
        // A fresh circle wrapper is created, and the native call writes its result into that
        // wrapper's writable pointer.
        OnCircle rc = new OnCircle();
        Module1.ON_Cylinder_CircleAt(m_cptr, linear_parameter, rc.m_ptr);
        return rc;
      }

      public unsafe OnLine LineAt(double angular_parameter)
      {
        OnLine rc = new OnLine();
        // The same pattern is used for lines, points and normals, with each parameter passed
        // through unchanged.
        Module1.ON_Cylinder_LineAt(m_cptr, angular_parameter, rc.m_ptr);
        return rc;
      }

      public unsafe On3dPoint PointAt(double arg1, double arg2)
      {
        On3dPoint rc = new On3dPoint();
        Module1.ON_Cylinder_PointAt(m_cptr, arg1, arg2, rc.m_ptr);
        return rc;
      }

      public unsafe On3dPoint NormalAt(double arg1, double arg2)
      {
        // The normal is written into a point wrapper rather than a vector wrapper, so callers
        // receive it as an On3dPoint.
        On3dPoint rc = new On3dPoint();
        Module1.ON_Cylinder_NormalAt(m_cptr, arg1, arg2, rc.m_ptr);
        return rc;
      }

      public unsafe On3dPoint ClosestPointTo(IOn3dPoint arg1)
      {
        On3dPoint rc = new On3dPoint();
        // A null input becomes a null pointer. Otherwise the point must be an On3dPoint, and its
        // const pointer is used.
        Module1.ON_Cylinder_ClosestPointTo(m_cptr, arg1 == null ? null : ((On3dPoint)arg1).constPointer, rc.m_ptr);
        return rc;
      }

      public unsafe bool ClosestPointTo(IOn3dPoint arg1, ref double arg2, ref double arg3)
      {
        // The native call fills arg2 and arg3 through the ref arguments and returns the bool that
        // is passed back here.
        return Module1.ON_Cylinder_ClosestPointTo(m_cptr, arg1 == null ? null : ((On3dPoint)arg1).constPointer, ref arg2, ref arg3);
      }
    }
}
