/*
 * Wraps a native ON_OffsetSurfaceFunction that holds a base surface and a set of offset points,
 * each with an (s, t) parameter, a distance and an optional radius. Unlike the geometry wrappers
 * it has no base class. It keeps its own ownership flag and owner reference and implements
 * IDisposable with a finalizer. Its constructors either allocate an 80-byte native block and
 * construct into it as owner, or wrap an existing pointer with the ownership the caller chooses.
 * Mutators need the writable m_ptr and throw ConstException without it, while queries and
 * evaluation read through m_cptr. Both disposal paths run the native Dtor and then delete, for
 * owned objects only, and then clear the pointers.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
	public class OnOffsetSurfaceFunction : IOnOffsetSurfaceFunction, IDisposable
	{
		/// <summary>
		/// Writable pointer; null on read-only wrappers.
		/// </summary>
		internal unsafe ON_OffsetSurfaceFunction* m_ptr;
		/// <summary>
		/// Read pointer used by all queries and evaluations.
		/// </summary>
		internal unsafe ON_OffsetSurfaceFunction* m_cptr;
		/// <summary>
		/// Holds the owner object so it stays reachable while this wrapper points into it.
		/// </summary>
		internal object m_pOwnerObject;
		/// <summary>
		/// When true and m_ptr is set, disposal destroys and deletes the native object unless
		/// Module1.g_InShutDown is set.
		/// </summary>
		internal bool m_bDoDelete;
		/// <summary>
		/// Allocates 80 bytes and constructs in place. If the native constructor throws, the block
		/// is freed and the exception rethrown; a null allocation leaves both pointers null.
		/// </summary>
		public unsafe OnOffsetSurfaceFunction()
		{
			this.m_bDoDelete = true;
			ON_OffsetSurfaceFunction* tmp_ = (ON_OffsetSurfaceFunction*)Module1.@new(80u);
			ON_OffsetSurfaceFunction* ptr;
			try
			{
				if (tmp_ != null)
				{
					ptr = Module1.ON_OffsetSurfaceFunction_New(tmp_);
				}
				else
				{
					ptr = null;
				}
			}
			catch
			{
				Module1.delete((void*)tmp_);
				throw;
			}
			this.m_ptr = ptr;
			this.m_cptr = ptr;
		}
		/// <summary>
		/// Copy constructor: builds a new owned native object from other's read pointer. other must
		/// be an OnOffsetSurfaceFunction; a null other throws NullReferenceException when m_cptr is
		/// read.
		/// </summary>
		public unsafe OnOffsetSurfaceFunction(IOnOffsetSurfaceFunction other)
		{
			OnOffsetSurfaceFunction onOffsetSurfaceFunction = (OnOffsetSurfaceFunction)other;
			this.m_bDoDelete = true;
			ON_OffsetSurfaceFunction* cptr = onOffsetSurfaceFunction.m_cptr;
			ON_OffsetSurfaceFunction* tmp_ = (ON_OffsetSurfaceFunction*)Module1.@new(80u);
			ON_OffsetSurfaceFunction* ptr;
			try
			{
				if (tmp_ != null)
				{
					ptr = Module1.ON_OffsetSurfaceFunction_New(tmp_, cptr);
				}
				else
				{
					ptr = null;
				}
			}
			catch
			{
				Module1.delete((void*)tmp_);
				throw;
			}
			this.m_ptr = ptr;
			this.m_cptr = ptr;
		}
		/// <summary>
		/// Produces an empty wrapper with null pointers and m_bDoDelete false, which
		/// SetNativePointers can fill later.
		/// </summary>
		protected unsafe OnOffsetSurfaceFunction(ValueType s)
		{
			this.m_ptr = null;
			this.m_cptr = null;
		}
		/// <summary>
		/// Read-only and non-deleting: only m_cptr is set.
		/// </summary>
		internal unsafe OnOffsetSurfaceFunction(ON_OffsetSurfaceFunction* ptr, object owner)
		{
			this.m_cptr = ptr;
			this.m_ptr = null;
			this.m_bDoDelete = false;
			this.m_pOwnerObject = owner;
		}
		/// <summary>
		/// Writable wrapper with no owner; handleDelete decides whether disposal frees the object.
		/// </summary>
		internal unsafe OnOffsetSurfaceFunction(ON_OffsetSurfaceFunction* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete)
		{
			this.m_bDoDelete = handleDelete;
			this.m_ptr = ptr;
			this.m_cptr = ptr;
			this.m_pOwnerObject = null;
		}
		/// <summary>
		/// Writable wrapper that also holds owner.
		/// </summary>
		internal unsafe OnOffsetSurfaceFunction(ON_OffsetSurfaceFunction* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
		{
			this.m_bDoDelete = handleDelete;
			this.m_ptr = ptr;
			this.m_cptr = ptr;
			this.m_pOwnerObject = owner;
		}
		/// <summary>
		/// Finalization goes through Dispose(false), which calls FinalizeNative.
		/// </summary>
		~OnOffsetSurfaceFunction()
		{
			this.Dispose(false);
		}
		/// <summary>
		/// After this call disposal only clears the pointers and leaves the native object alone.
		/// </summary>
		internal virtual void ReleaseOwnership()
		{
			this.m_bDoDelete = false;
		}
		/// <summary>
		/// Repoints without changing m_bDoDelete, so the current ownership flag then applies to the
		/// new pointer.
		/// </summary>
		internal unsafe void SetPointers(ON_OffsetSurfaceFunction* cptr, ON_OffsetSurfaceFunction* ptr)
		{
			this.m_cptr = cptr;
			this.m_ptr = ptr;
		}
		protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
		{
			this.m_bDoDelete = on;
		}
		/// <summary>
		/// Fills only an empty wrapper with a non-zero ptr and returns false otherwise. bConstOnly
		/// leaves m_ptr null, so the wrapper is read-only.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
		{
			bool result;
			if (this.m_cptr == null && this.m_ptr == null && !(ptr == IntPtr.Zero))
			{
				this.m_cptr = (ON_OffsetSurfaceFunction*)ptr.ToPointer();
				if (!bConstOnly)
				{
					this.m_ptr = (ON_OffsetSurfaceFunction*)ptr.ToPointer();
				}
				result = true;
			}
			else
			{
				result = false;
			}
			return result;
		}
		protected void SetOwnerReference(object owner)
		{
			this.m_pOwnerObject = owner;
		}
		/// <summary>
		/// Exposes the read pointer, so a read-only wrapper still returns its object's address.
		/// </summary>
		public unsafe IntPtr InternalPointer
		{
			get
			{
				return new IntPtr((void*)this.m_cptr);
			}
		}
		/// <summary>
		/// Owned objects get ON_OffsetSurfaceFunction_Dtor before delete, in that order; the shared clear of both pointers
		/// makes a repeat Dispose harmless.
		/// </summary>
		private unsafe void DestroyNative()
		{
			ON_OffsetSurfaceFunction* ptr = this.m_ptr;
			if (ptr != null && this.m_bDoDelete && !Module1.g_InShutDown)
			{
				ON_OffsetSurfaceFunction* ptr2 = ptr;
				Module1.ON_OffsetSurfaceFunction_Dtor(ptr2);
				Module1.delete((void*)ptr2);
			}
			this.m_bDoDelete = false;
			this.m_ptr = null;
			this.m_cptr = null;
			GC.SuppressFinalize(this);
		}
		/// <summary>
		/// Same release as DestroyNative but without GC.SuppressFinalize, because it runs from the
		/// finalizer.
		/// </summary>
		private unsafe void FinalizeNative()
		{
			ON_OffsetSurfaceFunction* ptr = this.m_ptr;
			if (ptr != null && this.m_bDoDelete && !Module1.g_InShutDown)
			{
				ON_OffsetSurfaceFunction* ptr2 = ptr;
				Module1.ON_OffsetSurfaceFunction_Dtor(ptr2);
				Module1.delete((void*)ptr2);
			}
			this.m_bDoDelete = false;
			this.m_ptr = null;
			this.m_cptr = null;
		}
		/// <summary>
		/// A zero pointer gives null. isConst selects the read-only constructor, which ignores
		/// doDelete and never deletes.
		/// </summary>
		public static unsafe OnOffsetSurfaceFunction WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
		{
			OnOffsetSurfaceFunction result;
			if (ptr == IntPtr.Zero)
			{
				result = null;
			}
			else if (isConst)
			{
				result = new OnOffsetSurfaceFunction((ON_OffsetSurfaceFunction*)ptr.ToPointer(), owner);
			}
			else
			{
				result = new OnOffsetSurfaceFunction((ON_OffsetSurfaceFunction*)ptr.ToPointer(), doDelete, owner);
			}
			return result;
		}
		/// <summary>
		/// Same as above, with no owner.
		/// </summary>
		public static unsafe OnOffsetSurfaceFunction WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
		{
			OnOffsetSurfaceFunction result;
			if (ptr == IntPtr.Zero)
			{
				result = null;
			}
			else if (isConst)
			{
				result = new OnOffsetSurfaceFunction((ON_OffsetSurfaceFunction*)ptr.ToPointer(), null);
			}
			else
			{
				result = new OnOffsetSurfaceFunction((ON_OffsetSurfaceFunction*)ptr.ToPointer(), doDelete, null);
			}
			return result;
		}
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool SetBaseSurface(IOnSurface srf)
		{
			ON_OffsetSurfaceFunction* ptr = this.m_ptr;
			if (ptr == null)
			{
				throw new ConstException("OnOffsetSurfaceFunction", "SetBaseSurface");
			}
			OnSurface onSurface = (OnSurface)srf;
			return Module1.ON_OffsetSurfaceFunction_SetBaseSurface(ptr, onSurface.m_cptr);
		}
		/// <summary>
		/// Returns null when the native call returns null. Otherwise the result is a two-argument
		/// OnSurface wrapper owned by this.
		/// </summary>
		public unsafe IOnSurface BaseSurface()
		{
			ON_Surface* ptr = Module1.ON_OffsetSurfaceFunction_BaseSurface(this.m_cptr);
			IOnSurface result;
			if (ptr == null)
			{
				result = null;
			}
			else
			{
				result = new OnSurface(ptr, this);
			}
			return result;
		}
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool SetSideTangency(int side, [MarshalAs(UnmanagedType.U1)] bool bEnable)
		{
			ON_OffsetSurfaceFunction* ptr = this.m_ptr;
			if (ptr == null)
			{
				throw new ConstException("OnOffsetSurfaceFunction", "SetSideTangency");
			}
			return Module1.ON_OffsetSurfaceFunction_SetSideTangency(ptr, side, bEnable);
		}
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool SideTangency(int side)
		{
			return Module1.ON_OffsetSurfaceFunction_SideTangency(this.m_cptr, side);
		}
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool SetOffsetPoint(double s, double t, double distance)
		{
			ON_OffsetSurfaceFunction* ptr = this.m_ptr;
			if (ptr == null)
			{
				throw new ConstException("OnOffsetSurfaceFunction", "SetOffsetPoint");
			}
			return Module1.ON_OffsetSurfaceFunction_SetOffsetPoint(ptr, s, t, distance, 0.0);
		}
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool SetOffsetPoint(double s, double t, double distance, double radius)
		{
			ON_OffsetSurfaceFunction* ptr = this.m_ptr;
			if (ptr == null)
			{
				throw new ConstException("OnOffsetSurfaceFunction", "SetOffsetPoint");
			}
			return Module1.ON_OffsetSurfaceFunction_SetOffsetPoint(ptr, s, t, distance, radius);
		}
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool SetPoint(int index, double s, double t)
		{
			ON_OffsetSurfaceFunction* ptr = this.m_ptr;
			if (ptr == null)
			{
				throw new ConstException("OnOffsetSurfaceFunction", "SetPoint");
			}
			return Module1.ON_OffsetSurfaceFunction_SetPoint(ptr, index, s, t);
		}
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool SetDistance(int index, double distance)
		{
			ON_OffsetSurfaceFunction* ptr = this.m_ptr;
			if (ptr == null)
			{
				throw new ConstException("OnOffsetSurfaceFunction", "SetDistance");
			}
			return Module1.ON_OffsetSurfaceFunction_SetDistance(ptr, index, distance);
		}
		/// <summary>
		/// Counts the offset points through the read pointer, so it also works on read-only
		/// wrappers.
		/// </summary>
		public unsafe int OffsetPointCount()
		{
			return Module1.ON_OffsetSurfaceFunction_OffsetPointCount(this.m_cptr);
		}
		public unsafe double OffsetDistance(int i)
		{
			return Module1.ON_OffsetSurfaceFunction_OffsetDistance(this.m_cptr, i);
		}
		/// <summary>
		/// Evaluates the native distance at parameter (s, t) through m_cptr.
		/// </summary>
		public unsafe double DistanceAt(double s, double t)
		{
			return Module1.ON_OffsetSurfaceFunction_DistanceAt(this.m_cptr, s, t);
		}
		/// <summary>
		/// Needs a writable wrapper. It calls the native Destroy, and the wrapper keeps its
		/// pointers and ownership flag afterward.
		/// </summary>
		public unsafe void Destroy()
		{
			ON_OffsetSurfaceFunction* ptr = this.m_ptr;
			if (ptr == null)
			{
				throw new ConstException("OnOffsetSurfaceFunction", "Destroy");
			}
			Module1.ON_OffsetSurfaceFunction_Destroy(ptr);
		}
		/// <summary>
		/// disposing selects DestroyNative, which also suppresses finalization; the finalizer path
		/// uses FinalizeNative.
		/// </summary>
		protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
		{
			if (disposing)
			{
				this.DestroyNative();
			}
			else
			{
				this.FinalizeNative();
			}
		}
		/// <summary>
		/// After this call both pointers are null, and a second call finds nothing to delete.
		/// </summary>
		public void Dispose()
		{
			this.Dispose(true);
			GC.SuppressFinalize(this);
		}

		/// <summary>
		/// The native call writes the i-th point's parameter into the new On2dPoint through its
		/// m_ptr.
		/// </summary>
		public unsafe On2dPoint OffsetSurfaceParameter(int i)
		{
			On2dPoint rc = new On2dPoint();
			Module1.ON_OffsetSurfaceFunction_OffsetSurfaceParameter(m_cptr, i, rc.m_ptr);
			return rc;
		}

		/// <summary>
		/// value is filled by native code; num_der is passed through unchanged.
		/// </summary>
		public unsafe bool EvaluateDistance(double s, double t, int num_der, out double[] value)
		{
			return Module1.ON_OffsetSurfaceFunction_EvaluateDistance(m_cptr, s, t, num_der, out value);
		}

		/// <summary>
		/// The native call writes the 3-D point for (s, t) into the new On3dPoint.
		/// </summary>
		public unsafe On3dPoint PointAt(double s, double t)
		{
			On3dPoint rc = new On3dPoint();
			Module1.ON_OffsetSurfaceFunction_PointAt(m_cptr, s, t, rc.m_ptr);
			return rc;
		}
	}
}
