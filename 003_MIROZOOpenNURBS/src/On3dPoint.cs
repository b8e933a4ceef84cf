/*
 * Wraps a native ON_3dPoint, reached through Module1, so managed code can read and change its
 * coordinates and use its arithmetic and comparisons. Each wrapper holds two pointers:
 * constPointer serves every read, and m_ptr serves every write. A null m_ptr makes the wrapper
 * read-only, and its mutators throw ConstException. Public constructors allocate 24 bytes (three
 * doubles) with Module1.@new, run the native constructor and own the result; internal constructors
 * and WrapNativePointer adopt an existing pointer instead. Dispose or the finalizer deletes m_ptr
 * only when m_bDoDelete is set and Module1.g_InShutDown is false, then nulls both pointers.
 */
using System;

namespace MIROZO.OpenNURBS {

	public class On3dPoint : IOn3dPoint, System.IDisposable {
		/// <summary>
		/// Writable pointer and the one NativeDispose deletes; null means this wrapper is a
		/// read-only view.
		/// </summary>
		internal unsafe ON_3dPoint* m_ptr;
		/// <summary>
		/// Pointer used for every read, and the one other instances receive when this point is a
		/// right-hand operand.
		/// </summary>
		internal unsafe ON_3dPoint* constPointer;
		/// <summary>
		/// Holds the owner passed to the internal constructors, WrapNativePointer or
		/// SetOwnerReference; nothing in this class reads it back.
		/// </summary>
		internal object m_pOwnerObject;
		/// <summary>
		/// Ownership flag: only when true does disposal call Module1.delete on m_ptr.
		/// </summary>
		internal bool m_bDoDelete;

		public unsafe On3dPoint(MIROZO.OpenNURBS.ValueTypes.Point3d arg1) {
			m_bDoDelete = true;
			ON_3dPoint* returnValue__ = (ON_3dPoint*)Module1.@new(24u);
			try {
				// A null allocation skips the native constructor, so both pointers stay null; if
				// the constructor throws, the block is freed before rethrowing so it does not
				// leak.
				if (returnValue__ != null) returnValue__ = Module1.ON_3dPoint_ctor(returnValue__, arg1.X, arg1.Y, arg1.Z);
			} catch {
				Module1.delete((void*)returnValue__);
				throw;
			}
			m_ptr = returnValue__;
			constPointer = returnValue__;
		}

		public unsafe On3dPoint(IOn3dVector arg1) {
			m_bDoDelete = true;
			ON_3dPoint* returnValue__;
			// The interface is cast to On3dVector to reach its native pointer; another
			// implementation throws InvalidCastException, and a null argument throws
			// NullReferenceException when m_cptr is read.
			ON_3dVector* arg1Ptr = ((On3dVector)arg1).m_cptr;
			ON_3dPoint* returnValue__Temp0;
			returnValue__Temp0 = (ON_3dPoint*)Module1.@new(24u);
			try {
			// Same allocate-then-construct pattern, except a failed allocation is recorded
			// explicitly as a null result.
			if (returnValue__Temp0 != null) returnValue__ = Module1.ON_3dPoint_ctor(returnValue__Temp0, arg1Ptr);
			else returnValue__ = null;
			} catch {Module1.delete((void*)returnValue__Temp0); throw;}
			m_ptr = returnValue__;
			constPointer = returnValue__;
		}

		public unsafe On3dPoint(IOn4dPoint arg1) {
			m_bDoDelete = true;
			ON_3dPoint* returnValue__;
			// As with the vector overload, only On4dPoint instances are accepted, and the
			// conversion itself happens in the native constructor.
			ON_4dPoint* arg1Ptr = ((On4dPoint)arg1).m_cptr;
			ON_3dPoint* returnValue__Temp0;
			returnValue__Temp0 = (ON_3dPoint*)Module1.@new(24u);
			try {
			if (returnValue__Temp0 != null) returnValue__ = Module1.ON_3dPoint_ctor(returnValue__Temp0, arg1Ptr);
			else returnValue__ = null;
			} catch {Module1.delete((void*)returnValue__Temp0); throw;}
			m_ptr = returnValue__;
			constPointer = returnValue__;
		}

