/*
 * Wraps a native ON_BezierSurface in a managed class. Constructors either build a new native
 * surface inside a 32-byte block or adopt an existing pointer, and each method forwards to a
 * Module1 entry point. Two pointers are kept: m_cptr is used for every read and m_ptr for every
 * write. A wrapper whose m_ptr is null therefore acts as a read-only view, and its setters and
 * mutators throw ConstException. m_bDoDelete decides whether disposal frees the native object, and
 * m_pOwnerObject holds a reference to whatever owns a borrowed surface. The public fields of the
 * native struct are read and written directly at fixed byte offsets.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
	public class OnBezierSurface : IOnBezierSurface, IDisposable
	{
		/// <summary>
		/// Writable pointer, null for a read-only view. Disposal only ever frees this pointer,
		/// never m_cptr alone.
		/// </summary>
		internal unsafe ON_BezierSurface* m_ptr;

		/// <summary>
		/// Read pointer used by every getter and query. Every constructor except the protected one
		/// sets it.
		/// </summary>
		internal unsafe ON_BezierSurface* m_cptr;

		/// <summary>
		/// Held only so that the object owning a borrowed native surface stays reachable as long as
		/// this wrapper is.
		/// </summary>
		internal object m_pOwnerObject;

		/// <summary>
		/// True when disposal must destroy and free m_ptr; false for borrowed pointers.
		/// </summary>
		internal bool m_bDoDelete;

		public unsafe OnBezierSurface(IOnPolynomialSurface arg1)
		{
			ON_BezierSurface* ptr = null;
			ON_PolynomialSurface* cptr = ((OnPolynomialSurface)arg1).m_cptr;
			// Raw 32-byte block that ON_BezierSurface_New constructs in place. If construction
			// throws, the block is freed before rethrowing so it does not leak.
			ON_BezierSurface* ptr2 = (ON_BezierSurface*)Module1.@new(32u);
			try
			{
				if (ptr2 != null)
				{
					ptr = Module1.ON_BezierSurface_New(ptr2, cptr);
				}
			}
			catch
			{
				Module1.delete((void*)ptr2);
				throw;
			}
			// The new object is owned and writable, so both pointers refer to it.
			m_bDoDelete = true;
			m_ptr = ptr;
			m_cptr = ptr;
		}

		/// <summary>
		/// Creates an owned surface from a dimension, a rational flag and an order for each of the
		/// two parameter directions, using the same allocate-then-construct steps as above.
		/// </summary>
		public unsafe OnBezierSurface(int dim, int is_rat, int order0, int order1)
		{
			ON_BezierSurface* ptr = null;
			ON_BezierSurface* ptr2 = (ON_BezierSurface*)Module1.@new(32u);
			try
			{
				if (ptr2 != null)
				{
					ptr = Module1.ON_BezierSurface_New(ptr2, dim, is_rat, order0, order1);
				}
			}
			catch
			{
				Module1.delete((void*)ptr2);
				throw;
			}
			m_bDoDelete = true;
			m_ptr = ptr;
			m_cptr = ptr;
		}

		public unsafe OnBezierSurface()
		{
			ON_BezierSurface* ptr = null;
			ON_BezierSurface* ptr2 = (ON_BezierSurface*)Module1.@new(32u);
			try
			{
				if (ptr2 != null)
				{
					ptr = Module1.ON_BezierSurface_New(ptr2);
				}
			}
			catch
			{
				Module1.delete((void*)ptr2);
				throw;
			}
			m_bDoDelete = true;
			m_ptr = ptr;
			m_cptr = ptr;
		}

		/// <summary>
		/// Copies through ON_BezierSurface_New using the other wrapper's read pointer. Even a
		/// read-only view can therefore be copied into a new writable, owned surface.
		/// </summary>
		public unsafe OnBezierSurface(IOnBezierSurface other)
		{
			ON_BezierSurface* ptr = null;
			OnBezierSurface onBezierSurface = (OnBezierSurface)other;
			ON_BezierSurface* cptr = onBezierSurface.m_cptr;
			ON_BezierSurface* ptr2 = (ON_BezierSurface*)Module1.@new(32u);
			try
			{
				if (ptr2 != null)
				{
					ptr = Module1.ON_BezierSurface_New(ptr2, cptr);
				}
			}
			catch
			{
				Module1.delete((void*)ptr2);
				throw;
			}
			m_bDoDelete = true;
			m_ptr = ptr;
			m_cptr = ptr;
		}

		/// <summary>
		/// For derived classes. Both pointers are left null so that SetNativePointers can attach
		/// one later, and m_bDoDelete stays false.
		/// </summary>
		protected unsafe OnBezierSurface(ValueType s)
		{
			m_ptr = null;
			m_cptr = null;
		}

		/// <summary>
		/// Read-only view: m_ptr is null, so setters and mutators throw ConstException, and
		/// disposal never frees the pointer.
		/// </summary>
		internal unsafe OnBezierSurface(ON_BezierSurface* ptr, object owner)
		{
			m_cptr = ptr;
			m_ptr = null;
			m_bDoDelete = false;
			m_pOwnerObject = owner;
		}

		/// <summary>
		/// Writable wrapper over an existing pointer; handleDelete decides whether disposal frees
		/// it.
		/// </summary>
		internal unsafe OnBezierSurface(ON_BezierSurface* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = null;
		}

		internal unsafe OnBezierSurface(ON_BezierSurface* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = owner;
		}

		/// <summary>
		/// Hands the native object to another owner. A later disposal still clears the pointers but
		/// no longer frees the object.
		/// </summary>
		internal virtual void ReleaseOwnership()
		{
			m_bDoDelete = false;
		}

		/// <summary>
		/// Replaces both pointers without freeing the old object or changing m_bDoDelete. Passing
		/// null for ptr turns the wrapper into a read-only view.
		/// </summary>
		internal unsafe void SetPointers(ON_BezierSurface* cptr, ON_BezierSurface* ptr)
		{
			m_cptr = cptr;
			m_ptr = ptr;
		}

		protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
		{
			m_bDoDelete = on;
		}

		[return: MarshalAs(UnmanagedType.U1)]
		protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
		{
			// Attaches a pointer only once. It returns false when either pointer is already set or
			// ptr is zero. With bConstOnly, only m_cptr is set, which gives a read-only view.
			if (m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
			{
				m_cptr = (ON_BezierSurface*)(void*)ptr;
				if (!bConstOnly)
				{
					m_ptr = (ON_BezierSurface*)(void*)ptr;
				}
				return true;
			}
			return false;
		}

		protected void SetOwnerReference(object owner)
		{
			m_pOwnerObject = owner;
		}

		/// <summary>
		/// Exposes the read pointer, so it is nonzero for read-only views too.
		/// </summary>
		public unsafe IntPtr InternalPointer => new IntPtr(m_cptr);

		/// <summary>
		/// Used by the Dispose(true) path. It frees the native object only when the wrapper owns a
		/// writable pointer and Module1.g_InShutDown is false. It then clears all state, so a
		/// second call does nothing.
		/// </summary>
		private unsafe void DestroyWrapper()
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
			{
				ON_BezierSurface* ptr2 = ptr;
				// The native destructor runs first, then the raw block is freed, in reverse order
				// to the in-place construction in the constructors.
				Module1.ON_BezierSurface_DestroyWrapper(ptr2);
				Module1.delete((void*)ptr2);
			}
			// Cleared even when nothing was freed, so a repeated dispose cannot free the same
			// object twice.
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
			GC.SuppressFinalize(this);
		}

		/// <summary>
		/// Applies the same release rule as DestroyWrapper for the Dispose(false) path, but leaves
		/// finalization registration alone.
		/// </summary>
		private unsafe void FinalizeWrapper()
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
			{
				ON_BezierSurface* ptr2 = ptr;
				Module1.ON_BezierSurface_DestroyWrapper(ptr2);
				Module1.delete((void*)ptr2);
			}
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
		}

		/// <summary>
		/// Returns null for a zero pointer. Otherwise isConst selects the read-only view
		/// constructor, and doDelete decides whether a writable wrapper owns the object.
		/// </summary>
		public static unsafe OnBezierSurface WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
		{
			if (ptr == IntPtr.Zero)
			{
				return null;
			}
			// In the const case, doDelete is ignored. The view never frees the object but keeps
			// the owner alive.
			if (isConst)
			{
				return new OnBezierSurface((ON_BezierSurface*)(void*)ptr, owner);
			}
			return new OnBezierSurface((ON_BezierSurface*)(void*)ptr, doDelete, owner);
		}

		/// <summary>
		/// Same as the four-argument overload, with no owner reference kept.
		/// </summary>
		public static unsafe OnBezierSurface WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
		{
			if (ptr == IntPtr.Zero)
			{
				return null;
			}
			if (isConst)
			{
				return new OnBezierSurface((ON_BezierSurface*)(void*)ptr, null);
			}
			return new OnBezierSurface((ON_BezierSurface*)(void*)ptr, doDelete, null);
		}

		/// <summary>
		/// Native field at byte offset 0. Reads go through m_cptr; writes need m_ptr and throw
		/// ConstException on a read-only view.
		/// </summary>
		public unsafe int m_dim
		{
			get
			{
				return *(int*)m_cptr;
			}
			set
			{
				ON_BezierSurface* ptr = m_ptr;
				if (ptr != null)
				{
					*(int*)ptr = value;
					return;
				}
				throw new ConstException("OnBezierSurface", "property_m_dim");
			}
		}

		/// <summary>
		/// Native field at byte offset 4, with the same read and write rules as m_dim.
		/// </summary>
		public unsafe int m_is_rat
		{
			get
			{
				return *(int*)((byte*)m_cptr + 4);
			}
			set
			{
				ON_BezierSurface* ptr = m_ptr;
				if (ptr != null)
				{
					*(int*)((byte*)ptr + 4) = value;
					return;
				}
				throw new ConstException("OnBezierSurface", "property_m_is_rat");
			}
		}

		/// <summary>
		/// Two-element array starting at offset 8. The unsigned cast also rejects negatives: index1
		/// = -1 becomes 4294967295 and throws IndexOutOfRangeException. index1 = 1 reads offset
		/// 1*4+8 = 12.
		/// </summary>
		[SpecialName]
		public unsafe int get_m_order(int index1)
		{
			if ((uint)index1 <= 1u)
			{
				return *(int*)((byte*)m_cptr + (ulong)(uint)index1 * 4uL + 8);
			}
			throw new IndexOutOfRangeException();
		}

		/// <summary>
		/// The const check comes before the index check, so a read-only view throws ConstException
		/// even for a bad index.
		/// </summary>
		[SpecialName]
		public unsafe void set_m_order(int index1, int arg)
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null)
			{
				if ((uint)index1 <= 1u)
				{
					*(int*)((byte*)ptr + (ulong)(uint)index1 * 4uL + 8) = arg;
					return;
				}
				throw new IndexOutOfRangeException();
			}
			throw new ConstException("OnBezierSurface", "property_m_order");
		}

		/// <summary>
		/// Two-element array starting at offset 16, so entry 1 lies at offset 20. It uses the same
		/// unsigned bounds check and const-before-index order as m_order.
		/// </summary>
		[IndexerName("m_cv_stride")]
		public unsafe int this[int index1]
		{
			get
			{
				if ((uint)index1 <= 1u)
				{
					return *(int*)((byte*)m_cptr + (ulong)(uint)index1 * 4uL + 16);
				}
				throw new IndexOutOfRangeException();
			}
			set
			{
				ON_BezierSurface* ptr = m_ptr;
				if (ptr != null)
				{
					if ((uint)index1 <= 1u)
					{
						*(int*)((byte*)ptr + (ulong)(uint)index1 * 4uL + 16) = value;
						return;
					}
					throw new IndexOutOfRangeException();
				}
				throw new ConstException("OnBezierSurface", "property_m_cv_stride");
			}
		}

		/// <summary>
		/// Native field at byte offset 28, with the same read and write rules as m_dim.
		/// </summary>
		public unsafe int m_cv_capacity
		{
			get
			{
				return *(int*)((byte*)m_cptr + 28);
			}
			set
			{
				ON_BezierSurface* ptr = m_ptr;
				if (ptr != null)
				{
					*(int*)((byte*)ptr + 28) = value;
					return;
				}
				throw new ConstException("OnBezierSurface", "property_m_cv_capacity");
			}
		}

		/// <summary>
		/// This and the other queries that pass m_cptr also work on read-only views.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool IsValid()
		{
			return Module1.ON_BezierSurface_IsValid(m_cptr);
		}

		/// <summary>
		/// Writes through the log's m_ptr; the ref parameter is never reassigned.
		/// </summary>
		public unsafe void Dump(ref OnTextLog arg1)
		{
			Module1.ON_BezierSurface_Dump(m_cptr, arg1.m_ptr);
		}

		public unsafe int Dimension()
		{
			return Module1.ON_BezierSurface_Dimension(m_cptr);
		}

		/// <summary>
		/// From here on, mutators forward m_ptr and throw ConstException when it is null, that is,
		/// on read-only views.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Create(int dim, int is_rat, int order0, int order1)
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null)
			{
				return Module1.ON_BezierSurface_Create(ptr, dim, is_rat, order0, order1);
			}
			throw new ConstException("OnBezierSurface", "Create");
		}

		public unsafe void Destroy()
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null)
			{
				Module1.ON_BezierSurface_Destroy(ptr);
				return;
			}
			throw new ConstException("OnBezierSurface", "Destroy");
		}

		public unsafe void EmergencyDestroy()
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null)
			{
				Module1.ON_BezierSurface_EmergencyDestroy(ptr);
				return;
			}
			throw new ConstException("OnBezierSurface", "EmergencyDestroy");
		}

		/// <summary>
		/// The box is filled through its m_ptr, and bGrowBox is passed through unchanged as an int.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool GetBoundingBox(ref OnBoundingBox bbox, int bGrowBox)
		{
			return Module1.ON_BezierSurface_GetBoundingBox(m_cptr, bbox.m_ptr, bGrowBox);
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Transform(IOnXform arg1)
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null)
			{
				return Module1.ON_BezierSurface_Transform(ptr, ((OnXform)arg1).m_cptr);
			}
			throw new ConstException("OnBezierSurface", "Transform");
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Morph(IOnSpaceMorph morph)
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null)
			{
				return Module1.ON_BezierSurface_Morph(ptr, ((OnSpaceMorph)morph).m_cptr);
			}
			throw new ConstException("OnBezierSurface", "Morph");
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Rotate(double rotation_angle, IOn3dVector rotation_axis, IOn3dPoint rotation_center)
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null)
			{
				return Module1.ON_BezierSurface_Rotate(ptr, rotation_angle, ((On3dVector)rotation_axis).m_cptr, ((On3dPoint)rotation_center).constPointer);
			}
			throw new ConstException("OnBezierSurface", "Rotate");
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Rotate(double sin_angle, double cos_angle, IOn3dVector rotation_axis, IOn3dPoint rotation_center)
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null)
			{
				return Module1.ON_BezierSurface_Rotate(ptr, sin_angle, cos_angle, ((On3dVector)rotation_axis).m_cptr, ((On3dPoint)rotation_center).constPointer);
			}
			throw new ConstException("OnBezierSurface", "Rotate");
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Translate(IOn3dVector translation_vector)
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null)
			{
				return Module1.ON_BezierSurface_Translate(ptr, ((On3dVector)translation_vector).m_cptr);
			}
			throw new ConstException("OnBezierSurface", "Translate");
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Scale(double scale_factor)
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null)
			{
				return Module1.ON_BezierSurface_Scale(ptr, scale_factor);
			}
			throw new ConstException("OnBezierSurface", "Scale");
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Reverse(int arg1)
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null)
			{
				return Module1.ON_BezierSurface_Reverse(ptr, arg1);
			}
			throw new ConstException("OnBezierSurface", "Reverse");
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Transpose()
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null)
			{
				return Module1.ON_BezierSurface_Transpose(ptr);
			}
			throw new ConstException("OnBezierSurface", "Transpose");
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool GetNurbForm(ref OnNurbsSurface arg1)
		{
			return Module1.ON_BezierSurface_GetNurbForm(m_cptr, arg1.m_ptr);
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool IsRational()
		{
			return Module1.ON_BezierSurface_IsRational(m_cptr);
		}

		public unsafe int CVSize()
		{
			return Module1.ON_BezierSurface_CVSize(m_cptr);
		}

		public unsafe int Order(int dir)
		{
			return Module1.ON_BezierSurface_Order(m_cptr, dir);
		}

		public unsafe int Degree(int dir)
		{
			return Module1.ON_BezierSurface_Degree(m_cptr, dir);
		}

		/// <summary>
		/// Casts the native integer result to point_style.
		/// </summary>
		public unsafe OnEnumerations.point_style CVStyle()
		{
			return (OnEnumerations.point_style)Module1.ON_BezierSurface_CVStyle(m_cptr);
		}

		public unsafe double Weight(int arg1, int arg2)
		{
			return Module1.ON_BezierSurface_Weight(m_cptr, arg1, arg2);
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool SetWeight(int arg1, int arg2, double arg3)
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null)
			{
				return Module1.ON_BezierSurface_SetWeight(ptr, arg1, arg2, arg3);
			}
			throw new ConstException("OnBezierSurface", "SetWeight");
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool SetCV(int arg1, int arg2, IOn4dPoint arg3)
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null)
			{
				return Module1.ON_BezierSurface_SetCV(ptr, arg1, arg2, ((On4dPoint)arg3).m_cptr);
			}
			throw new ConstException("OnBezierSurface", "SetCV");
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool SetCV(int arg1, int arg2, IOn3dPoint arg3)
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null)
			{
				return Module1.ON_BezierSurface_SetCV(ptr, arg1, arg2, ((On3dPoint)arg3).constPointer);
			}
			throw new ConstException("OnBezierSurface", "SetCV");
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool GetCV(int arg1, int arg2, ref On4dPoint arg3)
		{
			return Module1.ON_BezierSurface_GetCV(m_cptr, arg1, arg2, arg3.m_ptr);
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool GetCV(int arg1, int arg2, ref On3dPoint arg3)
		{
			return Module1.ON_BezierSurface_GetCV(m_cptr, arg1, arg2, arg3.m_ptr);
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool ZeroCVs()
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null)
			{
				return Module1.ON_BezierSurface_ZeroCVs(ptr);
			}
			throw new ConstException("OnBezierSurface", "ZeroCVs");
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool MakeRational()
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null)
			{
				return Module1.ON_BezierSurface_MakeRational(ptr);
			}
			throw new ConstException("OnBezierSurface", "MakeRational");
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool MakeNonRational()
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null)
			{
				return Module1.ON_BezierSurface_MakeNonRational(ptr);
			}
			throw new ConstException("OnBezierSurface", "MakeNonRational");
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Split(int arg1, double t, ref OnBezierSurface arg3, ref OnBezierSurface arg4)
		{
			return Module1.ON_BezierSurface_Split(m_cptr, arg1, t, arg3.m_ptr, arg4.m_ptr);
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Trim(int dir, IOnInterval domain)
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null)
			{
				return Module1.ON_BezierSurface_Trim(ptr, dir, ((OnInterval)domain).m_cptr);
			}
			throw new ConstException("OnBezierSurface", "Trim");
		}

		/// <summary>
		/// Passes null as the target, so any curve the native call returns is new and owned by the
		/// returned wrapper. A null result yields null.
		/// </summary>
		public unsafe OnBezierCurve IsoCurve(int dir, double c)
		{
			ON_BezierCurve* ptr = Module1.ON_BezierSurface_IsoCurve(m_cptr, dir, c, null);
			if (ptr != null)
			{
				return new OnBezierCurve(ptr, true, null);
			}
			return null;
		}

		/// <summary>
		/// Reuses iso when the native call fills it. If the returned pointer equals iso's m_ptr,
		/// the same wrapper comes back; any other pointer is wrapped as a new owned curve. A
		/// read-only iso passes null, so a new curve is returned.
		/// </summary>
		public unsafe OnBezierCurve IsoCurve(int dir, double c, OnBezierCurve iso)
		{
			ON_BezierCurve* result = null;
			if (iso != null)
			{
				result = iso.m_ptr;
			}
			ON_BezierCurve* ptr = Module1.ON_BezierSurface_IsoCurve(m_cptr, dir, c, (iso != null) ? iso.m_ptr : null);
			if (ptr != null)
			{
				if (ptr == result)
				{
					return iso;
				}
				return new OnBezierCurve(ptr, true, null);
			}
			return null;
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool IsSingular(int side)
		{
			return Module1.ON_BezierSurface_IsSingular(m_cptr, side);
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool ReserveCVCapacity(int arg1)
		{
			ON_BezierSurface* ptr = m_ptr;
			if (ptr != null)
			{
				return Module1.ON_BezierSurface_ReserveCVCapacity(ptr, arg1);
			}
			throw new ConstException("OnBezierSurface", "ReserveCVCapacity");
		}

		/// <summary>
		/// true runs DestroyWrapper and false runs FinalizeWrapper. Both release the native object
		/// under the same rule.
		/// </summary>
		protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
		{
			if (disposing)
			{
				DestroyWrapper();
				return;
			}
			FinalizeWrapper();
		}

		public void Dispose()
		{
			Dispose(disposing: true);
			GC.SuppressFinalize(this);
		}

		/// <summary>
		/// Allocates a new result wrapper and lets the native call fill it, so every call returns a
		/// separate object.
		/// </summary>
		public unsafe OnBoundingBox BoundingBox()
		{
			OnBoundingBox rc = new OnBoundingBox();
			Module1.ON_BezierSurface_BoundingBox(m_cptr, rc.m_ptr);
			return rc;
		}

		/// <summary>
		/// Same fill-a-new-result pattern as BoundingBox; arg1 is passed through unchanged.
		/// </summary>
		public unsafe OnInterval Domain(int arg1)
		{
			OnInterval rc = new OnInterval();
			Module1.ON_BezierSurface_Domain(m_cptr, arg1, rc.m_ptr);
			return rc;
		}

		/// <summary>
		/// Same fill-a-new-result pattern as BoundingBox, evaluated at parameters s and t.
		/// </summary>
		public unsafe On3dPoint PointAt(double s, double t)
		{
			On3dPoint rc = new On3dPoint();
			Module1.ON_BezierSurface_PointAt(m_cptr, s, t, rc.m_ptr);
			return rc;
		}

		/// <summary>
		/// A null P is passed as a null pointer, and the native call writes s and t through the
		/// refs.
		/// </summary>
		public unsafe bool GetClosestPoint(IOn3dPoint P, ref double s, ref double t)
		{
			return Module1.ON_BezierSurface_GetClosestPoint(m_cptr, P == null ? null : ((On3dPoint)P).constPointer, ref s, ref t);
		}

		/// <summary>
		/// Adds maximum_distance, passed through unchanged.
		/// </summary>
		public unsafe bool GetClosestPoint(IOn3dPoint P, ref double s, ref double t, double maximum_distance)
		{
			return Module1.ON_BezierSurface_GetClosestPoint(m_cptr, P == null ? null : ((On3dPoint)P).constPointer, ref s, ref t, maximum_distance);
		}

		/// <summary>
		/// Each sub-domain interval that is null is passed as a null pointer; otherwise it must be
		/// an OnInterval.
		/// </summary>
		public unsafe bool GetClosestPoint(IOn3dPoint P, ref double s, ref double t, double maximum_distance, IOnInterval sub_domain0)
		{
			return Module1.ON_BezierSurface_GetClosestPoint(m_cptr, P == null ? null : ((On3dPoint)P).constPointer, ref s, ref t, maximum_distance, sub_domain0 == null ? null : ((OnInterval)sub_domain0).m_cptr);
		}

		public unsafe bool GetClosestPoint(IOn3dPoint P, ref double s, ref double t, double maximum_distance, IOnInterval sub_domain0, IOnInterval sub_domain1)
		{
			return Module1.ON_BezierSurface_GetClosestPoint(m_cptr, P == null ? null : ((On3dPoint)P).constPointer, ref s, ref t, maximum_distance, sub_domain0 == null ? null : ((OnInterval)sub_domain0).m_cptr, sub_domain1 == null ? null : ((OnInterval)sub_domain1).m_cptr);
		}

		/// <summary>
		/// Starts the search from s_seed and t_seed and writes the result to s and t. A null P,
		/// like a null sub-domain, is passed as a null pointer.
		/// </summary>
		public unsafe bool GetLocalClosestPoint(IOn3dPoint P, double s_seed, double t_seed, ref double s, ref double t)
		{
			return Module1.ON_BezierSurface_GetLocalClosestPoint(m_cptr, P == null ? null : ((On3dPoint)P).constPointer, s_seed, t_seed, ref s, ref t);
		}

		/// <summary>
		/// Adds one optional sub-domain; a null interval is passed as a null pointer.
		/// </summary>
		public unsafe bool GetLocalClosestPoint(IOn3dPoint P, double s_seed, double t_seed, ref double s, ref double t, IOnInterval sub_domain0)
		{
			return Module1.ON_BezierSurface_GetLocalClosestPoint(m_cptr, P == null ? null : ((On3dPoint)P).constPointer, s_seed, t_seed, ref s, ref t, sub_domain0 == null ? null : ((OnInterval)sub_domain0).m_cptr);
		}

		public unsafe bool GetLocalClosestPoint(IOn3dPoint P, double s_seed, double t_seed, ref double s, ref double t, IOnInterval sub_domain0, IOnInterval sub_domain1)
		{
			return Module1.ON_BezierSurface_GetLocalClosestPoint(m_cptr, P == null ? null : ((On3dPoint)P).constPointer, s_seed, t_seed, ref s, ref t, sub_domain0 == null ? null : ((OnInterval)sub_domain0).m_cptr, sub_domain1 == null ? null : ((OnInterval)sub_domain1).m_cptr);
		}
	}
}
