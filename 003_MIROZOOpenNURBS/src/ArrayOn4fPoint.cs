/*
 * Reads a native OpenNURBS simple array of single-precision 4D points in place through m_cptr.
 * m_ptr and m_bDoDelete decide whether the wrapper may write and whether Dispose frees the array.
 * Bounds checks happen once, in At, and Item, get_iDefault and TryFastGet turn a rejected index
 * into an exception, a null or false. Individual reads cover X, Y and Z. W is reached only through
 * the indexer or TryFastGet, and CopyToArray flattens everything to four floats per point.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS {
    /// <summary>
    /// Wrapper of a native array of ON_4fPoint (16-byte header: +4 buffer handle, +8 count, +12 capacity).
    /// </summary>
    public partial class ArrayOn4fPoint : IArrayOn4fPoint, System.IDisposable {
        /// <summary>
        /// Left null for read-only views, so Dispose never frees memory that this wrapper only
        /// borrows.
        /// </summary>
        internal unsafe NativePoint4fArray* m_ptr;
        /// <summary>
        /// All reads go through this pointer without a null check.
        /// </summary>
        internal unsafe NativePoint4fArray* m_cptr;
        internal object m_pOwnerObject;
        /// <summary>
        /// True only for a wrapper that allocated the array or was handed its ownership.
        /// </summary>
        internal bool m_bDoDelete;
        protected unsafe ArrayOn4fPoint(System.ValueType s) {
            m_ptr = null;
            m_cptr = null;
        }
        /// <summary>
        /// A new empty native array, owned and freed by this wrapper.
        /// </summary>
        public unsafe ArrayOn4fPoint() : this((NativePoint4fArray*)Module1.@new(16u), true, null) {
        }
        /// <summary>
        /// A non-owning, read-only view onto memory held by another object.
        /// </summary>
        internal unsafe ArrayOn4fPoint(NativePoint4fArray* ptr, object owner) {
            m_cptr = ptr;
            m_ptr = null;
            m_bDoDelete = false;
            m_pOwnerObject = owner;
        }
        internal unsafe ArrayOn4fPoint(NativePoint4fArray* ptr, bool handleDelete) : this(ptr, handleDelete, null) {
        }
        /// <summary>
        /// The public constructor comes here with a new 16-byte block and handleDelete true.
        /// </summary>
        internal unsafe ArrayOn4fPoint(NativePoint4fArray* ptr, bool handleDelete, object owner) {
            m_bDoDelete = handleDelete;
            m_ptr = ptr;
            m_cptr = ptr;
            m_pOwnerObject = owner;
        }
        ~ArrayOn4fPoint() {
            Dispose(false);
        }
        [return: MarshalAs(UnmanagedType.U1)]
        protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly) {
            // Only one attach is allowed, and never to a zero address.
            if (m_cptr != null || m_ptr != null || ptr == System.IntPtr.Zero) {
                return false;
            }
            m_cptr = (NativePoint4fArray*)ptr.ToPointer();
            // Skipped for a const-only attach, which leaves the wrapper read-only.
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
        public unsafe uint SizeOfArray() {
            // This counts the allocated capacity, not the used elements, so it gives the buffer
            // size in bytes.
            return (uint)(m_cptr->m_capacity * sizeof(ON_4fPoint));
        }
        /// <summary>
        /// Address of element index in the live buffer, or null when index is out of range.
        /// </summary>
        private unsafe ON_4fPoint* At(int index) {
            NativePoint4fArray* p = m_cptr;
            // Indices outside 0..m_count-1 give null, and every index does on an empty array.
            return index >= 0 && index < p->m_count ? p->m_a + index : null;
        }
        private unsafe ON_4fPoint* Item(int index) {
            ON_4fPoint* e = At(index);
            if (e == null) {
                throw new System.IndexOutOfRangeException();
            }
            return e;
        }
        /// <summary>
        /// Wraps element index in place, read-only and tied to this array; null when out of range.
        /// </summary>
        internal unsafe IOn4fPoint get_iDefault(int index) {
            ON_4fPoint* e = At(index);
            // The returned wrapper holds this array as its owner while it points into the buffer.
            return e == null ? null : new On4fPoint(e, (object)this);
        }
        public unsafe IOn4fPoint First() {
            return get_iDefault(0);
        }
        public unsafe IOn4fPoint Last() {
            // For an empty array this asks for index -1 and returns null.
            return get_iDefault(m_cptr->m_count - 1);
        }
        public unsafe int Search(IOn4fPoint item) {
            // The cast accepts only On4fPoint, and the element size drives the generic native
            // comparison.
            return Module1.ON_SimpleArray_Search(m_cptr, ((On4fPoint)item).constNativePointer, sizeof(ON_4fPoint));
        }
        public unsafe int BinarySearch(IOn4fPoint item, [MarshalAs(UnmanagedType.U1)] bool compare_increasing) {
            // The elements must already be sorted in the direction that compare_increasing
            // selects.
            return Module1.ON_4fPointArray_BinarySearch(m_cptr, ((On4fPoint)item).constNativePointer, compare_increasing);
        }
        public unsafe float get_X(int index) {
            return Item(index)->x;
        }
        public unsafe float get_Y(int index) {
            return Item(index)->y;
        }
        public unsafe float get_Z(int index) {
            return Item(index)->z;
        }
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool TryFastGet(int index, out float x, out float y, out float z, out float w) {
            ON_4fPoint* e = At(index);
            if (e == null) {
                // Every out value is zeroed when the index is rejected.
                x = y = z = w = 0;
                return false;
            }
            x = e->x;
            y = e->y;
            z = e->z;
            w = e->w;
            return true;
        }
        /// <summary>
        /// As the interface declares, this indexer reads the W coordinate of element index.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("W")]
        public unsafe float this[int index] {
            get {
                // An index outside 0..Count-1 throws from Item instead of returning a value.
                return Item(index)->w;
            }
        }
        /// <summary>
        /// The coordinates of all elements in order, 4 per element.
        /// </summary>
        public unsafe float[] CopyToArray() {
            // Four floats per point: 2 points give x0, y0, z0, w0, x1, y1, z1, w1.
            float[] rc = new float[m_cptr->m_count * 4];
            if (rc.Length > 0) {
                Marshal.Copy((System.IntPtr)m_cptr->m_a, rc, 0, rc.Length);
            }
            return rc;
        }
        public unsafe nint ArrayPtr() {
            // Valid only until the native buffer is reallocated or freed.
            return (nint)m_cptr->m_a;
        }
        public virtual System.Collections.IEnumerator GetEnumerator() {
            return new NurbsArrayEnumerators.Point4fArrayEnumerator(this);
        }
        /// <summary>
        /// Only an owning wrapper frees the native array, and not during shutdown.
        /// </summary>
        protected virtual unsafe void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing) {
            // Only an owning, writable wrapper frees the array, and never during shutdown.
            if (m_ptr != null && m_bDoDelete && !Module1.g_InShutDown) {
                Module1.ON_SimpleArray_Destroy(m_ptr);
                Module1.delete(m_ptr);
            }
            // After this reset, a second Dispose does nothing.
            m_bDoDelete = false;
            m_ptr = null;
            m_cptr = null;
        }
        public void Dispose() {
            Dispose(true);
            System.GC.SuppressFinalize(this);
        }
    }
}
