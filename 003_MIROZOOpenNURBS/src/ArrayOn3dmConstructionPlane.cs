/*
 * Wraps a native list of construction planes so that managed code can read and edit it. The list
 * header is read directly at fixed byte offsets (items handle, count, capacity), and elements are
 * reached by a fixed stride from the items base; edits go through Module1 routines. Two pointers
 * are kept: m_cptr serves reads, and m_ptr serves writes and deletion, so a wrapper built without
 * m_ptr throws ConstException from every mutating member. Native memory is freed on Dispose or
 * finalization only when the wrapper holds a write pointer and was told to delete.
 */
namespace MIROZO.OpenNURBS {
	using System;
	using System.Collections;
	using NurbsArrayEnumerators;
	public unsafe partial class ArrayOn3dmConstructionPlane : IArrayOn3dmConstructionPlane, IDisposable {
		/// <summary>
		/// Byte stride between consecutive elements in the native items buffer; ElementAt and
		/// SizeOfArray both scale by it.
		/// </summary>
		private const int ElementSize = 160;
		/// <summary>
		/// Write pointer. It is null for const wraps, and every mutating member and the class
		/// indexer check it before touching the list.
		/// </summary>
		internal ConstructionPlaneNative* m_ptr;
		/// <summary>
		/// Read pointer, used by the count and capacity queries and by the interface accessors. It
		/// equals m_ptr whenever both are set through a constructor.
		/// </summary>
		internal ConstructionPlaneNative* m_cptr;
		/// <summary>
		/// Holds whatever object was passed as owner; this class only stores it.
		/// </summary>
		internal object m_pOwnerObject;
		/// <summary>
		/// When true, ReleaseOnFinalize destroys and deletes the native list through m_ptr.
		/// </summary>
		internal bool m_bDoDelete;

		/// <summary>
		/// The element count is stored as an int at byte offset 8 of the native header; SetCountOf
		/// writes the same field.
		/// </summary>
		private static int CountOf (ConstructionPlaneNative* array) {
			return *(int*)((byte*)array + 8);
		}
		private static void SetCountOf (ConstructionPlaneNative* array, int count) {
			*(int*)((byte*)array + 8) = count;
		}
		private static int CapacityOf (ConstructionPlaneNative* array) {
			return *(int*)((byte*)array + 12);
		}
		/// <summary>
		/// Byte offset 4 holds a handle that Handles.Ptr resolves to the first element; ElementAt
		/// adds its stride to that base.
		/// </summary>
		private static ON_3dmConstructionPlane* ItemsOf (ConstructionPlaneNative* array) {
			return Handles.Ptr<ON_3dmConstructionPlane>(*(int*)((byte*)array + 4));
		}
		/// <summary>
		/// Index 3, for example, lands 3 * 160 = 480 bytes past the items base. No bounds check is
		/// made here, so callers test the index against CountOf first.
		/// </summary>
		private static ON_3dmConstructionPlane* ElementAt (ConstructionPlaneNative* array, int index) {
			return (ON_3dmConstructionPlane*)((byte*)ItemsOf(array) + index * ElementSize);
		}

