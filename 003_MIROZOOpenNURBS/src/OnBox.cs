/*
 * Wraps a native ON_Box through two pointers: m_cptr for reads, and m_ptr for writes. In const
 * wraps m_ptr is null, so every mutating method throws ConstException. The public constructors
 * allocate and construct a native box that the wrapper owns and frees on dispose. The internal
 * constructors and WrapNativePointer attach to existing memory and take ownership only when a flag
 * says so. The plane and interval properties return wrappers that point into this box's own memory
 * and name this object as their owner. Queries call Module1 on m_cptr and return results in new
 * On3dPoint or OnBoundingBox wrappers.
 */
namespace MIROZO.OpenNURBS
{
	public class OnBox : IOnBox, System.IDisposable
	{
		/// <summary>
		/// The writable pointer. It is null when the wrapper is a read-only view, and every
		/// mutating method tests it before calling native code.
		/// </summary>
		internal unsafe ON_Box* m_ptr;
		/// <summary>
		/// The read pointer used by all queries. It is set in every attached state, const views
		/// included.
		/// </summary>
		internal unsafe ON_Box* m_cptr;
		/// <summary>
		/// Held only as a reference, so that the object owning the native memory stays reachable
		/// while this view is alive.
		/// </summary>
		internal object m_pOwnerObject;
		/// <summary>
		/// Dispose runs the native destructor and frees the memory only when this is true and m_ptr
		/// is non-null.
		/// </summary>
		internal bool m_bDoDelete;
		public unsafe OnBox(IOnBoundingBox bbox)
		{
			m_bDoDelete = true;
			ON_Box* box = null;
			// bbox must be the concrete OnBoundingBox class; any other implementation of the
			// interface fails this cast with InvalidCastException.
			ON_BoundingBox* source = ((MIROZO.OpenNURBS.OnBoundingBox)(object)bbox).m_cptr;
			// Raw storage is allocated first and the box is constructed in place. The interval
			// offsets used below (128, 144, 160) are 16 bytes apart, and the last one ends at 176,
			// the size requested here.
			ON_Box* memory = (ON_Box*)Module1.@new(176u);
			bool constructed = false;
			try
			{
				// If the allocation returns null, box stays null and the wrapper ends up with both
				// pointers null.
				if (memory != null)
				{
					box = Module1.ON_Box_New(memory, source);
				}
				constructed = true;
			}
			finally
			{
				// constructed is still false only if ON_Box_New threw. In that case the raw block
				// is freed here so it does not leak, and the exception propagates.
				if (!constructed)
				{
					Module1.delete((void*)memory);
				}
			}
			m_ptr = box;
			m_cptr = box;
		}
		public unsafe OnBox()
		{
			m_bDoDelete = true;
			ON_Box* box = null;
			ON_Box* memory = (ON_Box*)Module1.@new(176u);
			bool constructed = false;
			try
			{
				if (memory != null)
				{
					box = Module1.ON_Box_New(memory);
				}
				constructed = true;
			}
			finally
			{
				if (!constructed)
				{
					Module1.delete((void*)memory);
				}
			}
			m_ptr = box;
			m_cptr = box;
		}
		/// <summary>
		/// Leaves both pointers null. This pairs with SetNativePointers, which accepts a pointer
		/// only while both pointers are null.
		/// </summary>
		protected unsafe OnBox(System.ValueType s)
		{
			m_ptr = null;
			m_cptr = null;
		}
		/// <summary>
		/// Const view: m_ptr stays null, so this wrapper never mutates or frees the box, and owner
		/// keeps the real owner alive.
		/// </summary>
		internal unsafe OnBox(ON_Box* ptr, object owner)
		{
			m_cptr = ptr;
			m_ptr = null;
			m_bDoDelete = false;
			m_pOwnerObject = owner;
		}
		internal unsafe OnBox(ON_Box* ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool handleDelete)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = null;
		}
		internal unsafe OnBox(ON_Box* ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool handleDelete, object owner)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = owner;
		}
		/// <summary>
		/// After this call, dispose still clears the pointers but leaves the native box alive for
		/// whoever owns it now.
		/// </summary>
		internal virtual void ReleaseOwnership()
		{
			m_bDoDelete = false;
		}
		internal unsafe void SetPointers(ON_Box* cptr, ON_Box* ptr)
		{
			m_cptr = cptr;
			m_ptr = ptr;
		}
		protected void SetDoDeleteFlag([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool on)
		{
			m_bDoDelete = on;
		}
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		protected unsafe bool SetNativePointers(System.IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool bConstOnly)
		{
			// Attaches only when the wrapper is empty and the pointer is nonzero. For example, a
			// wrapper that already holds memory returns false and keeps its pointers. When
			// bConstOnly is true only m_cptr is set, which gives a read-only view.
			if (!(0 != (nint)m_cptr) && !(0 != (nint)m_ptr) && !(ptr == System.IntPtr.Zero))
			{
				m_cptr = (ON_Box*)ptr.ToPointer();
				if (!bConstOnly)
				{
					m_ptr = (ON_Box*)ptr.ToPointer();
				}
				return true;
			}
			return false;
		}
		protected void SetOwnerReference(object owner)
		{
			m_pOwnerObject = owner;
		}
		public unsafe nint InternalPointer
		{
			get
			{
				// Exposes the read pointer, so const views report their address too; after dispose
				// the value is zero.
				nint pointer = new System.IntPtr((void*)m_cptr);
				return pointer;
			}
		}
		private unsafe void DisposeNative()
		{
			ON_Box* box;
			ON_Box* owned = m_ptr;
			// Frees only memory this wrapper owns, and skips native destruction whenever
			// Module1.g_InShutDown is set. The pointers are cleared in every case, so a second
			// Dispose finds m_ptr null and does nothing.
			if (owned != null && m_bDoDelete && !Module1.g_InShutDown)
			{
				box = owned;
				Module1.ON_Box_Dtor(box);
				Module1.delete((void*)box);
			}
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
			System.GC.SuppressFinalize((object)this);
		}
		/// <summary>
		/// Same teardown as DisposeNative but without the SuppressFinalize call; it is reached
		/// through Dispose(false).
		/// </summary>
		private unsafe void FinalizeNative()
		{
			ON_Box* box;
			ON_Box* owned = m_ptr;
			if (owned != null && m_bDoDelete && !Module1.g_InShutDown)
			{
				box = owned;
				Module1.ON_Box_Dtor(box);
				Module1.delete((void*)box);
			}
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
		}
		/// <summary>
		/// A zero pointer yields null. A const wrap ignores doDelete and is never freed
		/// by the wrapper.
		/// </summary>
		public static unsafe OnBox WrapNativePointer(System.IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool isConst, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool doDelete, object owner)
		{
			if (ptr == System.IntPtr.Zero)
			{
				return null;
			}
			if (isConst)
			{
				// The const path uses the owner-only constructor, so the doDelete argument is
				// dropped.
				return new MIROZO.OpenNURBS.OnBox((ON_Box*)ptr.ToPointer(), owner);
			}
			return new MIROZO.OpenNURBS.OnBox((ON_Box*)ptr.ToPointer(), doDelete, owner);
		}
		public static unsafe OnBox WrapNativePointer(System.IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool isConst, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool doDelete)
		{
			if (ptr == System.IntPtr.Zero)
			{
				return null;
			}
			if (isConst)
			{
				return new MIROZO.OpenNURBS.OnBox((ON_Box*)ptr.ToPointer(), (object)null);
			}
			return new MIROZO.OpenNURBS.OnBox((ON_Box*)ptr.ToPointer(), doDelete, (object)null);
		}
		unsafe MIROZO.OpenNURBS.IOnPlane MIROZO.OpenNURBS.IOnBox.plane
		{
			get
			{
				// The interface getter always returns a read-only view, even for a writable box.
				// The plane sits at the start of the box memory, so m_cptr itself is cast.
				return new MIROZO.OpenNURBS.OnPlane((ON_Plane*)m_cptr, (object)this);
			}
		}
		public unsafe MIROZO.OpenNURBS.OnPlane plane
		{
			get
			{
				// A writable box hands out a writable plane that shares its memory, with doDelete
				// false so that only this box frees it. A const box falls back to a read-only
				// plane.
				ON_Box* box = m_ptr;
				if (!(0 != (nint)box))
				{
					return new MIROZO.OpenNURBS.OnPlane((ON_Plane*)m_cptr, (object)this);
				}
				return new MIROZO.OpenNURBS.OnPlane((ON_Plane*)box, false, (object)this);
			}
		}
		unsafe MIROZO.OpenNURBS.IOnInterval MIROZO.OpenNURBS.IOnBox.XInterval
		{
			get
			{
				// The X, Y and Z intervals sit at byte offsets 128, 144 and 160 inside the box.
				return new MIROZO.OpenNURBS.OnInterval((ON_Interval*)((nint)m_cptr + 128), (object)this);
			}
		}
		public unsafe MIROZO.OpenNURBS.OnInterval XInterval
		{
			get
			{
				ON_Box* box = m_ptr;
				if (!(0 != (nint)box))
				{
					return new MIROZO.OpenNURBS.OnInterval((ON_Interval*)((nint)m_cptr + 128), (object)this);
				}
				// Same writable-or-const choice as plane, at the X interval offset; edits made
				// through the result change this box.
				return new MIROZO.OpenNURBS.OnInterval((ON_Interval*)((nint)box + 128), false, (object)this);
			}
		}
		unsafe MIROZO.OpenNURBS.IOnInterval MIROZO.OpenNURBS.IOnBox.YInterval
		{
			get
			{
				return new MIROZO.OpenNURBS.OnInterval((ON_Interval*)((nint)m_cptr + 144), (object)this);
			}
		}
		public unsafe MIROZO.OpenNURBS.OnInterval YInterval
		{
			get
			{
				ON_Box* box = m_ptr;
				if (!(0 != (nint)box))
				{
					return new MIROZO.OpenNURBS.OnInterval((ON_Interval*)((nint)m_cptr + 144), (object)this);
				}
				return new MIROZO.OpenNURBS.OnInterval((ON_Interval*)((nint)box + 144), false, (object)this);
			}
		}
		unsafe MIROZO.OpenNURBS.IOnInterval MIROZO.OpenNURBS.IOnBox.ZInterval
		{
			get
			{
				return new MIROZO.OpenNURBS.OnInterval((ON_Interval*)((nint)m_cptr + 160), (object)this);
			}
		}
		public unsafe MIROZO.OpenNURBS.OnInterval ZInterval
		{
			get
			{
				ON_Box* box = m_ptr;
				if (!(0 != (nint)box))
				{
					return new MIROZO.OpenNURBS.OnInterval((ON_Interval*)((nint)m_cptr + 160), (object)this);
				}
				return new MIROZO.OpenNURBS.OnInterval((ON_Interval*)((nint)box + 160), false, (object)this);
			}
		}
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public unsafe bool IsValid()
		{
			return Module1.ON_Box_IsValid(m_cptr);
		}
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public unsafe bool Create(MIROZO.OpenNURBS.IOnBoundingBox bbox)
		{
			ON_Box* box = m_ptr;
			if (!(0 != (nint)box))
			{
				// Create, Destroy, Rotate, Translate and Transform all reject const wraps with
				// ConstException before touching native memory.
				throw new ConstException("OnBox", "Create");
			}
			ON_BoundingBox* source = ((MIROZO.OpenNURBS.OnBoundingBox)(object)bbox).m_cptr;
			return Module1.ON_Box_Create(box, source);
		}
		public unsafe void Destroy()
		{
			ON_Box* box = m_ptr;
			if (!(0 != (nint)box))
			{
				throw new ConstException("OnBox", "Destroy");
			}
			Module1.ON_Box_Destroy(box);
		}
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public unsafe bool GetCorners(out MIROZO.OpenNURBS.ArrayOn3dPoint corners)
		{
			// corners is assigned before the native call, so the caller receives a new array even
			// when the call returns false.
			MIROZO.OpenNURBS.ArrayOn3dPoint points = new MIROZO.OpenNURBS.ArrayOn3dPoint();
			corners = points;
			NativeArrayOn3dPoint* nativePoints = points.m_ptr;
			return Module1.ON_Box_GetCorners(m_cptr, nativePoints);
		}
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public unsafe bool Rotate(double angle_radians, MIROZO.OpenNURBS.IOn3dVector axis_of_rotation, MIROZO.OpenNURBS.IOn3dPoint center_of_rotation)
		{
			ON_Box* box = m_ptr;
			if (!(0 != (nint)box))
			{
				throw new ConstException("OnBox", "Rotate");
			}
			ON_3dPoint* center;
			ON_3dVector* axis = ((MIROZO.OpenNURBS.On3dVector)(object)axis_of_rotation).m_cptr;
			// The axis is read through m_cptr and the center through constPointer. Both arguments
			// must be the concrete On3dVector and On3dPoint classes, or the casts throw.
			center = ((MIROZO.OpenNURBS.On3dPoint)(object)center_of_rotation).constPointer;
			return Module1.ON_Box_Rotate(box, angle_radians, axis, center);
		}
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public unsafe bool Rotate(double sin_angle, double cos_angle, MIROZO.OpenNURBS.IOn3dVector axis_of_rotation, MIROZO.OpenNURBS.IOn3dPoint center_of_rotation)
		{
			ON_Box* box = m_ptr;
			if (!(0 != (nint)box))
			{
				throw new ConstException("OnBox", "Rotate");
			}
			ON_3dPoint* center;
			ON_3dVector* axis = ((MIROZO.OpenNURBS.On3dVector)(object)axis_of_rotation).m_cptr;
			center = ((MIROZO.OpenNURBS.On3dPoint)(object)center_of_rotation).constPointer;
			return Module1.ON_Box_Rotate(box, sin_angle, cos_angle, axis, center);
		}
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public unsafe bool Rotate(double angle_radians, MIROZO.OpenNURBS.IOn3dVector axis_of_rotation)
		{
			ON_Box* box = m_ptr;
			if (!(0 != (nint)box))
			{
				throw new ConstException("OnBox", "Rotate");
			}
			ON_3dVector* axis = ((MIROZO.OpenNURBS.On3dVector)(object)axis_of_rotation).m_cptr;
			return Module1.ON_Box_Rotate(box, angle_radians, axis);
		}
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public unsafe bool Rotate(double sin_angle, double cos_angle, MIROZO.OpenNURBS.IOn3dVector axis_of_rotation)
		{
			ON_Box* box = m_ptr;
			if (!(0 != (nint)box))
			{
				throw new ConstException("OnBox", "Rotate");
			}
			ON_3dVector* axis = ((MIROZO.OpenNURBS.On3dVector)(object)axis_of_rotation).m_cptr;
			return Module1.ON_Box_Rotate(box, sin_angle, cos_angle, axis);
		}
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public unsafe bool Translate(MIROZO.OpenNURBS.IOn3dVector vec)
		{
			ON_Box* box = m_ptr;
			if (!(0 != (nint)box))
			{
				throw new ConstException("OnBox", "Translate");
			}
			ON_3dVector* delta = ((MIROZO.OpenNURBS.On3dVector)(object)vec).m_cptr;
			return Module1.ON_Box_Translate(box, delta);
		}
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public unsafe bool Transform(MIROZO.OpenNURBS.IOnXform xform)
		{
			ON_Box* box = m_ptr;
			if (!(0 != (nint)box))
			{
				throw new ConstException("OnBox", "Transform");
			}
			ON_Xform* matrix = ((MIROZO.OpenNURBS.OnXform)(object)xform).m_cptr;
			return Module1.ON_Box_Transform(box, matrix);
		}
		/// <summary>
		/// IsDegenerate, Volume and Area read through m_cptr, so they also work on const views.
		/// </summary>
		public unsafe int IsDegenerate(double tolerance)
		{
			return Module1.ON_Box_IsDegenerate(m_cptr, tolerance);
		}
		public unsafe double Volume()
		{
			return Module1.ON_Box_Volume(m_cptr);
		}
		public unsafe double Area()
		{
			return Module1.ON_Box_Area(m_cptr);
		}
		protected virtual void Dispose([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool disposing)
		{
			if (disposing)
			{
				DisposeNative();
			}
			else
			{
				FinalizeNative();
			}
		}
		public void Dispose()
		{
			// DisposeNative already suppresses finalization, so this second call has the same
			// effect.
			Dispose(true);
			System.GC.SuppressFinalize((object)this);
		}

		public unsafe On3dPoint Center()
		{
			// Center, BoundingBox and PointAt write into the m_ptr of a new wrapper, so each call
			// returns a fresh object that is not shared with this box.
			On3dPoint rc = new On3dPoint();
			Module1.ON_Box_Center(m_cptr, rc.m_ptr);
			return rc;
		}

		public unsafe OnBoundingBox BoundingBox()
		{
			OnBoundingBox rc = new OnBoundingBox();
			Module1.ON_Box_BoundingBox(m_cptr, rc.m_ptr);
			return rc;
		}

		public unsafe On3dPoint PointAt(double r, double s, double t)
		{
			On3dPoint rc = new On3dPoint();
			Module1.ON_Box_PointAt(m_cptr, r, s, t, rc.m_ptr);
			return rc;
		}

		public unsafe On3dPoint ClosestPointTo(IOn3dPoint test_point)
		{
			On3dPoint rc = new On3dPoint();
			// A null test point is passed to native code as a null pointer; nothing is thrown
			// here.
			Module1.ON_Box_ClosestPointTo(m_cptr, test_point == null ? null : ((On3dPoint)test_point).constPointer, rc.m_ptr);
			return rc;
		}

		public unsafe bool ClosestPointTo(IOn3dPoint point, ref double r, ref double s, ref double t)
		{
			// r, s and t are passed by ref and carry the native result back to the caller.
			return Module1.ON_Box_ClosestPointTo(m_cptr, point == null ? null : ((On3dPoint)point).constPointer, ref r, ref s, ref t);
		}
	}
}
