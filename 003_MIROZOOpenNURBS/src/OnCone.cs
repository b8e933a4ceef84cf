/*
 * Wraps one native ON_Cone that lives in unmanaged memory. Reads go through Module1 interop calls
 * or through direct field access at fixed byte offsets. Each wrapper holds a read pointer (m_cptr)
 * and a write pointer (m_ptr); when m_ptr is null the wrapper is read-only, and every mutator
 * throws ConstException. A wrapper gets its cone in one of two ways: it allocates and constructs
 * one, which it then owns and frees on Dispose, or it adopts an existing pointer through
 * WrapNativePointer with the const, delete and owner settings the caller chooses. Query results
 * such as points, lines, circles and revolve surfaces come back as new wrapper objects that the
 * native calls fill in.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    /// <summary>
    /// A Cone is a truncated right circular cone.
    /// </summary>
    public class OnCone : IDisposable, IOnCone
    {
        /// <summary>
        /// Write pointer. It is null for read-only wrappers, and every mutating member checks it
        /// first. Disposal frees native memory only through this pointer.
        /// </summary>
        internal unsafe ON_Cone* m_ptr;
        /// <summary>
        /// Read pointer, used by every query, by the getters and by InternalPointer. It equals
        /// m_ptr for writable wrappers and is the only pointer set on const wrappers.
        /// </summary>
        internal unsafe ON_Cone* m_cptr;
        /// <summary>
        /// Holds the object whose native memory this wrapper points into, so the garbage collector
        /// keeps that object reachable while this wrapper is reachable.
        /// </summary>
        internal object m_pOwnerObject;
        /// <summary>
        /// When true, disposal runs ON_Cone_Dtor and then frees the storage behind m_ptr.
        /// ReleaseOwnership clears it, and so does each disposal.
        /// </summary>
        internal Boolean m_bDoDelete;

        /// <param name="plane"></param>
        /// <param name="height"></param>
        /// <param name="radius"></param>
        public unsafe OnCone(IOnPlane plane, double height, double radius)
        {
            ON_Cone* zPtr;
            ON_Cone* zPtr2;
            zPtr2 = null;
            // The plane must be an OnPlane; any other IOnPlane implementation makes this cast
            // throw InvalidCastException, and a null plane throws on the field read.
            ON_Plane* pPtr = ((OnPlane)plane).m_cptr;
            this.m_bDoDelete = true;
            // Allocates 0x90 bytes of raw native storage. ON_Cone_New then builds the cone inside
            // that storage from the plane, height and radius.
            zPtr = (ON_Cone*)Module1.@new(0x90u);
            // Both branches set flag once they finish, so the finally block frees the raw storage
            // only when ON_Cone_New throws, and the allocation does not leak.
            bool flag = false;
            try
            {
                if (zPtr != null)
                {
                    zPtr2 = Module1.ON_Cone_New(zPtr, pPtr, height, radius);
                    flag = true;
                }
                else
                {
                    // If the allocation returned null, no cone is built and both pointers end up
                    // null.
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
            // Both pointers get the same address, so the new wrapper is writable and, with
            // m_bDoDelete true, owns the cone it built.
            this.m_ptr = zPtr2;
            this.m_cptr = zPtr2;
        }

        ///
        public unsafe OnCone()
        {
            this.m_bDoDelete = true;
            ON_Cone* zPtr;
            // Follows the same allocate, construct in place and free-on-throw steps as the plane
            // constructor, but uses the native default constructor.
            ON_Cone* zPtr2 = (ON_Cone*)Module1.@new(0x90u);
            bool flag = false;
            try
            {
                if (zPtr2 != null)
                {
                    zPtr = Module1.ON_Cone_New(zPtr2);
                    flag = true;
                }
                else
                {
                    zPtr = null;
                    flag = true;
                }
            }
            finally
            {
                if (!flag)
                {
                    Module1.delete((void*)zPtr2);
                }
            }
            this.m_ptr = zPtr;
            this.m_cptr = zPtr;
        }

        /// <param name="s"></param>
        protected unsafe OnCone(ValueType s)
        {
            // Leaves both pointers null and m_bDoDelete false. A derived class can attach memory
            // later through SetNativePointers, which requires both pointers to be null.
            this.m_ptr = null;
            this.m_cptr = null;
            return;
        }

        /// <summary>
        /// Builds a read-only, non-owning wrapper: m_ptr stays null, so mutators throw and disposal
        /// frees nothing, while owner keeps the containing object alive.
        /// </summary>
        internal unsafe OnCone(ON_Cone* ptr, object owner)
        {
            this.m_cptr = ptr;
            this.m_ptr = null;
            this.m_bDoDelete = false;
            this.m_pOwnerObject = owner;
        }

        /// <summary>
        /// Builds a writable wrapper with no owner reference; handleDelete decides whether Dispose
        /// destroys and frees the cone.
        /// </summary>
        internal unsafe OnCone(ON_Cone* ptr,
            [MarshalAs(UnmanagedType.U1)] Boolean handleDelete)
        {
            this.m_bDoDelete = handleDelete;
            this.m_ptr = ptr;
            this.m_cptr = ptr;
            this.m_pOwnerObject = null;
        }

        internal unsafe OnCone(ON_Cone* ptr,
            [MarshalAs(UnmanagedType.U1)] Boolean handleDelete, object owner)
        {
            this.m_bDoDelete = handleDelete;
            this.m_ptr = ptr;
            this.m_cptr = ptr;
            this.m_pOwnerObject = owner;
            return;
        }

        /// <summary>
        /// After this call, disposal still clears both pointers but leaves the native cone alive,
        /// so freeing it falls to whatever else holds the pointer.
        /// </summary>
        internal virtual void ReleaseOwnership()
        {
            this.m_bDoDelete = false;
            return;
        }

        /// <summary>
        /// Sets the two pointers independently, without a null check and without touching
        /// m_bDoDelete or the owner. A null ptr with a non-null cptr gives a read-only wrapper.
        /// </summary>
        internal unsafe void SetPointers(ON_Cone* cptr, ON_Cone* ptr)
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
            // Attaches only when the wrapper is unbound and the address is non-zero; otherwise it
            // returns false and leaves both pointers as they were. With bConstOnly set, only
            // m_cptr is filled.
            if ((this.m_cptr == null) && (this.m_ptr == null) && !(ptr == IntPtr.Zero))
            {
                this.m_cptr = ((ON_Cone*)ptr.ToPointer());
                if (!bConstOnly)
                {
                    this.m_ptr = ((ON_Cone*)ptr.ToPointer());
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
                // Exposes the read pointer, so the value is non-zero for const wrappers too and
                // zero after disposal.
                IntPtr intPtr = new IntPtr((void*)this.m_cptr);
                return intPtr;
            }
        }

        private unsafe void DisposeUnmanagedResources()
        {
            // Frees the cone only when this wrapper owns it and Module1.g_InShutDown is false.
            // Const wrappers never reach the free, because their m_ptr is null.
            ON_Cone* ptr = this.m_ptr;
            ON_Cone* ptr2;
            if (ptr != null)
            {
                if (this.m_bDoDelete && !Module1.g_InShutDown)
                {
                    ptr2 = ptr;
                    // The native destructor runs before delete releases the raw storage, which
                    // mirrors how the constructors build in place. During shutdown both steps are
                    // skipped.
                    Module1.ON_Cone_Dtor(ptr2);
                    Module1.delete((void*)ptr2);
                }
            }
            // Clearing the flag and both pointers means a second Dispose finds m_ptr null and
            // frees nothing.
            this.m_bDoDelete = false;
            this.m_ptr = null;
            this.m_cptr = null;
            System.GC.SuppressFinalize(this);
        }
        private unsafe void TidyUnmanagedResources()
        {
            // Releases the cone exactly as DisposeUnmanagedResources does, but does not call
            // SuppressFinalize; Dispose(false) takes this path.
            ON_Cone* ptr = this.m_ptr;
            ON_Cone* ptr2;
            if (ptr != null)
            {
                if (this.m_bDoDelete && !Module1.g_InShutDown)
                {
                    ptr2 = ptr;
                    Module1.ON_Cone_Dtor(ptr2);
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
        public static unsafe OnCone WrapNativePointer(IntPtr ptr,
            [MarshalAs(UnmanagedType.U1)] Boolean isConst,
            [MarshalAs(UnmanagedType.U1)] Boolean doDelete, object owner)
        {
            // A zero address yields null rather than a wrapper around nothing.
            if (!(ptr == IntPtr.Zero))
            {
                // With isConst set, doDelete is dropped and the owner is kept. The wrapper is
                // read-only and never deletes.
                if (isConst)
                {
                    return new OnCone((ON_Cone*)ptr.ToPointer(), owner);
                }
                else
                {
                    return new OnCone((ON_Cone*)ptr.ToPointer(), doDelete, owner);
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
        public static unsafe OnCone WrapNativePointer(IntPtr ptr,
            [MarshalAs(UnmanagedType.U1)] Boolean isConst,
            [MarshalAs(UnmanagedType.U1)] Boolean doDelete)
        {
            if (!(ptr == IntPtr.Zero))
            {
                if (isConst)
                {
                    // Behaves like the four-argument overload with a null owner, so this wrapper
                    // keeps no containing object reachable.
                    return new OnCone((ON_Cone*)ptr.ToPointer(), null);
                }
                else
                {
                    return new OnCone((ON_Cone*)ptr.ToPointer(), doDelete, null);
                }
            }
            else
            {
                return null;
            }
        }

        ///
        unsafe IOnPlane IOnCone.plane
        {
            get
            {
                // The interface view always uses the read pointer, so it is read-only even on a
                // writable cone. The cone's address is reinterpreted as a plane, so the plane is
                // read from the start of the cone's storage.
                return new OnPlane((ON_Plane*)m_cptr, this);
            }
        }

        ///<summary>
        /// Gets a plane whose origin is the base of the cone, and whose normal 
        /// Z axis points toward the tip of the cone.
        ///</summary>
        public unsafe OnPlane plane
        {
            get
            {
                // The returned OnPlane aliases this cone's memory, so edits made through a
                // writable plane change the cone. handleDelete false means disposing the plane
                // leaves the cone alone, and passing this as owner keeps the cone alive.
                ON_Cone* ptr = this.m_ptr;
                if (ptr == null)
                {
                    return new OnPlane((ON_Plane*)this.m_cptr, this);
                }
                else
                {
                    return new OnPlane((ON_Plane*)ptr, false, this);
                }
            }
        }

        ///
        public unsafe double height
        {
            get
            {
                // Reads a double straight from byte offset 128 of the native cone, with no native
                // call. The setter writes the same offset through m_ptr, so it needs a writable
                // wrapper.
                double result = *(double*)((byte*)this.m_cptr + 128);
                return result;
            }
            set
            {
                ON_Cone* ptr = this.m_ptr;
                if (ptr == null)
                {
                    throw new ConstException("OnCone", "property_height");
                }
                *(double*)((byte*)ptr + 128) = value;
            }
        }

        ///
        public unsafe double radius
        {
            get
            {
                // The radius is read and written the same way at byte offset 136, which is 8 bytes
                // past the height.
                double result = *(double*)((byte*)this.m_cptr + 136);
                return result;
            }
            set
            {
                ON_Cone* ptr = this.m_ptr;
                if (ptr == null)
                {
                    throw new ConstException("OnCone", "property_radius");
                }
                *(double*)((byte*)ptr + 136) = value;
            }
        }

        ///<summary>
        /// Create a Cone with specified plane, height,
        /// and radius
        ///</summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe Boolean Create(IOnPlane plane, double height, double radius)
        {
            ON_Cone* ptr = this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("OnCone", "Create");
            }
            // Rebuilds the existing native cone in place rather than allocating a new one. The
            // result is true only when the native call returns exactly 1.
            ON_Plane* pPtr = ((OnPlane)plane).m_cptr;
            return 1 == Module1.ON_Cone_Create(ptr, pPtr, height, radius);
        }

        /// <summary>
        /// Return true if the cone is valid.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe Boolean IsValid()
        {
            // The native integer is compared with 1, so every other value, including other nonzero
            // ones, gives false.
            return 1 == Module1.ON_Cone_IsValid(this.m_cptr);
        }

        ///<summary>
        /// Gets the apex point (tip) of a cone.
        ///</summary>
        public unsafe IOn3dPoint ApexPoint()
        {
            // Passing this as owner keeps the cone reachable while the returned point wrapper is
            // in use.
            return new On3dPoint(Module1.ON_Cone_ApexPoint(this.m_cptr), this);
        }

        ///<summary>
        /// Gets the Z axis of the underlying plane.
        ///</summary>
        public unsafe IOn3dVector Axis()
        {
            return new On3dVector(Module1.ON_Cone_Axis(this.m_cptr), this);
        }

        ///
        public unsafe double AngleInRadians()
        {
            // Both angle queries use only m_cptr, so they also work on const wrappers.
            return Module1.ON_Cone_AngleInRadians(this.m_cptr);
        }

        ///
        public unsafe double AngleInDegrees()
        {
            return Module1.ON_Cone_AngleInDegrees(this.m_cptr);
        }

        /// <summary>
        /// Transforms the cone by the specified transformation matrix.  
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe Boolean Transform(IOnXform arg1)
        {
            ON_Cone* ptr = this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("OnCone", "Transform");
            }
            // The transform must be an OnXform. Only its read pointer is passed, so the transform
            // itself is not changed.
            ON_Xform* cPtr = ((OnXform)arg1).m_cptr;
            return 1 == Module1.ON_Cone_Transform(ptr, cPtr);
        }

        ///
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe Boolean Rotate(double angle_in_radians, IOn3dVector axis_of_rotation, IOn3dPoint center_of_rotation)
        {
            ON_Cone* ptr = this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("OnCone", "Rotate");
            }
            ON_3dPoint* ptr2;
            // The axis must be an On3dVector and the center an On3dPoint; both are passed as read
            // pointers.
            ON_3dVector* cPtr = ((On3dVector)axis_of_rotation).m_cptr;
            ptr2 = ((On3dPoint)center_of_rotation).constPointer;
            return 1 == Module1.ON_Cone_Rotate(ptr, angle_in_radians, cPtr, ptr2);
        }

        ///
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe Boolean Rotate(double sin_angle, double cos_angle, IOn3dVector axis_of_rotation, IOn3dPoint center_of_rotation)
        {
            ON_Cone* ptr = this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("OnCone", "Rotate");
            }
            ON_3dPoint* ptr2;
            ON_3dVector* cPtr = ((On3dVector)axis_of_rotation).m_cptr;
            ptr2 = ((On3dPoint)center_of_rotation).constPointer;
            // This overload takes the angle as a sine and cosine pair, which is passed on as given
            // with no check that the two values match a single angle.
            return 1 == Module1.ON_Cone_Rotate(ptr, sin_angle, cos_angle, cPtr, ptr2);
        }

        ///
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe Boolean Rotate(double angle_in_radians, IOn3dVector axis_of_rotation)
        {
            ON_Cone* ptr = this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("OnCone", "Rotate");
            }
            ON_3dVector* cPtr = ((On3dVector)axis_of_rotation).m_cptr;
            return 1 == Module1.ON_Cone_Rotate(ptr, angle_in_radians, cPtr);
        }

        ///
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe Boolean Rotate(double sin_angle, double cos_angle, IOn3dVector axis_of_rotation)
        {
            ON_Cone* ptr = this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("OnCone", "Rotate");
            }
            ON_3dVector* cPtr = ((On3dVector)axis_of_rotation).m_cptr;
            return 1 == Module1.ON_Cone_Rotate(ptr, sin_angle, cos_angle, cPtr);
        }

        /// <summary>
        /// Translate the cone by the specified vector.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe Boolean Translate(IOn3dVector delta)
        {
            ON_Cone* ptr = this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("OnCone", "Translate");
            }
            ON_3dVector* cPtr = ((On3dVector)delta).m_cptr;
            // The vector must be an On3dVector and is only read; like the other mutators, this
            // call needs a writable cone.
            return 1 == Module1.ON_Cone_Translate(ptr, cPtr);
        }

        /// <summary>
        /// Get a NURBS representation of the cone.
        /// </summary>
        /// <param name="arg1"></param>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe Boolean GetNurbForm(ref OnNurbsSurface arg1)
        {
            // The result is written into the surface's writable pointer. arg1 is only read, not
            // reassigned, even though it is passed by ref.
            ON_NurbsSurface* ptr = arg1.m_ptr;
            return 1 == Module1.ON_Cone_GetNurbForm(this.m_cptr, ptr);
        }

        /// <summary>Get the revolve (OnRevSurface) form of the cone.</summary>
        /// <see
        /// cref="OnRevSurface"/>
        public unsafe OnRevSurface RevSurfaceForm()
        {
            // Passing null as the target makes the native call supply the surface. The new wrapper
            // owns it (handleDelete true), so disposing the wrapper frees it; a null return gives
            // null.
            ON_RevSurface* ptr = Module1.ON_Cone_RevSurfaceForm(this.m_cptr, null);
            if (ptr != null)
            {
                return new OnRevSurface(ptr, true, null);
            }
            return null;
        }

        /// <summary>Get the revolve (OnRevSurface) form of the cone.</summary>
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
                // A const srf contributes its null m_ptr, which makes this the same call as the
                // parameterless overload.
                ptr2 = srf.m_ptr;
            }
            ptr = Module1.ON_Cone_RevSurfaceForm(this.m_cptr, ptr2);
            if (ptr != null)
            {
                // If the native call filled the surface passed in, the caller's wrapper comes back
                // as is, rather than a second wrapper that would also own that memory.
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
            // true goes to DisposeUnmanagedResources and false to TidyUnmanagedResources; both
            // release an owned cone the same way.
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

      public unsafe On3dPoint BasePoint()
      {
        // A fresh point wrapper is created, and the native call writes the base point into its
        // writable pointer.
        On3dPoint rc = new On3dPoint();
        Module1.ON_Cone_BasePoint(m_cptr, rc.m_ptr);
        return rc;
      }

      public unsafe On3dPoint PointAt(double radial_parameter, double height_parameter)
      {
        // The same fill-a-new-wrapper pattern is used here and in NormalAt, CircleAt and LineAt,
        // with the parameters passed unchanged.
        On3dPoint rc = new On3dPoint();
        Module1.ON_Cone_PointAt(m_cptr, radial_parameter, height_parameter, rc.m_ptr);
        return rc;
      }

      public unsafe On3dVector NormalAt(double radial_parameter, double height_parameter)
      {
        On3dVector rc = new On3dVector();
        Module1.ON_Cone_NormalAt(m_cptr, radial_parameter, height_parameter, rc.m_ptr);
        return rc;
      }

      public unsafe OnCircle CircleAt(double height_parameter)
      {
        OnCircle rc = new OnCircle();
        Module1.ON_Cone_CircleAt(m_cptr, height_parameter, rc.m_ptr);
        return rc;
      }

      public unsafe OnLine LineAt(double radial_parameter)
      {
        OnLine rc = new OnLine();
        Module1.ON_Cone_LineAt(m_cptr, radial_parameter, rc.m_ptr);
        return rc;
      }

      public unsafe On3dPoint ClosestPointTo(IOn3dPoint arg1)
      {
        On3dPoint rc = new On3dPoint();
        // A null input is sent as a null pointer. Otherwise the point must be an On3dPoint, and
        // its const pointer is used.
        Module1.ON_Cone_ClosestPointTo(m_cptr, arg1 == null ? null : ((On3dPoint)arg1).constPointer, rc.m_ptr);
        return rc;
      }

      public unsafe bool ClosestPointTo(IOn3dPoint point, ref double radial_parameter, ref double height_parameter)
      {
        // The native call writes the found parameters into the two ref arguments, and its bool
        // result is returned unchanged.
        return Module1.ON_Cone_ClosestPointTo(m_cptr, point == null ? null : ((On3dPoint)point).constPointer, ref radial_parameter, ref height_parameter);
      }
    }
}
