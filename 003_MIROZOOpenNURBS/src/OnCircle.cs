/*
 * Wraps a native ON_Circle so managed code can build, query, move and convert circles. Each
 * instance holds two pointers to the same native object. Queries read through m_cptr. Writes go
 * through m_ptr, which is null for a read-only view, so writes on such a view throw
 * ConstException. m_bDoDelete decides whether Dispose destroys and frees the native circle, and
 * m_pOwnerObject keeps a reference to the object whose memory a borrowed pointer lives in. The
 * public constructors allocate a circle that this wrapper owns, while WrapNativePointer and the
 * internal constructors attach to memory allocated elsewhere.
 */
namespace MIROZO.OpenNURBS {
	using System;
	using System.Runtime.InteropServices;

	public class OnCircle : IDisposable, IOnCircle {
		/// <summary>
		/// Writable pointer. When it is null the wrapper is read-only, and every setter and
		/// mutating method checks it and throws ConstException. It is also the only pointer that
		/// disposal ever destroys and frees.
		/// </summary>
		internal unsafe ON_Circle* m_ptr;
		/// <summary>
		/// Read pointer, used by the query methods and InternalPointer. It equals m_ptr for a
		/// writable wrapper and is set alone for a const view.
		/// </summary>
		internal unsafe ON_Circle* m_cptr;
		/// <summary>
		/// Holds the object whose native memory a borrowed pointer points into, so that object
		/// stays reachable for as long as this wrapper is.
		/// </summary>
		internal object m_pOwnerObject;
		/// <summary>
		/// When true, disposal runs ON_Circle_Dtor and Module1.delete on m_ptr. Wrappers over
		/// borrowed memory normally set it to false.
		/// </summary>
		internal bool m_bDoDelete;
		public unsafe OnCircle(IOn3dPoint P, IOn3dPoint Q, IOn3dPoint R) {
			// Set first so that the circle built below is owned by this wrapper and freed by
			// Dispose.
			m_bDoDelete = true;
			ON_Circle* tmpThis;
			ON_3dPoint* tmpArg1;
			ON_3dPoint* tmpArg2;
			ON_3dPoint* tmpArg3;
			// Each argument must be the concrete On3dPoint, or the cast throws
			// InvalidCastException. A null argument throws NullReferenceException when its pointer
			// is read.
			tmpArg1 = (ON_3dPoint*)((On3dPoint)P).constPointer;
			tmpArg2 = (ON_3dPoint*)((On3dPoint)Q).constPointer;
			tmpArg3 = (ON_3dPoint*)((On3dPoint)R).constPointer;
			// Allocates 136 raw bytes with Module1.@new. ON_Circle_New then constructs the circle
			// in that memory and returns the pointer, which is stored in both m_ptr and m_cptr
			// below.
			ON_Circle* local1 = (ON_Circle*)MIROZO.OpenNURBS.Module1.@new(136);
			// flag1 becomes true only after construction returns. If ON_Circle_New throws, the
			// finally block frees the raw bytes instead of leaking them; on success the memory
			// belongs to this wrapper. Every constructor below repeats this pattern.
			bool flag1 = false;
			try {
				if (local1 != null) {
					tmpThis = Module1.ON_Circle_New(local1, tmpArg1, tmpArg2, tmpArg3);
					flag1 = true;
				} else {
					// A null allocation leaves both pointers null. Writes on this wrapper then
					// throw ConstException and Dispose frees nothing.
					tmpThis = null;
					flag1 = true;
				}
			} finally {
				if (!flag1) {
					Module1.delete(local1);
				}
			}
			m_ptr = tmpThis;
			m_cptr = tmpThis;
		}
		/// <summary>
		/// Same allocation pattern as the 3D form, but the 2D points supply their m_cptr field
		/// rather than constPointer.
		/// </summary>
		public unsafe OnCircle(IOn2dPoint P, IOn2dPoint Q, IOn2dPoint R) {
			m_bDoDelete = true;
			ON_Circle* tmpThis;
			ON_2dPoint* tmpArg1;
			ON_2dPoint* tmpArg2;
			ON_2dPoint* tmpArg3;
			tmpArg1 = (ON_2dPoint*)((On2dPoint)P).m_cptr;
			tmpArg2 = (ON_2dPoint*)((On2dPoint)Q).m_cptr;
			tmpArg3 = (ON_2dPoint*)((On2dPoint)R).m_cptr;
			ON_Circle* local1 = (ON_Circle*)MIROZO.OpenNURBS.Module1.@new(136);
			bool flag1 = false;
			try {
				if (local1 != null) {
					tmpThis = Module1.ON_Circle_New(local1, tmpArg1, tmpArg2, tmpArg3);
					flag1 = true;
				} else {
					tmpThis = null;
					flag1 = true;
				}
			} finally {
				if (!flag1) {
					Module1.delete(local1);
				}
			}
			m_ptr = tmpThis;
			m_cptr = tmpThis;
		}
		/// <summary>
		/// Builds an owned circle from a plane, a center point and a radius, all handed unchanged
		/// to ON_Circle_New.
		/// </summary>
		public unsafe OnCircle(IOnPlane plane, IOn3dPoint center, double radius) {
			m_bDoDelete = true;
			ON_Circle* tmpThis;
			ON_Plane* tmpArg1;
			ON_3dPoint* tmpArg2;
			tmpArg1 = (ON_Plane*)((OnPlane)plane).m_cptr;
			tmpArg2 = (ON_3dPoint*)((On3dPoint)center).constPointer;
			ON_Circle* local1 = (ON_Circle*)MIROZO.OpenNURBS.Module1.@new(136);
			bool flag1 = false;
			try {
				if (local1 != null) {
					tmpThis = Module1.ON_Circle_New(local1, tmpArg1, tmpArg2, radius);
					flag1 = true;
				} else {
					tmpThis = null;
					flag1 = true;
				}
			} finally {
				if (!flag1) {
					Module1.delete(local1);
				}
			}
			m_ptr = tmpThis;
			m_cptr = tmpThis;
		}
		/// <summary>
		/// Uses the ON_Circle_New overload that takes no plane, only a center and a radius.
		/// </summary>
		public unsafe OnCircle(IOn3dPoint center, double radius) {
			m_bDoDelete = true;
			ON_Circle* tmpThis;
			ON_3dPoint* tmpArg1;
			tmpArg1 = (ON_3dPoint*)((On3dPoint)center).constPointer;
			ON_Circle* local1 = (ON_Circle*)MIROZO.OpenNURBS.Module1.@new(136);
			bool flag1 = false;
			try {
				if (local1 != null) {
					tmpThis = Module1.ON_Circle_New(local1, tmpArg1, radius);
					flag1 = true;
				} else {
					tmpThis = null;
					flag1 = true;
				}
			} finally {
				if (!flag1) {
					Module1.delete(local1);
				}
			}
			m_ptr = tmpThis;
			m_cptr = tmpThis;
		}
		public unsafe OnCircle(IOnPlane plane, double radius) {
			m_bDoDelete = true;
			ON_Circle* tmpThis;
			ON_Plane* tmpArg1;
			tmpArg1 = (ON_Plane*)((OnPlane)plane).m_cptr;
			ON_Circle* local1 = (ON_Circle*)MIROZO.OpenNURBS.Module1.@new(136);
			bool flag1 = false;
			try {
				if (local1 != null) {
					tmpThis = Module1.ON_Circle_New(local1, tmpArg1, radius);
					flag1 = true;
				} else {
					tmpThis = null;
					flag1 = true;
				}
			} finally {
				if (!flag1) {
					Module1.delete(local1);
				}
			}
			m_ptr = tmpThis;
			m_cptr = tmpThis;
		}
		/// <summary>
		/// Calls ON_Circle_New with no geometry, so the starting values come from the native
		/// constructor.
		/// </summary>
		public unsafe OnCircle() {
			m_bDoDelete = true;
			ON_Circle* tmpThis;
			ON_Circle* local1 = (ON_Circle*)MIROZO.OpenNURBS.Module1.@new(136);
			bool flag1 = false;
			try {
				if (local1 != null) {
					tmpThis = Module1.ON_Circle_New(local1);
					flag1 = true;
				} else {
					tmpThis = null;
					flag1 = true;
				}
			} finally {
				if (!flag1) {
					Module1.delete(local1);
				}
			}
			m_ptr = tmpThis;
			m_cptr = tmpThis;
		}
		/// <summary>
		/// Leaves both pointers null and m_bDoDelete false. This is the only state in which
		/// SetNativePointers will attach a pointer later.
		/// </summary>
		protected unsafe OnCircle(System.ValueType s) {
			m_ptr = null;
			m_cptr = null;
		}
		/// <summary>
		/// Read-only view of borrowed memory. m_ptr stays null, so every write throws
		/// ConstException, and m_bDoDelete is false, so disposal never frees the memory.
		/// </summary>
		internal unsafe OnCircle(ON_Circle* ptr, object owner) {
			m_cptr = (ON_Circle*)ptr;
			m_ptr = null;
			m_bDoDelete = false;
			m_pOwnerObject = owner;
		}
		/// <summary>
		/// Writable wrapper over an existing circle. handleDelete decides whether Dispose frees it,
		/// and no owner is recorded.
		/// </summary>
		internal unsafe OnCircle(ON_Circle* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete) {
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = null;
		}
		/// <summary>
		/// Writable wrapper that also records the owner whose memory the pointer lives in.
		/// </summary>
		internal unsafe OnCircle(ON_Circle* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner) {
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = owner;
		}
		/// <summary>
		/// After this call, disposal only clears the pointers and leaves the native circle for
		/// another holder to free.
		/// </summary>
		internal virtual void ReleaseOwnership() {
			m_bDoDelete = false;
		}
		/// <summary>
		/// Lets the read and write pointers differ. Passing null for ptr makes the wrapper
		/// read-only without changing m_bDoDelete.
		/// </summary>
		internal unsafe void SetPointers(ON_Circle* cptr, ON_Circle* ptr) {
			m_cptr = (ON_Circle*)cptr;
			m_ptr = ptr;
		}
		protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on) {
			m_bDoDelete = on;
		}