		public unsafe On3dPoint(IOn2dPoint arg1) {
			m_bDoDelete = true;
			ON_3dPoint* returnValue__;
			// Only On2dPoint instances are accepted; the native constructor receives the 2D
			// point's pointer.
			ON_2dPoint* arg1Ptr = ((On2dPoint)arg1).m_cptr;
			ON_3dPoint* returnValue__Temp0;
			returnValue__Temp0 = (ON_3dPoint*)Module1.@new(24u);
			try {
			if (returnValue__Temp0 != null) returnValue__ = Module1.ON_3dPoint_ctor(returnValue__Temp0, arg1Ptr);
			else returnValue__ = null;
			} catch {Module1.delete((void*)returnValue__Temp0); throw;}
			m_ptr = returnValue__;
			constPointer = returnValue__;
		}

		public unsafe On3dPoint(double x, double y, double z) {
			m_bDoDelete = true;
			ON_3dPoint* returnValue__ = (ON_3dPoint*)Module1.@new(24u);
			try {
				if (returnValue__ != null) returnValue__ = Module1.ON_3dPoint_ctor(returnValue__, x, y, z);
			} catch {
				Module1.delete((void*)returnValue__);
				throw;
			}
			m_ptr = returnValue__;
			constPointer = returnValue__;
		}

		public unsafe On3dPoint() {
			m_bDoDelete = true;
			ON_3dPoint* returnValue__ = (ON_3dPoint*)Module1.@new(24u);
			try {
				// The default constructor passes explicit zeros, so a new point is (0, 0, 0).
				if (returnValue__ != null) returnValue__ = Module1.ON_3dPoint_ctor(returnValue__, 0.0, 0.0, 0.0);
			} catch {
				Module1.delete((void*)returnValue__);
				throw;
			}
			m_ptr = returnValue__;
			constPointer = returnValue__;
		}

		/// <summary>
		/// The argument is unused and only selects this overload; both pointers stay null and
		/// m_bDoDelete stays false until SetNativePointers or SetPointers fills them.
		/// </summary>
		protected unsafe On3dPoint(System.ValueType s) {
			m_ptr = null;
			constPointer = null;
		}

		/// <summary>
		/// Read-only view: with m_ptr null, every setter and mutator throws ConstException, and
		/// disposal never deletes the point.
		/// </summary>
		internal unsafe On3dPoint(ON_3dPoint* ptr, object owner) {
			constPointer = ptr;
			m_ptr = null;
			m_bDoDelete = false;
			m_pOwnerObject = owner;
		}

		/// <summary>
		/// Adopts ptr as writable; handleDelete decides whether disposal frees it.
		/// </summary>
		internal unsafe On3dPoint(ON_3dPoint* ptr, bool handleDelete) {
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			constPointer = ptr;
			m_pOwnerObject = null;
		}

		internal unsafe On3dPoint(ON_3dPoint* ptr, bool handleDelete, object owner) {
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			constPointer = ptr;
			m_pOwnerObject = owner;
		}

		/// <summary>
		/// The finalizer path uses NativeDisposeOnFinalize, which skips GC.SuppressFinalize.
		/// </summary>
		~On3dPoint() {
			Dispose(false);
		}

		/// <summary>
		/// After this call, disposing the wrapper leaves the native point alive, so whoever holds
		/// the pointer must free it.
		/// </summary>
		internal virtual void ReleaseOwnership() {
			m_bDoDelete = false;
		}

		/// <summary>
		/// Assigns without checks; passing null for ptr turns the wrapper read-only while keeping
		/// reads working.
		/// </summary>
		internal unsafe void SetPointers(ON_3dPoint* cptr, ON_3dPoint* ptr) {
			constPointer = cptr;
			m_ptr = ptr;
		}

		protected void SetDoDeleteFlag(bool on) {
			m_bDoDelete = on;
		}

