/*
 * Wraps a native ON_ClippingPlane using the same pointer and ownership scheme as OnCircle. Reads
 * go through m_cptr and writes through m_ptr, which throws ConstException when null. m_bDoDelete
 * decides whether Dispose frees the object. Several properties read fields straight from native
 * memory at fixed byte offsets rather than through native calls, so those offsets must match the
 * native object's layout.
 */
namespace MIROZO.OpenNURBS {
	using System;
	using System.Runtime.InteropServices;

	public class OnClippingPlane : IDisposable, IOnClippingPlane {
		internal unsafe ON_ClippingPlane* m_ptr;
		internal unsafe ON_ClippingPlane* m_cptr;
		internal object m_pOwnerObject;
		internal bool m_bDoDelete;
		/// <summary>
		/// Allocates 176 raw bytes and constructs the object in place. flag1 frees the bytes if
		/// ON_ClippingPlane_New throws, and a null allocation leaves both pointers null.
		/// </summary>
		public unsafe OnClippingPlane() {
			m_bDoDelete = true;
			ON_ClippingPlane* tmpThis;
			ON_ClippingPlane* local1 = (ON_ClippingPlane*)MIROZO.OpenNURBS.Module1.@new(176);
			bool flag1 = false;
			try {
				if (local1 != null) {
					tmpThis = Module1.ON_ClippingPlane_New(local1);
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
		protected unsafe OnClippingPlane(System.ValueType s) {
			m_ptr = null;
			m_cptr = null;
		}
		/// <summary>
		/// Read-only view of borrowed memory. Writes throw ConstException and disposal never frees
		/// it.
		/// </summary>
		internal unsafe OnClippingPlane(ON_ClippingPlane* ptr, object owner) {
			m_cptr = (ON_ClippingPlane*)ptr;
			m_ptr = null;
			m_bDoDelete = false;
			m_pOwnerObject = owner;
		}
		internal unsafe OnClippingPlane(ON_ClippingPlane* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete) {
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = null;
		}
		internal unsafe OnClippingPlane(ON_ClippingPlane* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner) {
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = owner;
		}
		/// <summary>
		/// After this call, disposal clears the pointers but leaves the native object alive.
		/// </summary>
		internal virtual void ReleaseOwnership() {
			m_bDoDelete = false;
		}
		internal unsafe void SetPointers(ON_ClippingPlane* cptr, ON_ClippingPlane* ptr) {
			m_cptr = (ON_ClippingPlane*)cptr;
			m_ptr = ptr;
		}
		protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on) {
			m_bDoDelete = on;
		}

		/// <summary>
		/// Attaches ptr only when both pointers are null and ptr is nonzero. bConstOnly true sets
		/// m_cptr alone, which gives a read-only wrapper.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly) {
			if (((null == m_cptr) && (null == m_ptr)) && (ptr != System.IntPtr.Zero)) {
				m_cptr = (ON_ClippingPlane*)ptr.ToPointer();
				if (!bConstOnly) {
					m_ptr = (ON_ClippingPlane*)ptr.ToPointer();
				}
				return true;
			}
			return false;
		}
		protected void SetOwnerReference(object owner) {
			m_pOwnerObject = owner;
		}
		public unsafe System.IntPtr InternalPointer {
			get {
				System.IntPtr tmpThis;
				tmpThis = new System.IntPtr((void*)m_cptr);
				return tmpThis;
			}
		}
		/// <summary>
		/// Frees only an owned, non-null m_ptr outside shutdown, then clears both pointers so a
		/// repeated call does nothing.
		/// </summary>
		private unsafe void DisposeNative() {
			if ((((ON_ClippingPlane*)m_ptr) != null) && (m_bDoDelete && !Module1.g_InShutDown)) {
				Module1.ON_ClippingPlane_Dtor(((ON_ClippingPlane*)m_ptr));
				Module1.delete(((ON_ClippingPlane*)m_ptr));
			}
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
			GC.SuppressFinalize(this);
		}
		private unsafe void FinalizeNative() {
			if ((((ON_ClippingPlane*)m_ptr) != null) && (m_bDoDelete && !Module1.g_InShutDown)) {
				Module1.ON_ClippingPlane_Dtor(((ON_ClippingPlane*)m_ptr));
				Module1.delete(((ON_ClippingPlane*)m_ptr));
			}
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
		}
		/// <summary>
		/// A zero pointer gives null. A const wrap ignores doDelete and never frees the
		/// memory.
		/// </summary>
		public static unsafe OnClippingPlane WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner) {
			if (ptr == System.IntPtr.Zero) {
				return null;
			}
			if (isConst) {
				return new OnClippingPlane((ON_ClippingPlane*)ptr.ToPointer(), owner);
			} else {
				return new OnClippingPlane((ON_ClippingPlane*)ptr.ToPointer(), doDelete, owner);
			}
		}
		/// <summary>
		/// Records no owner, so the caller must keep the native object alive while the wrapper is
		/// used.
		/// </summary>
		public static unsafe OnClippingPlane WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete) {
			if (ptr == System.IntPtr.Zero) {
				return null;
			}
			if (isConst) {
				return new OnClippingPlane((ON_ClippingPlane*)ptr.ToPointer(), null);
			} else {
				return new OnClippingPlane((ON_ClippingPlane*)ptr.ToPointer(), doDelete, null);
			}
		}

