/*
 * Gives managed code a live view of a native ON_2dVector array; reads go straight to the buffer
 * through m_cptr instead of to a managed copy. Element wrappers from First, Last and get_iDefault
 * point into that buffer and keep this array as their owner. The indexer and CopyToArray instead
 * return copies of the coordinates. Freeing rights depend on m_ptr and m_bDoDelete, which are set
 * once by a constructor or SetNativePointers and cleared by Dispose. Every read dereferences
 * m_cptr, so the wrapper must not be used after it is disposed.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS {
    /// <summary>
    /// Wrapper of a native array of ON_2dVector (16-byte header: +4 buffer handle, +8 count, +12 capacity).
    /// </summary>
    public partial class ArrayOn2dVector : IArrayOn2dVector, System.IDisposable {
        /// <summary>
        /// Set only for writable wrappers; a null value here is what keeps Dispose from freeing a
        /// borrowed array.
        /// </summary>
        internal unsafe NativeVector2dArray* m_ptr;
        /// <summary>
        /// Read pointer used by every accessor, CopyToArray and ArrayPtr.
        /// </summary>
        internal unsafe NativeVector2dArray* m_cptr;
        /// <summary>
        /// Keeps the owning object reachable while this wrapper exists.
        /// </summary>
        internal object m_pOwnerObject;
        /// <summary>
        /// Ownership flag checked by Dispose together with m_ptr.
        /// </summary>
        internal bool m_bDoDelete;
        /// <summary>
        /// Creates an unattached wrapper with both pointers null; SetNativePointers can attach it
        /// once.
        /// </summary>
        protected unsafe ArrayOn2dVector(System.ValueType s) {
            m_ptr = null;
            m_cptr = null;
        }
        /// <summary>
        /// A new empty native array, owned and freed by this wrapper.
        /// </summary>
        public unsafe ArrayOn2dVector() : this((NativeVector2dArray*)Module1.@new(16u), true, null) {
        }
        /// <summary>
        /// Borrowing constructor: reads are allowed, but m_ptr is null and m_bDoDelete is false, so
        /// the array is never freed here.
        /// </summary>
        internal unsafe ArrayOn2dVector(NativeVector2dArray* ptr, object owner) {
            m_cptr = ptr;
            m_ptr = null;
            m_bDoDelete = false;
            m_pOwnerObject = owner;
        }
        internal unsafe ArrayOn2dVector(NativeVector2dArray* ptr, bool handleDelete) : this(ptr, handleDelete, null) {
        }
        /// <summary>
        /// Writable wrapper; handleDelete decides whether Dispose destroys and deletes ptr.
        /// </summary>
        internal unsafe ArrayOn2dVector(NativeVector2dArray* ptr, bool handleDelete, object owner) {
            m_bDoDelete = handleDelete;
            m_ptr = ptr;
            m_cptr = ptr;
            m_pOwnerObject = owner;
        }
        ~ArrayOn2dVector() {
            Dispose(false);
        }
        [return: MarshalAs(UnmanagedType.U1)]
        protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly) {
            // Refuses a zero pointer and any second attach, because a set pointer means an array
            // is already bound.
            if (m_cptr != null || m_ptr != null || ptr == System.IntPtr.Zero) {
                return false;
            }
            m_cptr = (NativeVector2dArray*)ptr.ToPointer();
            // Only a non-const attach sets m_ptr; the const-only form stays read-only and is never
            // freed by Dispose.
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
        /// Uses capacity, not count: capacity 5 with count 1 still reports 5 * sizeof(ON_2dVector)
        /// bytes.
        /// </summary>
        public unsafe uint SizeOfArray() {
            return (uint)(m_cptr->m_capacity * sizeof(ON_2dVector));
        }
        /// <summary>
        /// Address of element index in the live buffer, or null when index is out of range.
        /// </summary>
        private unsafe ON_2dVector* At(int index) {
            NativeVector2dArray* p = m_cptr;
            // Index must lie in 0..count-1; with count 4, index 4 gives null and index 0 gives
            // m_a.
            return index >= 0 && index < p->m_count ? p->m_a + index : null;
        }
        private unsafe ON_2dVector* Item(int index) {
            ON_2dVector* e = At(index);
            if (e == null) {
                throw new System.IndexOutOfRangeException();
            }
            return e;
        }
        /// <summary>
        /// Wraps element index in place, read-only and tied to this array; null when out of range.
        /// </summary>
        internal unsafe IOn2dVector get_iDefault(int index) {
            ON_2dVector* e = At(index);
            // The element wrapper addresses the buffer directly and receives this array as its
            // owner.
            return e == null ? null : new On2dVector(e, (object)this);
        }
        public unsafe IOn2dVector First() {
            return get_iDefault(0);
        }
        public unsafe IOn2dVector Last() {
            // An empty array gives index -1 here, which At rejects, so the result is null.
            return get_iDefault(m_cptr->m_count - 1);
        }
        public unsafe int Search(IOn2dVector item) {
            // Casts item to On2dVector and passes its native pointer with the element size; a
            // different implementation or null throws.
            return Module1.ON_SimpleArray_Search(m_cptr, ((On2dVector)item).m_cptr, sizeof(ON_2dVector));
        }
        public unsafe int BinarySearch(IOn2dVector item, [MarshalAs(UnmanagedType.U1)] bool compare_increasing) {
            return Module1.ON_2dVectorArray_BinarySearch(m_cptr, ((On2dVector)item).m_cptr, compare_increasing);
        }
        public unsafe double get_X(int index) {
            return Item(index)->x;
        }
        public unsafe double get_Y(int index) {
            return Item(index)->y;
        }
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool TryFastGet(int index, out double x, out double y) {
            ON_2dVector* e = At(index);
            if (e == null) {
                // On failure the outputs are zeroed because C# requires every out parameter to be
                // assigned.
                x = y = 0;
                return false;
            }
            x = e->x;
            y = e->y;
            return true;
        }
        /// <summary>
        /// A copy of the element; an index outside 0..Count-1 throws.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("ValueAt")]
        public unsafe ValueTypes.Vector2d this[int index] {
            get {
                ON_2dVector* e = Item(index);
                // Builds a value copy, so later changes to the native element do not affect it.
                return new ValueTypes.Vector2d { X = e->x, Y = e->y };
            }
        }
        /// <summary>
        /// The coordinates of all elements in order, 2 per element.
        /// </summary>
        public unsafe double[] CopyToArray() {
            // Allocates two doubles per vector and copies them in order from m_a; 2 vectors give
            // x0, y0, x1, y1.
            double[] rc = new double[m_cptr->m_count * 2];
            // An empty array skips Marshal.Copy and returns a zero-length array.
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
            return new NurbsArrayEnumerators.Vector2dArrayEnumerator(this);
        }
        /// <summary>
        /// Only an owning wrapper frees the native array, and not during shutdown.
        /// </summary>
        protected virtual unsafe void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing) {
            // The native array is freed only if writable, owned and not during shutdown; in every
            // case the fields are cleared afterwards.
            if (m_ptr != null && m_bDoDelete && !Module1.g_InShutDown) {
                Module1.ON_SimpleArray_Destroy(m_ptr);
                Module1.delete(m_ptr);
            }
            // After this, a repeated Dispose or finalizer run finds m_ptr null and frees nothing.
            m_bDoDelete = false;
            m_ptr = null;
            m_cptr = null;
        }
        public void Dispose() {
            Dispose(true);
            // Cleanup is already done, so the finalizer is suppressed.
            System.GC.SuppressFinalize(this);
        }
    }
}