		/// <summary>
		/// Ignores its argument and leaves both pointers null, so a derived class can attach a
		/// native list later through SetNativePointers.
		/// </summary>
		protected ArrayOn3dmConstructionPlane (ValueType s) {
			m_ptr = null;
			m_cptr = null;
		}
		/// <summary>
		/// Const wrap: only the read pointer is set and deletion is off, so mutators throw
		/// ConstException.
		/// </summary>
		internal ArrayOn3dmConstructionPlane (ConstructionPlaneNative* ptr, object owner) {
			m_cptr = ptr;
			m_ptr = null;
			m_bDoDelete = false;
			m_pOwnerObject = owner;
		}
		internal ArrayOn3dmConstructionPlane (ConstructionPlaneNative* ptr, bool handleDelete) {
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = null;
		}
		internal ArrayOn3dmConstructionPlane (ConstructionPlaneNative* ptr, bool handleDelete, object owner) {
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = owner;
		}
		/// <summary>
		/// Clearing the flag keeps a later Dispose or finalization from deleting a native list that
		/// another holder now owns.
		/// </summary>
		internal virtual void ReleaseOwnership () {
			m_bDoDelete = false;
		}
		internal void SetPointers (ConstructionPlaneNative* cptr, ConstructionPlaneNative* ptr) {
			m_cptr = cptr;
			m_ptr = ptr;
		}
		protected void SetDoDeleteFlag (bool on) {
			m_bDoDelete = on;
		}
		/// <summary>
		/// Attaches a pointer only once, while both pointers are still null and ptr is nonzero.
		/// Passing bConstOnly leaves the wrapper read-only, and any rejected call returns false and
		/// changes nothing.
		/// </summary>
		protected bool SetNativePointers (IntPtr ptr, bool bConstOnly) {
			if (null==m_cptr && null==m_ptr && IntPtr.Zero!=ptr) {
				m_cptr = (ConstructionPlaneNative*)ptr.ToPointer();
				if (!bConstOnly)
					m_ptr = (ConstructionPlaneNative*)ptr.ToPointer();
				return true;
			}
			return false;
		}
		protected void SetOwnerReference (object owner) {
			m_pOwnerObject = owner;
		}
		public IntPtr InternalPointer {
			get {
				return new IntPtr((void*)m_cptr);
			}
		}
		/// <summary>
		/// A zero pointer yields null rather than an empty wrapper.
		/// </summary>
		public static ArrayOn3dmConstructionPlane WrapNativePointer (IntPtr ptr, bool isConst, bool doDelete, object owner) {
			if (IntPtr.Zero==ptr)
				return null;
			// Const wraps ignore doDelete. They never delete the native list, and they
			// leave the write pointer null.
			if (isConst)
				return new ArrayOn3dmConstructionPlane((ConstructionPlaneNative*)ptr.ToPointer(), owner);
			return new ArrayOn3dmConstructionPlane((ConstructionPlaneNative*)ptr.ToPointer(), doDelete, owner);
		}
		public static ArrayOn3dmConstructionPlane WrapNativePointer (IntPtr ptr, bool isConst, bool doDelete) {
			if (IntPtr.Zero==ptr)
				return null;
			if (isConst)
				return new ArrayOn3dmConstructionPlane((ConstructionPlaneNative*)ptr.ToPointer(), (object)null);
			return new ArrayOn3dmConstructionPlane((ConstructionPlaneNative*)ptr.ToPointer(), doDelete, (object)null);
		}
		/// <summary>
		/// Reads through m_cptr, so it also works on const wraps.
		/// </summary>
		public int m_count {
			get {
				return CountOf(m_cptr);
			}
		}
		public int m_capacity {
			get {
				return CapacityOf(m_cptr);
			}
		}
		/// <summary>
		/// Zeroes count, capacity and the items handle directly in the header without calling any
		/// Module1 routine, leaving the wrapper looking empty.
		/// </summary>
		public void EmergencyDestroy () {
			ConstructionPlaneNative* unmanaged = m_ptr;
			if (null==unmanaged)
				throw new ConstException("ArrayOn3dmConstructionPlane","EmergencyDestroy");
			*(int*)((byte*)unmanaged + 8) = 0;
			*(int*)((byte*)unmanaged + 12) = 0;
			*(int*)((byte*)unmanaged + 4) = 0;
		}
		public int Count () {
			return CountOf(m_cptr);
		}
		public int Capacity () {
			return CapacityOf(m_cptr);
		}
		/// <summary>
		/// Allocated bytes, not used bytes: a capacity of 4 gives 4 * 160 = 640 even when the count
		/// is lower.
		/// </summary>
		public uint SizeOfArray () {
			return (uint)(CapacityOf(m_cptr) * ElementSize);
		}
		public virtual void Remove (int index) {
			ConstructionPlaneNative* unmanaged = m_ptr;
			if (null==unmanaged)
				throw new ConstException("ArrayOn3dmConstructionPlane","Remove");
			Module1.Array_ON_3dmConstructionPlane_Remove(unmanaged, index);
		}
		/// <summary>
		/// Removes the last element by passing count - 1, for example index 4 when the count is 5.
		/// On an empty list this passes -1.
		/// </summary>
		public void Remove () {
			ConstructionPlaneNative* unmanaged = m_ptr;
			if (null==unmanaged)
				throw new ConstException("ArrayOn3dmConstructionPlane","Remove");
			Module1.Array_ON_3dmConstructionPlane_Remove(unmanaged, CountOf(unmanaged) - 1);
		}
		public void Empty () {
			ConstructionPlaneNative* unmanaged = m_ptr;
			if (null==unmanaged)
				throw new ConstException("ArrayOn3dmConstructionPlane","Empty");
			Module1.Array_ON_3dmConstructionPlane_Empty(unmanaged);
		}
		public void Reverse () {
			ConstructionPlaneNative* unmanaged = m_ptr;
			if (null==unmanaged)
				throw new ConstException("ArrayOn3dmConstructionPlane","Reverse");
			Module1.Array_ON_3dmConstructionPlane_Reverse(unmanaged);
		}
		public void Swap (int index0, int index1) {
			ConstructionPlaneNative* unmanaged = m_ptr;
			if (null==unmanaged)
				throw new ConstException("ArrayOn3dmConstructionPlane","Swap");
			Module1.Array_ON_3dmConstructionPlane_Swap(unmanaged, index0, index1);
		}
		public void Zero () {
			ConstructionPlaneNative* unmanaged = m_ptr;
			if (null==unmanaged)
				throw new ConstException("ArrayOn3dmConstructionPlane","Zero");
			Module1.Array_ON_3dmConstructionPlane_Zero(unmanaged);
		}
		/// <summary>
		/// Only grows. A request at or below the current capacity makes no native call.
		/// </summary>
		public void Reserve (int capacity) {
			ConstructionPlaneNative* unmanaged = m_ptr;
			if (null==unmanaged)
				throw new ConstException("ArrayOn3dmConstructionPlane","Reserve");
			if (CapacityOf(unmanaged) < capacity)
				Module1.Array_ON_3dmConstructionPlane_SetCapacity(unmanaged, capacity);
		}
		/// <summary>
		/// Sets the capacity to the current count, so a list holding 3 elements with room for 10
		/// ends at capacity 3.
		/// </summary>
		public void Shrink () {
			ConstructionPlaneNative* unmanaged = m_ptr;
			if (null==unmanaged)
				throw new ConstException("ArrayOn3dmConstructionPlane","Shrink");
			Module1.Array_ON_3dmConstructionPlane_SetCapacity(unmanaged, CountOf(unmanaged));
		}
		public void Destroy () {
			ConstructionPlaneNative* unmanaged = m_ptr;
			if (null==unmanaged)
				throw new ConstException("ArrayOn3dmConstructionPlane","Destroy");
			Module1.Array_ON_3dmConstructionPlane_SetCapacity(unmanaged, 0);
		}
		/// <summary>
		/// Writes the header count directly, with no native call. Values outside 0..capacity are
		/// ignored silently, so a count of 12 with capacity 10 changes nothing.
		/// </summary>
		public void SetCount (int count) {
			ConstructionPlaneNative* unmanaged = m_ptr;
			if (null==unmanaged)
				throw new ConstException("ArrayOn3dmConstructionPlane","SetCount");
			if (count >= 0 && count <= CapacityOf(unmanaged))
				SetCountOf(unmanaged, count);
		}
		public void SetCapacity (int capacity) {
			ConstructionPlaneNative* unmanaged = m_ptr;
			if (null==unmanaged)
				throw new ConstException("ArrayOn3dmConstructionPlane","SetCapacity");
			Module1.Array_ON_3dmConstructionPlane_SetCapacity(unmanaged, capacity);
		}
		/// <summary>
		/// The read-only accessor works through m_cptr, so it serves const wraps. An out-of-range
		/// index returns null instead of throwing.
		/// </summary>
		IOn3dmConstructionPlane IArrayOn3dmConstructionPlane.this[int index] {
			get {
				ConstructionPlaneNative* unmanaged = m_cptr;
				if (index >= 0 && index < CountOf(unmanaged)) {
					ON_3dmConstructionPlane* item = ElementAt(unmanaged, index);
					if (null!=item)
						return new On3dmConstructionPlane(item, (object)this);
				}
				return null;
			}
		}
		/// <summary>
		/// Reads the element at the items base, which is index 0; iLast uses count - 1. Each call
		/// returns a new wrapper with this list as owner.
		/// </summary>
		internal virtual IOn3dmConstructionPlane iFirst () {
			ConstructionPlaneNative* unmanaged = m_cptr;
			if (CountOf(unmanaged) > 0) {
				ON_3dmConstructionPlane* item = ItemsOf(unmanaged);
				if (null!=item)
					return new On3dmConstructionPlane(item, (object)this);
			}
			return null;
		}
		IOn3dmConstructionPlane IArrayOn3dmConstructionPlane.First () {
			return this.iFirst();
		}
		internal virtual IOn3dmConstructionPlane iLast () {
			ConstructionPlaneNative* unmanaged = m_cptr;
			int count = CountOf(unmanaged);
			if (count > 0) {
				ON_3dmConstructionPlane* item = ElementAt(unmanaged, count - 1);
				if (null!=item)
					return new On3dmConstructionPlane(item, (object)this);
			}
			return null;
		}
		IOn3dmConstructionPlane IArrayOn3dmConstructionPlane.Last () {
			return this.iLast();
		}
		/// <summary>
		/// Unlike the interface indexer, this one needs the write pointer and throws ConstException
		/// on a const wrap. Out-of-range indexes still return null.
		/// </summary>
		public On3dmConstructionPlane this[int index] {
			get {
				ConstructionPlaneNative* unmanaged = m_ptr;
				if (null==unmanaged)
					throw new ConstException("ArrayOn3dmConstructionPlane","property_get");
				if (index >= 0 && index < CountOf(unmanaged)) {
					ON_3dmConstructionPlane* item = ElementAt(unmanaged, index);
					if (null!=item)
						return new On3dmConstructionPlane(item, false, (object)this);
				}
				return null;
			}
			// Copies the native value of the assigned wrapper into the existing slot through
			// m_cptr. An index outside 0..count-1 is ignored, so the list never grows here.
			set {
				ConstructionPlaneNative* unmanaged = m_ptr;
				if (null==unmanaged)
					throw new ConstException("ArrayOn3dmConstructionPlane","property_set");
				if (index >= 0 && index < CountOf(unmanaged)) {
					ON_3dmConstructionPlane* item = ElementAt(unmanaged, index);
					if (null!=item)
						Module1.ON_3dmConstructionPlane_set_this(item, value.m_cptr);
				}
			}
		}
		public On3dmConstructionPlane First () {
			ConstructionPlaneNative* unmanaged = m_ptr;
			if (null==unmanaged)
				throw new ConstException("ArrayOn3dmConstructionPlane","First");
			if (CountOf(unmanaged) > 0) {
				ON_3dmConstructionPlane* item = ItemsOf(unmanaged);
				if (null!=item)
					return new On3dmConstructionPlane(item, false, (object)this);
			}
			return null;
		}
		public On3dmConstructionPlane Last () {
			ConstructionPlaneNative* unmanaged = m_ptr;
			if (null==unmanaged)
				throw new ConstException("ArrayOn3dmConstructionPlane","Last");
			int count = CountOf(unmanaged);
			if (count > 0) {
				ON_3dmConstructionPlane* item = ElementAt(unmanaged, count - 1);
				if (null!=item)
					return new On3dmConstructionPlane(item, false, (object)this);
			}
			return null;
		}
		/// <summary>
		/// The cast means only On3dmConstructionPlane instances are accepted; any other
		/// IOn3dmConstructionPlane implementation throws InvalidCastException. The value is passed
		/// through its read pointer.
		/// </summary>
		public void Append (IOn3dmConstructionPlane val) {
		ConstructionPlaneNative* unmanaged = m_ptr;
		if (null==unmanaged)
			throw new ConstException("ArrayOn3dmConstructionPlane","Append");
		On3dmConstructionPlane rhsMan = (On3dmConstructionPlane)val;
		Module1.Array_ON_3dmConstructionPlane_Append_const(unmanaged, rhsMan.m_cptr);
		}
		public void Insert (int index, IOn3dmConstructionPlane val) {
		ConstructionPlaneNative* unmanaged = m_ptr;
		if (null==unmanaged)
			throw new ConstException("ArrayOn3dmConstructionPlane","Insert");
		On3dmConstructionPlane rhsMan = (On3dmConstructionPlane)val;
		Module1.Array_ON_3dmConstructionPlane_Insert_const(unmanaged, index, rhsMan.m_cptr);
		}
		/// <summary>
		/// Returns a new enumerator built over this list.
		/// </summary>
		public virtual IEnumerator GetEnumerator () {
			return new ArrayOn3dmConstructionPlaneEnumerator(this);
		}
		private void ReleaseOnDispose()
		{
			ReleaseOnFinalize();
			GC.SuppressFinalize(this);
		}

		/// <summary>
		/// Frees the native list only when a write pointer exists, deletion is on and
		/// Module1.g_InShutDown is false.
		/// </summary>
		private unsafe void ReleaseOnFinalize()
		{
			ConstructionPlaneNative* ptr = m_ptr;
			if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
			{
				Module1.ON_SimpleArray_Destroy(ptr);
				Module1.delete(ptr);
			}
			// Clears the flag and both pointers whether or not anything was freed, so a second
			// call frees nothing.
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
		}

		/// <summary>
		/// Both paths end in ReleaseOnFinalize; the disposing path also suppresses finalization.
		/// </summary>
		protected virtual void Dispose (bool disposing) {
			if (disposing)
				ReleaseOnDispose();
			else
				ReleaseOnFinalize();
		}
		public void Dispose () {
			Dispose(true);
			GC.SuppressFinalize(this);
		}
	}
}
