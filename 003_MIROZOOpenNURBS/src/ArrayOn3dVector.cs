/*
 * Lets managed code read a native ON_3dVector array in place, using m_cptr for every access
 * instead of a managed copy. Wrappers returned by get_iDefault, First and Last address single
 * elements in the live buffer and hold this array as owner. Coordinate getters, TryFastGet, the
 * indexer and CopyToArray return copies of the data. The constructor or SetNativePointers decides
 * once whether m_ptr is set and whether m_bDoDelete asks Dispose to free the array. Dispose clears
 * both pointers, and every member needs m_cptr, so the wrapper is unusable afterwards.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS {
    /// <summary>
    /// Wrapper of a native array of ON_3dVector (16-byte header: +4 buffer handle, +8 count, +12 capacity).
    /// </summary>
    public partial class ArrayOn3dVector : IArrayOn3dVector, System.IDisposable {
        /// <summary>
        /// Pointer with modify and free rights; it is null whenever the wrapper only borrows the
        /// array.
        /// </summary>
        internal unsafe NativeVector3dArray* m_ptr;
        /// <summary>
        /// Pointer used for all reads.
        /// </summary>
        internal unsafe NativeVector3dArray* m_cptr;
        /// <summary>
        /// Keeps the owner object reachable while this wrapper is alive.
        /// </summary>
        internal object m_pOwnerObject;
        /// <summary>
        /// Dispose deletes the native array only while this is true and m_ptr is set.
        /// </summary>
        internal bool m_bDoDelete;
        /// <summary>
        /// Starts detached with both pointers null; SetNativePointers can bind an array once.
        /// </summary>
        protected unsafe ArrayOn3dVector(System.ValueType s) {
            m_ptr = null;
            m_cptr = null;
        }
        /// <summary>
        /// A new empty native array, owned and freed by this wrapper.
        /// </summary>
        public unsafe ArrayOn3dVector() : this((NativeVector3dArray*)Module1.@new(16u), true, null) {
        }
        /// <summary>
        /// Borrowing constructor: read access only, so Dispose leaves the array alone.
        /// </summary>
        internal unsafe ArrayOn3dVector(NativeVector3dArray* ptr, object owner) {
            m_cptr = ptr;
            m_ptr = null;
            m_bDoDelete = false;
            m_pOwnerObject = owner;
        }
        internal unsafe ArrayOn3dVector(NativeVector3dArray* ptr, bool handleDelete) : this(ptr, handleDelete, null) {
        }
        /// <summary>
        /// Binds ptr for reading and writing; handleDelete decides whether Dispose frees it.
        /// </summary>
        internal unsafe ArrayOn3dVector(NativeVector3dArray* ptr, bool handleDelete, object owner) {
            m_bDoDelete = handleDelete;
            m_ptr = ptr;
            m_cptr = ptr;
            m_pOwnerObject = owner;
        }
        ~ArrayOn3dVector() {
            Dispose(false);
        }
        [return: MarshalAs(UnmanagedType.U1)]
        protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly) {
            // A zero ptr, or a wrapper already bound through either pointer, makes the attach
            // fail.
            if (m_cptr != null || m_ptr != null || ptr == System.IntPtr.Zero) {
                return false;
            }
            m_cptr = (NativeVector3dArray*)ptr.ToPointer();
            // Only a non-const attach grants write access by setting m_ptr.
            if (!bConstOnly) {
                m_ptr = m_cptr;
            }
            return true;
        }
        public unsafe int m_count { get { return m_cptr->m_count; } }
        public unsafe int m_capacity { get { return m_cptr->m_capacity; } }
        public unsafe int Count() {
            return m_cptr->m_count;
        }
        public unsafe int Capacity() {
            return m_cptr->m_capacity;
        }
        /// <summary>
        /// Bytes for the whole allocation: count 2 with capacity 4 still gives 4 *
        /// sizeof(ON_3dVector).
        /// </summary>
        public unsafe uint SizeOfArray() {
            return (uint)(m_cptr->m_capacity * sizeof(ON_3dVector));
        }
        /// <summary>
        /// Address of element index in the live buffer, or null when index is out of range.
        /// </summary>
        private unsafe ON_3dVector* At(int index) {
            NativeVector3dArray* p = m_cptr;
            // Returns null outside 0..count-1; with count 1 only index 0 maps to m_a.
            return index >= 0 && index < p->m_count ? p->m_a + index : null;
        }
        private unsafe ON_3dVector* Item(int index) {
            ON_3dVector* e = At(index);
            if (e == null) {
                throw new System.IndexOutOfRangeException();
            }
            return e;
        }
        /// <summary>
        /// Wraps element index in place, read-only and tied to this array; null when out of range.
        /// </summary>
        internal unsafe IOn3dVector get_iDefault(int index) {
            ON_3dVector* e = At(index);
            // The element wrapper addresses the buffer in place and is given this array as owner.
            return e == null ? null : new On3dVector(e, (object)this);
        }
        public unsafe IOn3dVector First() {
            return get_iDefault(0);
        }
        public unsafe IOn3dVector Last() {
            // For an empty array count - 1 is -1, so At fails and the result is null.
            return get_iDefault(m_cptr->m_count - 1);
        }
        public unsafe int Search(IOn3dVector item) {
            // item must be an On3dVector for the cast to succeed; its m_cptr and the element size
            // go to the native search.
            return Module1.ON_SimpleArray_Search(m_cptr, ((On3dVector)item).m_cptr, sizeof(ON_3dVector));
        }
        public unsafe int BinarySearch(IOn3dVector item, [MarshalAs(UnmanagedType.U1)] bool compare_increasing) {
            return Module1.ON_3dVectorArray_BinarySearch(m_cptr, ((On3dVector)item).m_cptr, compare_increasing);
        }
        public unsafe double get_X(int index) {
            return Item(index)->x;
        }
        public unsafe double get_Y(int index) {
            return Item(index)->y;
        }
        public unsafe double get_Z(int index) {
            return Item(index)->z;
        }
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool TryFastGet(int index, out double x, out double y, out double z) {
            ON_3dVector* e = At(index);
            if (e == null) {
                // x, y and z are zeroed because out parameters must be assigned even when the
                // index is rejected.
                x = y = z = 0;
                return false;
            }
            x = e->x;
            y = e->y;
            z = e->z;
            return true;
        }
        /// <summary>
        /// A copy of the element; an index outside 0..Count-1 throws.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("ValueAt")]
        public unsafe ValueTypes.Vector3d this[int index] {
            get {
                ON_3dVector* e = Item(index);
                // The returned Vector3d is a copy and does not change with the native element.
                return new ValueTypes.Vector3d { X = e->x, Y = e->y, Z = e->z };
            }
        }
        /// <summary>
        /// The coordinates of all elements in order, 3 per element.
        /// </summary>
        public unsafe double[] CopyToArray() {
            // Copies three doubles per vector in order from m_a; 2 vectors give x0, y0, z0, x1,
            // y1, z1.
            double[] rc = new double[m_cptr->m_count * 3];
            if (rc.Length > 0) {
                Marshal.Copy((System.IntPtr)m_cptr->m_a, rc, 0, rc.Length);
            }
            return rc;
        }
        public unsafe nint ArrayPtr() {
            // The address is valid only while the native array keeps this buffer.
            return (nint)m_cptr->m_a;
        }
        public virtual System.Collections.IEnumerator GetEnumerator() {
            return new NurbsArrayEnumerators.Vector3dArrayEnumerator(this);
        }
        /// <summary>
        /// Only an owning wrapper frees the native array, and not during shutdown.
        /// </summary>
        protected virtual unsafe void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing) {
            // The native array is freed only if the wrapper is writable, owning and not in
            // shutdown; in every case the fields are then cleared.
            if (m_ptr != null && m_bDoDelete && !Module1.g_InShutDown) {
                Module1.ON_SimpleArray_Destroy(m_ptr);
                Module1.delete(m_ptr);
            }
            // After the reset, repeated Dispose calls and the finalizer find nothing to free.
            m_bDoDelete = false;
            m_ptr = null;
            m_cptr = null;
        }
        public void Dispose() {
            Dispose(true);
            // Cleanup has run, so finalization is suppressed.
            System.GC.SuppressFinalize(this);
        }
    }
}