		/// <summary>
		/// Succeeds only on an empty wrapper (both pointers null) with a nonzero ptr; otherwise it
		/// changes nothing and returns false. bConstOnly true fills just constPointer, so the
		/// result is read-only. m_bDoDelete is left as is.
		/// </summary>
		protected unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly) {
			if ((constPointer == null) && (m_ptr == null) && (ptr != System.IntPtr.Zero)) {
				constPointer = (ON_3dPoint*)ptr.ToPointer();
				if (!bConstOnly)
					m_ptr = (ON_3dPoint*)ptr.ToPointer();
				return true;
			} else
				return false;
		}

		protected void SetOwnerReference(object owner) {
			m_pOwnerObject = owner;
		}

		public unsafe System.IntPtr InternalPointer {
			get {
				// Returns constPointer, so read-only views expose their address too; after
				// disposal this is IntPtr.Zero.
				System.IntPtr returnValue__ = new System.IntPtr((void*)constPointer);
				return returnValue__;
			}
		}

		private unsafe void NativeDispose() {
			// Delete is skipped while Module1.g_InShutDown is set; clearing the flag and pointers
			// afterwards makes a second Dispose do nothing, and the wrapper must not be read after
			// this.
			if (m_ptr != null && m_bDoDelete && !Module1.g_InShutDown)
				Module1.delete((void*)m_ptr);
			m_bDoDelete = false;
			m_ptr = null;
			constPointer = null;
			System.GC.SuppressFinalize(this);
		}

		private unsafe void NativeDisposeOnFinalize() {
			// Same cleanup as NativeDispose but without SuppressFinalize, since it already runs
			// inside the finalizer.
			if (m_ptr != null && m_bDoDelete && !Module1.g_InShutDown)
				Module1.delete((void*)m_ptr);
			m_bDoDelete = false;
			m_ptr = null;
			constPointer = null;
		}