		/// <summary>
		/// Attaches a native pointer only when the wrapper has none and ptr is nonzero; otherwise
		/// it returns false. For example, after the protected constructor, a call with bConstOnly
		/// true sets only m_cptr, so reads work and writes throw. A second call then returns false
		/// because m_cptr is no longer null.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly) {
			if (((null == m_cptr) && (null == m_ptr)) && (ptr != System.IntPtr.Zero)) {
				m_cptr = (ON_Circle*)ptr.ToPointer();
				if (!bConstOnly) {
					m_ptr = (ON_Circle*)ptr.ToPointer();
				}
				return true;
			}
			return false;
		}
		protected void SetOwnerReference(object owner) {
			m_pOwnerObject = owner;
		}
		/// <summary>
		/// Exposes the read pointer, which is zero for an empty or disposed wrapper.
		/// </summary>
		public unsafe System.IntPtr InternalPointer {
			get {
				System.IntPtr tmpThis;
				tmpThis = new System.IntPtr((void*)m_cptr);
				return tmpThis;
			}
		}
		/// <summary>
		/// Destroys and frees m_ptr only when it is non-null, owned, and Module1.g_InShutDown is
		/// false. The pointers are cleared in every case, so a second call frees nothing.
		/// </summary>
		private unsafe void DisposeNative() {
			if ((((ON_Circle*)m_ptr) != null) && (m_bDoDelete && !Module1.g_InShutDown)) {
				Module1.ON_Circle_Dtor(((ON_Circle*)m_ptr));
				Module1.delete(((ON_Circle*)m_ptr));
			}
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
			GC.SuppressFinalize(this);
		}
		/// <summary>
		/// Same teardown as DisposeNative, without suppressing finalization. Dispose(false) calls
		/// it.
		/// </summary>
		private unsafe void FinalizeNative() {
			if ((((ON_Circle*)m_ptr) != null) && (m_bDoDelete && !Module1.g_InShutDown)) {
				Module1.ON_Circle_Dtor(((ON_Circle*)m_ptr));
				Module1.delete(((ON_Circle*)m_ptr));
			}
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
		}
		/// <summary>
		/// A const wrap drops doDelete and keeps the owner, so the wrapper never frees that memory.
		/// </summary>
		public static unsafe OnCircle WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner) {
			if (ptr == System.IntPtr.Zero) {
				return null;
			}
			if (isConst) {
				return new OnCircle((ON_Circle*)ptr.ToPointer(), owner);
			} else {
				return new OnCircle((ON_Circle*)ptr.ToPointer(), doDelete, owner);
			}
		}
		/// <summary>
		/// Same as the four-argument form but records no owner, so the caller has to keep the
		/// native memory alive for the wrapper's lifetime.
		/// </summary>
		public static unsafe OnCircle WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete) {
			if (ptr == System.IntPtr.Zero) {
				return null;
			}
			if (isConst) {
				return new OnCircle((ON_Circle*)ptr.ToPointer(), null);
			} else {
				return new OnCircle((ON_Circle*)ptr.ToPointer(), doDelete, null);
			}
		}

		/// <summary>
		/// The explicit interface form always returns a read-only plane view at the circle's own
		/// address, with this wrapper as owner, even when the circle is writable.
		/// </summary>
		unsafe IOnPlane IOnCircle.plane {
			get {
				OnPlane tmpThis;
				tmpThis = new OnPlane((ON_Plane*)m_cptr, this);
				return tmpThis;
			}
		}
		/// <summary>
		/// Returns a plane wrapper at the same address as the circle. It is read-only when this
		/// wrapper is const. Otherwise it is writable and built with handleDelete false and this
		/// wrapper as owner.
		/// </summary>
		public unsafe OnPlane plane {
			get {
				ON_Circle* tmpThis;
				tmpThis = (ON_Circle*)m_ptr;
				if (null == tmpThis) {
					OnPlane tmpThis2;
					tmpThis2 = new OnPlane(((ON_Plane*)(m_cptr)), this);
					return tmpThis2;
				}
				OnPlane tmpThis3;
				tmpThis3 = new OnPlane(((ON_Plane*)(tmpThis)), false, this);
				return tmpThis3;
			}
		}
		/// <summary>
		/// Reads and writes the double at byte offset 128 of the native circle directly, with no
		/// native call.
		/// </summary>
		public unsafe double radius {
			get {
				return ((double)(*(((double*)(((byte*)m_cptr) + 128)))));
			}
			// The setter needs the writable pointer and throws ConstException on a read-only view.
			set {
				ON_Circle* tmpThis;
				tmpThis = (ON_Circle*)m_ptr;
				if (null == tmpThis) {
					throw new ConstException("OnCircle", "property_radius");
				}
				*((double*)(((byte*)tmpThis) + 128)) = value;
			}
		}

		/// <summary>
		/// Each Create overload needs the writable pointer, rebuilds the existing native circle in
		/// place and returns the native success flag. This one takes a point, its tangent and a
		/// second point.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Create(IOn3dPoint P, IOn3dVector tangent_at_P, IOn3dPoint Q) {
			ON_Circle* tmpThis;
			ON_3dPoint* tmpArg1;
			ON_3dVector* tmpArg2;
			ON_3dPoint* tmpArg3;
			tmpThis = (ON_Circle*)m_ptr;
			if (null == tmpThis) {
				throw new ConstException("OnCircle", "Create");
			}
			tmpArg1 = (ON_3dPoint*)((On3dPoint)P).constPointer;
			tmpArg2 = (ON_3dVector*)((On3dVector)tangent_at_P).m_cptr;
			tmpArg3 = (ON_3dPoint*)((On3dPoint)Q).constPointer;
			bool tmpThis2;
			tmpThis2 = Module1.ON_Circle_Create(tmpThis, tmpArg1, tmpArg2, tmpArg3);
			return tmpThis2;
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Create(IOn2dPoint P, IOn2dVector tangent_at_P, IOn2dPoint Q) {
			ON_Circle* tmpThis;
			ON_2dPoint* tmpArg1;
			ON_2dVector* tmpArg2;
			ON_2dPoint* tmpArg3;
			tmpThis = (ON_Circle*)m_ptr;
			if (null == tmpThis) {
				throw new ConstException("OnCircle", "Create");
			}
			tmpArg1 = (ON_2dPoint*)((On2dPoint)P).m_cptr;
			tmpArg2 = (ON_2dVector*)((On2dVector)tangent_at_P).m_cptr;
			tmpArg3 = (ON_2dPoint*)((On2dPoint)Q).m_cptr;
			bool tmpThis2;
			tmpThis2 = Module1.ON_Circle_Create(tmpThis, tmpArg1, tmpArg2, tmpArg3);
			return tmpThis2;
		}

		/// <summary>
		/// Three-point form. The 2D overload below passes each point's m_cptr instead of
		/// constPointer.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Create(IOn3dPoint P, IOn3dPoint Q, IOn3dPoint R) {
			ON_Circle* tmpThis;
			ON_3dPoint* tmpArg1;
			ON_3dPoint* tmpArg2;
			ON_3dPoint* tmpArg3;
			tmpThis = (ON_Circle*)m_ptr;
			if (null == tmpThis) {
				throw new ConstException("OnCircle", "Create");
			}
			tmpArg1 = (ON_3dPoint*)((On3dPoint)P).constPointer;
			tmpArg2 = (ON_3dPoint*)((On3dPoint)Q).constPointer;
			tmpArg3 = (ON_3dPoint*)((On3dPoint)R).constPointer;
			bool tmpThis2;
			tmpThis2 = Module1.ON_Circle_Create(tmpThis, tmpArg1, tmpArg2, tmpArg3);
			return tmpThis2;
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Create(IOn2dPoint P, IOn2dPoint Q, IOn2dPoint R) {
			ON_Circle* tmpThis;
			ON_2dPoint* tmpArg1;
			ON_2dPoint* tmpArg2;
			ON_2dPoint* tmpArg3;
			tmpThis = (ON_Circle*)m_ptr;
			if (null == tmpThis) {
				throw new ConstException("OnCircle", "Create");
			}
			tmpArg1 = (ON_2dPoint*)((On2dPoint)P).m_cptr;
			tmpArg2 = (ON_2dPoint*)((On2dPoint)Q).m_cptr;
			tmpArg3 = (ON_2dPoint*)((On2dPoint)R).m_cptr;
			bool tmpThis2;
			tmpThis2 = Module1.ON_Circle_Create(tmpThis, tmpArg1, tmpArg2, tmpArg3);
			return tmpThis2;
		}

		/// <summary>
		/// Plane, center and radius form. The two overloads below leave out the plane or the
		/// center, as the matching constructors do.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Create(IOnPlane plane, IOn3dPoint center, double radius) {
			ON_Circle* tmpThis;
			ON_Plane* tmpArg1;
			ON_3dPoint* tmpArg2;
			tmpThis = (ON_Circle*)m_ptr;
			if (null == tmpThis) {
				throw new ConstException("OnCircle", "Create");
			}
			tmpArg1 = (ON_Plane*)((OnPlane)plane).m_cptr;
			tmpArg2 = (ON_3dPoint*)((On3dPoint)center).constPointer;
			bool tmpThis2;
			tmpThis2 = Module1.ON_Circle_Create(tmpThis, tmpArg1, tmpArg2, radius);
			return tmpThis2;
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Create(IOn3dPoint center, double radius) {
			ON_Circle* tmpThis;
			ON_3dPoint* tmpArg1;
			tmpThis = (ON_Circle*)m_ptr;
			if (null == tmpThis) {
				throw new ConstException("OnCircle", "Create");
			}
			tmpArg1 = (ON_3dPoint*)((On3dPoint)center).constPointer;
			bool tmpThis2;
			tmpThis2 = Module1.ON_Circle_Create(tmpThis, tmpArg1, radius);
			return tmpThis2;
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Create(IOnPlane plane, double radius) {
			ON_Circle* tmpThis;
			ON_Plane* tmpArg1;
			tmpThis = (ON_Circle*)m_ptr;
			if (null == tmpThis) {
				throw new ConstException("OnCircle", "Create");
			}
			tmpArg1 = (ON_Plane*)((OnPlane)plane).m_cptr;
			bool tmpThis2;
			tmpThis2 = Module1.ON_Circle_Create(tmpThis, tmpArg1, radius);
			return tmpThis2;
		}

		/// <summary>
		/// Queries from here on read through m_cptr, so they also work on read-only views.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public virtual unsafe bool IsValid() {
			ON_Circle* tmpThis;
			tmpThis = (ON_Circle*)m_cptr;
			bool tmpThis2;
			tmpThis2 = Module1.ON_Circle_IsValid(tmpThis);
			return tmpThis2;
		}
		/// <summary>
		/// Supplies OnUtil.On_ZERO_TOLERANCE as the tolerance; the next overload takes the
		/// tolerance from the caller.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool IsInPlane(IOnPlane arg1) {
			ON_Circle* tmpThis;
			ON_Plane* tmpArg1;
			tmpThis = (ON_Circle*)m_cptr;
			tmpArg1 = (ON_Plane*)((OnPlane)arg1).m_cptr;
			bool tmpThis2;
			tmpThis2 = Module1.ON_Circle_IsInPlane(tmpThis, tmpArg1, OnUtil.On_ZERO_TOLERANCE);
			return tmpThis2;
		}
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool IsInPlane(IOnPlane arg1, double arg2) {
			ON_Circle* tmpThis;
			ON_Plane* tmpArg1;
			tmpThis = (ON_Circle*)m_cptr;
			tmpArg1 = (ON_Plane*)((OnPlane)arg1).m_cptr;
			bool tmpThis2;
			tmpThis2 = Module1.ON_Circle_IsInPlane(tmpThis, tmpArg1, arg2);
			return tmpThis2;
		}
		public unsafe double Diameter() {
			ON_Circle* tmpThis;
			tmpThis = (ON_Circle*)m_cptr;
			double tmpThis2;
			tmpThis2 = Module1.ON_Circle_Diameter(tmpThis);
			return tmpThis2;
		}
		public unsafe double Circumference() {
			ON_Circle* tmpThis;
			tmpThis = (ON_Circle*)m_cptr;
			double tmpThis2;
			tmpThis2 = Module1.ON_Circle_Circumference(tmpThis);
			return tmpThis2;
		}
		/// <summary>
		/// Wraps the pointer returned by ON_Circle_Center in an On3dPoint and passes this circle as
		/// its owner.
		/// </summary>
		public unsafe IOn3dPoint Center() {
			ON_Circle* tmpThis;
			tmpThis = (ON_Circle*)m_cptr;
			ON_3dPoint* local1;
			local1 = Module1.ON_Circle_Center(tmpThis);
			On3dPoint tmpThis2;
			tmpThis2 = new On3dPoint(local1, this);
			return tmpThis2;
		}
		/// <summary>
		/// Like Center, wraps the returned native vector and passes this circle as owner.
		/// </summary>
		public unsafe IOn3dVector Normal() {
			ON_Circle* tmpThis;
			tmpThis = (ON_Circle*)m_cptr;
			ON_3dVector* local1;
			local1 = Module1.ON_Circle_Normal(tmpThis);
			On3dVector tmpThis2;
			tmpThis2 = new On3dVector(local1, this);
			return tmpThis2;
		}

		/// <summary>
		/// Fills the caller's box through its m_ptr, with the grow flag 0 and no transform. The
		/// OnBoundingBox reference itself is left unchanged.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public virtual unsafe bool GetTightBoundingBox(ref OnBoundingBox tight_bbox) {
			ON_Circle* tmpThis;
			ON_BoundingBox* tmpArg1;
			tmpThis = (ON_Circle*)m_cptr;
			tmpArg1 = (ON_BoundingBox*)tight_bbox.m_ptr;
			bool tmpThis2;
			tmpThis2 = Module1.ON_Circle_GetTightBoundingBox(tmpThis, tmpArg1, 0, null);
			return tmpThis2;
		}

		/// <summary>
		/// bGrowBox is forwarded unchanged as an int, still with no transform.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public virtual unsafe bool GetTightBoundingBox(ref OnBoundingBox tight_bbox, int bGrowBox) {
			ON_Circle* tmpThis;
			ON_BoundingBox* tmpArg1;
			tmpThis = (ON_Circle*)m_cptr;
			tmpArg1 = (ON_BoundingBox*)tight_bbox.m_ptr;
			bool tmpThis2;
			tmpThis2 = Module1.ON_Circle_GetTightBoundingBox(tmpThis, tmpArg1, bGrowBox, null);
			return tmpThis2;
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual unsafe bool GetTightBoundingBox(ref OnBoundingBox tight_bbox, int bGrowBox, IOnXform xform) {
			ON_Circle* tmpThis;
			ON_Xform* tmpArg3;
			OnXform local1;
			ON_BoundingBox* tmpArg1;
			tmpThis = (ON_Circle*)m_cptr;
			tmpArg1 = (ON_BoundingBox*)tight_bbox.m_ptr;
			local1 = (OnXform)xform;
			// A null xform passes a null transform pointer, as the shorter overloads do. A
			// non-null xform must be the concrete OnXform.
			tmpArg3 = null;
			if (local1 != null) {
				tmpArg3 = (ON_Xform*)local1.m_cptr;
			}
			bool tmpThis2;
			tmpThis2 = Module1.ON_Circle_GetTightBoundingBox(tmpThis, tmpArg1, bGrowBox, tmpArg3);
			return tmpThis2;
		}
		/// <summary>
		/// Transform, Rotate, Translate and Reverse change the circle in place, so each needs the
		/// writable pointer and throws ConstException on a read-only view.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Transform(IOnXform arg1) {
			ON_Circle* tmpThis;
			ON_Xform* tmpArg1;
			tmpThis = (ON_Circle*)m_ptr;
			if (null == tmpThis) {
				throw new ConstException("OnCircle", "Transform");
			}
			tmpArg1 = (ON_Xform*)((OnXform)arg1).m_cptr;
			bool tmpThis2;
			tmpThis2 = Module1.ON_Circle_Transform(tmpThis, tmpArg1);
			return tmpThis2;
		}
		public unsafe double EquationAt(IOn2dPoint plane_point) {
			ON_Circle* tmpThis;
			ON_2dPoint* tmpArg1;
			tmpThis = (ON_Circle*)m_cptr;
			tmpArg1 = (ON_2dPoint*)((On2dPoint)plane_point).m_cptr;
			double tmpThis2;
			tmpThis2 = Module1.ON_Circle_EquationAt(tmpThis, tmpArg1);
			return tmpThis2;
		}

		/// <summary>
		/// Angle form. The overloads below take the angle as a precomputed sine and cosine pair,
		/// and the last two leave out the center of rotation.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Rotate(double angle_in_radians, IOn3dVector axis_of_rotation, IOn3dPoint center_of_rotation) {
			ON_Circle* tmpThis;
			ON_3dVector* tmpArg2;
			ON_3dPoint* tmpArg3;
			tmpThis = (ON_Circle*)m_ptr;
			if (null == tmpThis) {
				throw new ConstException("OnCircle", "Rotate");
			}
			tmpArg2 = (ON_3dVector*)((On3dVector)axis_of_rotation).m_cptr;
			tmpArg3 = (ON_3dPoint*)((On3dPoint)center_of_rotation).constPointer;
			bool tmpThis2;
			tmpThis2 = Module1.ON_Circle_Rotate(tmpThis, angle_in_radians, tmpArg2, tmpArg3);
			return tmpThis2;
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Rotate(double sin_angle, double cos_angle, IOn3dVector axis_of_rotation, IOn3dPoint center_of_rotation) {
			ON_Circle* tmpThis;
			ON_3dVector* tmpArg3;
			ON_3dPoint* tmpArg4;
			tmpThis = (ON_Circle*)m_ptr;
			if (null == tmpThis) {
				throw new ConstException("OnCircle", "Rotate");
			}
			tmpArg3 = (ON_3dVector*)((On3dVector)axis_of_rotation).m_cptr;
			tmpArg4 = (ON_3dPoint*)((On3dPoint)center_of_rotation).constPointer;
			bool tmpThis2;
			tmpThis2 = Module1.ON_Circle_Rotate(tmpThis, sin_angle, cos_angle, tmpArg3, tmpArg4);
			return tmpThis2;
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Rotate(double angle_in_radians, IOn3dVector axis_of_rotation) {
			ON_Circle* tmpThis;
			ON_3dVector* tmpArg2;
			tmpThis = (ON_Circle*)m_ptr;
			if (null == tmpThis) {
				throw new ConstException("OnCircle", "Rotate");
			}
			tmpArg2 = (ON_3dVector*)((On3dVector)axis_of_rotation).m_cptr;
			bool tmpThis2;
			tmpThis2 = Module1.ON_Circle_Rotate(tmpThis, angle_in_radians, tmpArg2);
			return tmpThis2;
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Rotate(double sin_angle, double cos_angle, IOn3dVector axis_of_rotation) {
			ON_Circle* tmpThis;
			ON_3dVector* tmpArg3;
			tmpThis = (ON_Circle*)m_ptr;
			if (null == tmpThis) {
				throw new ConstException("OnCircle", "Rotate");
			}
			tmpArg3 = (ON_3dVector*)((On3dVector)axis_of_rotation).m_cptr;
			bool tmpThis2;
			tmpThis2 = Module1.ON_Circle_Rotate(tmpThis, sin_angle, cos_angle, tmpArg3);
			return tmpThis2;
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Translate(IOn3dVector delta) {
			ON_Circle* tmpThis;
			ON_3dVector* tmpArg1;
			tmpThis = (ON_Circle*)m_ptr;
			if (null == tmpThis) {
				throw new ConstException("OnCircle", "Translate");
			}
			tmpArg1 = (ON_3dVector*)((On3dVector)delta).m_cptr;
			bool tmpThis2;
			tmpThis2 = Module1.ON_Circle_Translate(tmpThis, tmpArg1);
			return tmpThis2;
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Reverse() {
			ON_Circle* tmpThis;
			tmpThis = (ON_Circle*)m_ptr;
			if (null == tmpThis) {
				throw new ConstException("OnCircle", "Reverse");
			}
			bool tmpThis2;
			tmpThis2 = Module1.ON_Circle_Reverse(tmpThis);
			return tmpThis2;
		}
		/// <summary>
		/// Fills the caller's curve through its m_ptr and returns the native int result unchanged.
		/// </summary>
		public virtual unsafe int GetNurbForm(ref OnNurbsCurve nurbs_curve) {
			ON_Circle* tmpThis;
			ON_NurbsCurve* tmpArg1;
			tmpThis = (ON_Circle*)m_cptr;
			tmpArg1 = (ON_NurbsCurve*)nurbs_curve.m_ptr;
			int tmpThis2;
			tmpThis2 = Module1.ON_Circle_GetNurbForm(tmpThis, tmpArg1);
			return tmpThis2;
		}
		/// <summary>
		/// true comes from Dispose and runs DisposeNative. false runs FinalizeNative, which does
		/// not call GC.SuppressFinalize.
		/// </summary>
		protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing) {
			if (disposing) {
				DisposeNative();
			} else {
				FinalizeNative();
			}
		}
		public void Dispose() {
			Dispose(true);
			GC.SuppressFinalize(this);
		}

		/// <summary>
		/// Each method below creates a new managed result object, reads the circle through m_cptr,
		/// and lets the native call fill the result through its m_ptr.
		/// </summary>
		public unsafe OnBoundingBox BoundingBox()
		{
			OnBoundingBox rc = new OnBoundingBox();
			Module1.ON_Circle_BoundingBox(m_cptr, rc.m_ptr);
			return rc;
		}

		public unsafe On3dPoint PointAt(double t)
		{
			On3dPoint rc = new On3dPoint();
			Module1.ON_Circle_PointAt(m_cptr, t, rc.m_ptr);
			return rc;
		}

		public unsafe On3dVector DerivativeAt(int derivative, double t)
		{
			On3dVector rc = new On3dVector();
			Module1.ON_Circle_DerivativeAt(m_cptr, derivative, t, rc.m_ptr);
			return rc;
		}

		public unsafe On3dVector TangentAt(double t)
		{
			On3dVector rc = new On3dVector();
			Module1.ON_Circle_TangentAt(m_cptr, t, rc.m_ptr);
			return rc;
		}

		/// <summary>
		/// A null point reaches the native call as a null pointer instead of throwing here.
		/// </summary>
		public unsafe On3dPoint ClosestPointTo(IOn3dPoint point)
		{
			On3dPoint rc = new On3dPoint();
			Module1.ON_Circle_ClosestPointTo(m_cptr, point == null ? null : ((On3dPoint)point).constPointer, rc.m_ptr);
			return rc;
		}

		/// <summary>
		/// Writes the found parameter into t and returns the native success flag.
		/// </summary>
		public unsafe bool ClosestPointTo(IOn3dPoint point, ref double t)
		{
			return Module1.ON_Circle_ClosestPointTo(m_cptr, point == null ? null : ((On3dPoint)point).constPointer, ref t);
		}

		public unsafe On2dVector GradientAt(IOn2dPoint plane_point)
		{
			On2dVector rc = new On2dVector();
			Module1.ON_Circle_GradientAt(m_cptr, plane_point == null ? null : ((On2dPoint)plane_point).m_cptr, rc.m_ptr);
			return rc;
		}

		/// <summary>
		/// These two convert between NURBS-form and radian parameters through native calls. Each
		/// writes the result into its ref argument and returns the native success flag.
		/// </summary>
		public unsafe bool GetRadianFromNurbFormParameter(double nurbs_parameter, ref double circle_radians_parameter)
		{
			return Module1.ON_Circle_GetRadianFromNurbFormParameter(m_cptr, nurbs_parameter, ref circle_radians_parameter);
		}

		public unsafe bool GetNurbFormParameterFromRadian(double circle_radians_parameter, ref double nurbs_parameter)
		{
			return Module1.ON_Circle_GetNurbFormParameterFromRadian(m_cptr, circle_radians_parameter, ref nurbs_parameter);
		}
	}
}