		/// <summary>
		/// The explicit interface form always gives a read-only plane view at the clipping plane's
		/// own address.
		/// </summary>
		unsafe IOnPlane IOnClippingPlane.m_plane {
			get {
				OnPlane tmpThis;
				tmpThis = new OnPlane((ON_Plane*)m_cptr, this);
				return tmpThis;
			}
		}
		/// <summary>
		/// Read-only plane view when this wrapper is const. Otherwise a writable view with
		/// handleDelete false and this wrapper as owner.
		/// </summary>
		public unsafe OnPlane m_plane {
			get {
				ON_ClippingPlane* tmpThis;
				tmpThis = (ON_ClippingPlane*)m_ptr;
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
		/// Copies the id list found at byte offset 128 into a new managed array. For example, a
		/// count of 3 reads GUIDs at the list start, plus 16 and plus 32.
		/// </summary>
		public unsafe System.Guid[] m_viewport_ids {
			get {
				int index;
				_GUID* tmpThis;
				tmpThis = (_GUID*)Module1.ON_UuidList_get_m_viewport_ids((ON_UuidList*)(((byte*)m_cptr) + 128));
				int tmpThis2;
				tmpThis2 = Module1.ON_UuidList_Count((ON_UuidList*)(((byte*)m_cptr) + 128));
				System.Guid[] tmpThis3;
				tmpThis3 = new Guid[tmpThis2];
				index = 0;
				// The count check stops the do-while from reading even one GUID when the list is
				// empty, so a count of 0 returns an empty array.
				if (0 < tmpThis2) {
					do {
						System.Guid tmpThis4;
						tmpThis4 = Module1.CopyFromON_UUID(tmpThis);
						tmpThis3[index] = tmpThis4;
						index = index + 1;
						// Each GUID occupies 16 bytes, so the read pointer steps by 16.
						tmpThis = ((_GUID*)(((byte*)tmpThis) + 16));
					} while (index < tmpThis2);
				}
				return tmpThis3;
			}
		}
		/// <summary>
		/// Returns a managed copy of the GUID at byte offset 152, so later changes to the native
		/// object do not affect it.
		/// </summary>
		public unsafe System.Guid m_plane_id {
			get {
				System.Guid tmpThis;
				tmpThis = Module1.CopyFromON_UUID(((_GUID*)(((byte*)m_cptr) + 152)));
				return tmpThis;
			}
		}
		/// <summary>
		/// Treats any nonzero byte at offset 168 as true.
		/// </summary>
		public unsafe bool m_bEnabled {
			[return: MarshalAs(UnmanagedType.U1)]
			get {
				return (*(((byte*)m_cptr) + 168)) != 0;
			}
			// Writing needs the writable pointer and throws ConstException on a read-only view.
			[param: MarshalAs(UnmanagedType.U1)]
			set {
				ON_ClippingPlane* tmpThis;
				tmpThis = (ON_ClippingPlane*)m_ptr;
				if (null == tmpThis) {
					throw new ConstException("OnClippingPlane", "property_m_bEnabled");
				}
				*((bool*)(((byte*)tmpThis) + 168)) = value;
			}
		}
		/// <summary>
		/// Resets the native object in place, so it needs the writable pointer.
		/// </summary>
		public unsafe void Default() {
			ON_ClippingPlane* tmpThis;
			tmpThis = (ON_ClippingPlane*)m_ptr;
			if (null == tmpThis) {
				throw new ConstException("OnClippingPlane", "Default");
			}
			Module1.ON_ClippingPlane_Default(tmpThis);
		}

		/// <summary>
		/// Read fills this object and so needs m_ptr. Write below only reads it and uses m_cptr.
		/// Both pass the archive's m_ptr.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Read(ref OnBinaryArchive arg1) {
			ON_ClippingPlane* tmpThis;
			tmpThis = (ON_ClippingPlane*)m_ptr;
			if (null == tmpThis) {
				throw new ConstException("OnClippingPlane", "Read");
			}
			ON_BinaryArchive* tmpArg1;
			tmpArg1 = (ON_BinaryArchive*)arg1.m_ptr;
			bool tmpThis2;
			tmpThis2 = Module1.ON_ClippingPlane_Read(tmpThis, tmpArg1);
			return tmpThis2;
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Write(ref OnBinaryArchive arg1) {
			ON_ClippingPlane* tmpThis;
			tmpThis = (ON_ClippingPlane*)m_cptr;
			ON_BinaryArchive* tmpArg1;
			tmpArg1 = (ON_BinaryArchive*)arg1.m_ptr;
			bool tmpThis2;
			tmpThis2 = Module1.ON_ClippingPlane_Write(tmpThis, tmpArg1);
			return tmpThis2;
		}

		/// <summary>
		/// Allocates 56 raw bytes and constructs the info object from this clipping plane, freeing
		/// the bytes if construction throws.
		/// </summary>
		public unsafe OnClippingPlaneInfo ClippingPlaneInfo() {
			ON_ClippingPlane* tmpThis;
			tmpThis = (ON_ClippingPlane*)m_cptr;
			ON_ClippingPlaneInfo* local1 = (ON_ClippingPlaneInfo*)MIROZO.OpenNURBS.Module1.@new(56);
			bool flag1 = false;
			ON_ClippingPlaneInfo* tmpThis2;
			try {
				if (local1 != null) {
					tmpThis2 = Module1.ON_ClippingPlane_ClippingPlaneInfo(tmpThis, local1);
					flag1 = true;
				} else {
					tmpThis2 = null;
					flag1 = true;
				}
			} finally {
				if (!flag1) {
					Module1.delete(local1);
				}
			}
			OnClippingPlaneInfo tmpThis3;
			// The result is built with handleDelete true and no owner, so the caller owns it and
			// must dispose it to free the native memory.
			tmpThis3 = new OnClippingPlaneInfo(tmpThis2, true, null);
			return tmpThis3;
		}
		/// <summary>
		/// true comes from Dispose and runs DisposeNative; false runs FinalizeNative.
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
	}
}