		/// <summary>
		/// A zero pointer gives null instead of a wrapper. For isConst, doDelete is ignored and the
		/// result is a read-only, non-owning view that keeps owner referenced.
		/// </summary>
		public static unsafe On3dPoint WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner) {
			if (ptr == System.IntPtr.Zero) return null;
			if (isConst)
				return new On3dPoint((ON_3dPoint*)ptr.ToPointer(), owner);
			return new On3dPoint((ON_3dPoint*)ptr.ToPointer(), doDelete, owner);
		}

		public static unsafe On3dPoint WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete) {
			// Same as the owner overload, with no owner kept.
			if (ptr == System.IntPtr.Zero) return null;
			if (isConst)
				return new On3dPoint((ON_3dPoint*)ptr.ToPointer(), (object)null);
			return new On3dPoint((ON_3dPoint*)ptr.ToPointer(), doDelete, null);
		}

		public unsafe double x {
			get {
				// Reads go through constPointer, so they work on read-only views; the setter needs
				// m_ptr.
				return (*(ON_3dPoint*)constPointer).x;
			}
			set {
				ON_3dPoint* thisPtr = m_ptr;
				if (thisPtr == null)
					throw new ConstException("On3dPoint", "property_x");
				(*(ON_3dPoint*)((byte*)thisPtr + 0)).x = value;
			}
		}

		public unsafe double y {
			get {
				return (*(ON_3dPoint*)constPointer).y;
			}
			set {
				ON_3dPoint* thisPtr = m_ptr;
				if (thisPtr == null)
					throw new ConstException("On3dPoint", "property_y");
				(*(ON_3dPoint*)thisPtr).y = value;
			}
		}

		public unsafe double z {
			get {
				return (*(ON_3dPoint*)constPointer).z;
			}
			set {
				ON_3dPoint* thisPtr = m_ptr;
				if (thisPtr == null)
					throw new ConstException("On3dPoint", "property_z");
				(*(ON_3dPoint*)thisPtr).z = value;
			}
		}

		/// <summary>
		/// Mutates arg1 in place through m_ptr and returns the same instance. Like Set, it throws
		/// ConstException for a read-only arg1.
		/// </summary>
		public static unsafe On3dPoint op_MultiplicationAssignment(On3dPoint arg1, double arg2) {
			// A null arg1 throws NullReferenceException here rather than ConstException.
			if (arg1.m_ptr == null)
				throw new ConstException("On3dPoint", "op_MultiplicationAssignment");
			Module1.ON_3dPoint_op_MultiplyAssign(arg1.m_ptr, arg2);
			return arg1;
		}

		public static unsafe On3dPoint op_DivisionAssignment(On3dPoint arg1, double arg2) {
			if (arg1.m_ptr == null)
				throw new ConstException("On3dPoint", "op_DivisionAssignment");
			Module1.ON_3dPoint_op_DivideAssign(arg1.m_ptr, arg2);
			return arg1;
		}

		public static unsafe On3dPoint op_AdditionAssignment(On3dPoint arg1, IOn3dVector arg2) {
			// arg2 is cast before the const check, so a wrong argument type throws
			// InvalidCastException even when arg1 is read-only.
			On3dVector arg2Local = (On3dVector)arg2;
			if (arg1.m_ptr == null)
				throw new ConstException("On3dPoint", "op_AdditionAssignment");
			Module1.ON_3dPoint_op_AddAssign(arg1.m_ptr, arg2Local.m_cptr);
			return arg1;
		}

		public static unsafe On3dPoint op_AdditionAssignment(On3dPoint arg1, IOn3dPoint arg2) {
			On3dPoint arg2Local = (On3dPoint)arg2;
			if (arg1.m_ptr == null)
				throw new ConstException("On3dPoint", "op_AdditionAssignment");
			// The right operand is read through its constPointer, so a read-only point is accepted
			// as arg2.
			Module1.ON_3dPoint_op_AddAssign(arg1.m_ptr, arg2Local.constPointer);
			return arg1;
		}

		public static unsafe On3dPoint op_SubtractionAssignment(On3dPoint arg1, IOn3dVector arg2) {
			On3dVector arg2Local = (On3dVector)arg2;
			if (arg1.m_ptr == null)
				throw new ConstException("On3dPoint", "op_SubtractionAssignment");
			Module1.ON_3dPoint_op_SubtractAssign(arg1.m_ptr, arg2Local.m_cptr);
			return arg1;
		}

		public static unsafe On3dPoint op_SubtractionAssignment(On3dPoint arg1, IOn3dPoint arg2) {
			On3dPoint arg2Local = (On3dPoint)arg2;
			if (arg1.m_ptr == null)
				throw new ConstException("On3dPoint", "op_SubtractionAssignment");
			Module1.ON_3dPoint_op_SubtractAssign(arg1.m_ptr, arg2Local.constPointer);
			return arg1;
		}

		public static unsafe double operator *(On3dPoint arg1, IOn4dPoint arg2) {
			double returnValue__;
			ON_4dPoint* arg2Ptr = ((On4dPoint)arg2).m_cptr;
			// Returns a scalar computed natively; both operands are only read, so read-only
			// wrappers work on either side.
			returnValue__ = Module1.ON_3dPoint_op_Multiply(arg1.constPointer, arg2Ptr);
			return returnValue__;
		}

		public static unsafe double operator *(On3dPoint arg1, IOn3dVector arg2) {
			double returnValue__;
			ON_3dVector* arg2Ptr = ((On3dVector)arg2).m_cptr;
			returnValue__ = Module1.ON_3dPoint_op_Multiply(arg1.constPointer, arg2Ptr);
			return returnValue__;
		}

		public static unsafe double operator *(On3dPoint arg1, IOn3dPoint arg2) {
			double returnValue__;
			ON_3dPoint* arg2Ptr = ((On3dPoint)arg2).constPointer;
			returnValue__ = Module1.ON_3dPoint_op_Multiply(arg1.constPointer, arg2Ptr);
			return returnValue__;
		}

		public static unsafe bool operator ==(On3dPoint arg1, IOn3dPoint arg2) {
			bool returnValue__;
			// Null handling: two nulls are equal and one null is unequal, so the native comparison
			// only ever sees two live pointers.
			if (((object)arg1 == null) && (arg2 == null))
				return true;
			if (((object)arg1 == null) || (arg2 == null))
				return false;
			ON_3dPoint* arg2Ptr = ((On3dPoint)arg2).constPointer;
			returnValue__ = Module1.ON_3dPoint_op_Equal(arg1.constPointer, arg2Ptr);
			return returnValue__;
		}

		public static unsafe bool operator !=(On3dPoint arg1, IOn3dPoint arg2) {
			bool returnValue__;
			// Defined as the negation of ==, so it inherits the same null rules.
			returnValue__ = (!(arg1 == arg2));
			return returnValue__;
		}

		public static unsafe bool operator <=(On3dPoint arg1, IOn3dPoint arg2) {
			bool returnValue__;
			// Unlike ==, the ordering operators do not check for null, and a null operand throws
			// NullReferenceException.
			ON_3dPoint* arg2Ptr = ((On3dPoint)arg2).constPointer;
			returnValue__ = Module1.ON_3dPoint_op_LessOrEqual(arg1.constPointer, arg2Ptr);
			return returnValue__;
		}

		public static unsafe bool operator >=(On3dPoint arg1, IOn3dPoint arg2) {
			bool returnValue__;
			ON_3dPoint* arg2Ptr = ((On3dPoint)arg2).constPointer;
			returnValue__ = Module1.ON_3dPoint_op_GreaterOrEqual(arg1.constPointer, arg2Ptr);
			return returnValue__;
		}

		public static unsafe bool operator <(On3dPoint arg1, IOn3dPoint arg2) {
			bool returnValue__;
			ON_3dPoint* arg2Ptr = ((On3dPoint)arg2).constPointer;
			returnValue__ = Module1.ON_3dPoint_op_Less(arg1.constPointer, arg2Ptr);
			return returnValue__;
		}

		public static unsafe bool operator >(On3dPoint arg1, IOn3dPoint arg2) {
			bool returnValue__;
			ON_3dPoint* arg2Ptr = ((On3dPoint)arg2).constPointer;
			returnValue__ = Module1.ON_3dPoint_op_Greater(arg1.constPointer, arg2Ptr);
			return returnValue__;
		}

		/// <summary>
		/// Answers natively from the read pointer, so it works on read-only views.
		/// </summary>
		public unsafe bool IsValid() {
			bool returnValue__;
			returnValue__ = Module1.ON_3dPoint_IsValid(constPointer);
			return returnValue__;
		}

		public unsafe void Set(double x, double y, double z) {
			ON_3dPoint* thisPtr = m_ptr;
			if (thisPtr == null)
				throw new ConstException("On3dPoint", "Set");
			Module1.ON_3dPoint_Set(thisPtr, x, y, z);
		}

		public unsafe double DistanceTo(IOn3dPoint arg1) {
			 double returnValue__;
			ON_3dPoint* arg1Ptr = ((On3dPoint)arg1).constPointer;
			returnValue__ = Module1.ON_3dPoint_DistanceTo(constPointer, arg1Ptr);
			return returnValue__;
		}

		public unsafe int MaximumCoordinateIndex() {
			 int returnValue__;
			returnValue__ = Module1.ON_3dPoint_MaximumCoordinateIndex(constPointer);
			return returnValue__;
		}

		public unsafe double MaximumCoordinate() {
			 double returnValue__;
			returnValue__ = Module1.ON_3dPoint_MaximumCoordinate(constPointer);
			return returnValue__;
		}

		public unsafe int MinimumCoordinateIndex() {
			 int returnValue__;
			returnValue__ = Module1.ON_3dPoint_MinimumCoordinateIndex(constPointer);
			return returnValue__;
		}

		public unsafe double MinimumCoordinate() {
			 double returnValue__;
			returnValue__ = Module1.ON_3dPoint_MinimumCoordinate(constPointer);
			return returnValue__;
		}

		public unsafe double Fuzz() {
			 double returnValue__;
			// The overload without arguments uses OnUtil.On_ZERO_TOLERANCE as the tolerance.
			returnValue__ = Module1.ON_3dPoint_Fuzz(constPointer, OnUtil.On_ZERO_TOLERANCE);
			return returnValue__;
		}

		public unsafe double Fuzz(double tolerance) {
			 double returnValue__;
			returnValue__ = Module1.ON_3dPoint_Fuzz(constPointer, tolerance);
			return returnValue__;
		}

		public unsafe void Zero() {
			ON_3dPoint* thisPtr = m_ptr;
			if (thisPtr == null)
				throw new ConstException("On3dPoint", "Zero");
			Module1.ON_3dPoint_Zero(thisPtr);
		}

		public unsafe void Transform(IOnXform arg1) {
			ON_3dPoint* thisPtr = m_ptr;
			if (thisPtr == null)
				throw new ConstException("On3dPoint", "Transform");
			// The transform is cast only after the const check, so a read-only point fails with
			// ConstException first.
			OnXform arg1Local = (OnXform)arg1;
			Module1.ON_3dPoint_Transform(thisPtr, arg1Local.m_cptr);
		}

		public unsafe void Rotate(double sin_angle, double cos_angle, IOn3dVector axis, IOn3dPoint center) {
			ON_3dPoint* thisPtr = m_ptr;
			if (thisPtr == null)
				throw new ConstException("On3dPoint", "Rotate");
			On3dPoint arg2Local;
			On3dVector arg2 = (On3dVector)axis;
			arg2Local = (On3dPoint)center;
			// Sine and cosine are passed through unchanged; center is read through its
			// constPointer, so it may be a read-only view.
			Module1.ON_3dPoint_Rotate(thisPtr, sin_angle, cos_angle, arg2.m_cptr, arg2Local.constPointer);
		}

		public unsafe void Rotate(double angle, IOn3dVector axis, IOn3dPoint center) {
			ON_3dPoint* thisPtr = m_ptr;
			if (thisPtr == null)
				throw new ConstException("On3dPoint", "Rotate");
			On3dPoint arg2Local;
			On3dVector arg2 = (On3dVector)axis;
			arg2Local = (On3dPoint)center;
			// Same checks as the sine/cosine overload, with a single angle passed to the native
			// rotate.
			Module1.ON_3dPoint_Rotate(thisPtr, angle, arg2.m_cptr, arg2Local.constPointer);
		}

		public virtual unsafe bool Equals(IOn3dPoint other) {
			bool returnValue__;
			// Uses the same native equality as ==; implementations other than On3dPoint throw
			// InvalidCastException.
			if (null == other) return false;
			On3dPoint arg1Local = (On3dPoint)other;
			returnValue__ = Module1.ON_3dPoint_op_Equal(constPointer, arg1Local.constPointer);
			return returnValue__;
		}

		public override bool Equals(object obj) {
			if (null == obj) return false;
			// Objects that are not IOn3dPoint compare unequal instead of throwing.
			IOn3dPoint arg1Local = obj as IOn3dPoint;
			if (null != arg1Local)
				return Equals(arg1Local);
			return false;
		}

		public override unsafe string ToString() {
			// string.Format uses the current culture, so (1, 2.5, 3) prints as "1, 2.5, 3" where
			// '.' is the decimal mark.
			return string.Format("{0}, {1}, {2}", (*constPointer).x, (*constPointer).y, (*constPointer).z);
		}

		public virtual unsafe int CompareTo(IOn3dPoint other) {
			// Null sorts before every point. Otherwise the native < and > decide, and points that
			// are neither less nor greater compare as 0.
			if (null == other) return 1;
			On3dPoint arg1Local = (On3dPoint)other;
			if (Module1.ON_3dPoint_op_Less(constPointer, arg1Local.constPointer))
				return -1;
			if (Module1.ON_3dPoint_op_Greater(constPointer, arg1Local.constPointer))
				return 1;
			return 0;
		}

		protected virtual void Dispose(bool disposing) {
			// Explicit disposal goes through NativeDispose, which also suppresses finalization;
			// the finalizer passes false.
			if (disposing) {
				NativeDispose();
			}
			else {
				NativeDisposeOnFinalize();
			}
		}
	    public void Dispose() {
            Dispose(true);
            // Repeats the suppression NativeDispose already did, which has no further effect.
            System.GC.SuppressFinalize(this);
        }
	}
}
