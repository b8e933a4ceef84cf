/*
 * Wraps a native ON_3dPoint array and reads it in place through m_cptr, so counts and coordinates
 * always show the current native state. get_iDefault, First and Last return element wrappers that
 * point into the buffer and keep this array as owner. get_X, get_Y, get_Z, TryFastGet, the indexer
 * and CopyToArray return copied values. Whether the wrapper may free the array is fixed when a
 * constructor or SetNativePointers sets m_ptr and m_bDoDelete. Dispose, whether called directly or
 * by the finalizer, frees the native array at most once and nulls both pointers, after which no
 * member may be used.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS {
    /// <summary>
    /// Wrapper of a native array of ON_3dPoint (16-byte header: +4 buffer handle, +8 count, +12 capacity).
    /// </summary>
    public partial class ArrayOn3dPoint : IArrayOn3dPoint, System.IDisposable {
        /// <summary>
        /// Writable pointer, and the one Dispose frees; it stays null when the array is only
        /// borrowed.
        /// </summary>
        internal unsafe NativeArrayOn3dPoint* m_ptr;
        /// <summary>
        /// Read pointer dereferenced by every accessor.
        /// </summary>
        internal unsafe NativeArrayOn3dPoint* m_cptr;
        /// <summary>
        /// Reference to the object the array belongs to, kept so that object stays reachable while
        /// this wrapper is.
        /// </summary>
        internal object m_pOwnerObject;
        /// <summary>
        /// Ownership flag: Dispose frees only if this is true and m_ptr is set.
        /// </summary>
        internal bool m_bDoDelete;
        /// <summary>
        /// Unattached state with both pointers null, to be filled once through SetNativePointers.
        /// </summary>
        protected unsafe ArrayOn3dPoint(System.ValueType s) {
            m_ptr = null;
            m_cptr = null;
        }
        /// <summary>
        /// A new empty native array, owned and freed by this wrapper.
        /// </summary>
        public unsafe ArrayOn3dPoint() : this((NativeArrayOn3dPoint*)Module1.@new(16u), true, null) {
        }
        /// <summary>
        /// Borrowed read-only view; Dispose will not free ptr because m_ptr stays null.
        /// </summary>
        internal unsafe ArrayOn3dPoint(NativeArrayOn3dPoint* ptr, object owner) {
            m_cptr = ptr;
            m_ptr = null;
            m_bDoDelete = false;
            m_pOwnerObject = owner;
        }
        internal unsafe ArrayOn3dPoint(NativeArrayOn3dPoint* ptr, bool handleDelete) : this(ptr, handleDelete, null) {
        }
        /// <summary>
        /// Writable view of ptr; Dispose frees it only when handleDelete is true.
        /// </summary>
        internal unsafe ArrayOn3dPoint(NativeArrayOn3dPoint* ptr, bool handleDelete, object owner) {
            m_bDoDelete = handleDelete;
            m_ptr = ptr;
            m_cptr = ptr;
            m_pOwnerObject = owner;
        }
        ~ArrayOn3dPoint() {
            Dispose(false);
        }
        [return: MarshalAs(UnmanagedType.U1)]
        protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly) {
            // Succeeds only on an unattached wrapper with a non-zero ptr; otherwise it returns
            // false and changes nothing.
            if (m_cptr != null || m_ptr != null || ptr == System.IntPtr.Zero) {
                return false;
            }
            m_cptr = (NativeArrayOn3dPoint*)ptr.ToPointer();
            // Read-only binding leaves m_ptr null, so this wrapper can never free the array.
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
        /// Sized from capacity, so unused slots are counted: capacity 10 with count 3 gives 10 *
        /// sizeof(ON_3dPoint).
        /// </summary>
        public unsafe uint SizeOfArray() {
            return (uint)(m_cptr->m_capacity * sizeof(ON_3dPoint));
        }
        /// <summary>
        /// Address of element index in the live buffer, or null when index is out of range.
        /// </summary>
        private unsafe ON_3dPoint* At(int index) {
            NativeArrayOn3dPoint* p = m_cptr;
            // Valid indexes are 0..count-1; with count 3, index 3 yields null and index 1 yields
            // m_a + 1.
            return index >= 0 && index < p->m_count ? p->m_a + index : null;
        }
        private unsafe ON_3dPoint* Item(int index) {
            ON_3dPoint* e = At(index);
            if (e == null) {
                throw new System.IndexOutOfRangeException();
            }
            return e;
        }
        /// <summary>
        /// Wraps element index in place, read-only and tied to this array; null when out of range.
        /// </summary>
        internal unsafe IOn3dPoint get_iDefault(int index) {
            ON_3dPoint* e = At(index);
            // The element wrapper refers to the native element itself, with this array passed as
            // owner.
            return e == null ? null : new On3dPoint(e, (object)this);
        }
        public unsafe IOn3dPoint First() {
            return get_iDefault(0);
        }
        public unsafe IOn3dPoint Last() {
            // On an empty array this asks for index -1, so the result is null.
            return get_iDefault(m_cptr->m_count - 1);
        }
        public unsafe int Search(IOn3dPoint item) {
            // Casts item to On3dPoint and passes its constPointer; another implementation throws
            // InvalidCastException, and null throws on access.
            return Module1.ON_SimpleArray_Search(m_cptr, ((On3dPoint)item).constPointer, sizeof(ON_3dPoint));
        }
        public unsafe int BinarySearch(IOn3dPoint item, [MarshalAs(UnmanagedType.U1)] bool compare_increasing) {
            return Module1.ON_3dPointArray_BinarySearch(m_cptr, ((On3dPoint)item).constPointer, compare_increasing);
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
            ON_3dPoint* e = At(index);
            if (e == null) {
                // All three outputs are zeroed so every out parameter is assigned on the failure
                // path.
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
        public unsafe ValueTypes.Point3d this[int index] {
            get {
                ON_3dPoint* e = Item(index);
                // Copies x, y and z into a value, detached from the native buffer.
                return new ValueTypes.Point3d { X = e->x, Y = e->y, Z = e->z };
            }
        }
        /// <summary>
        /// The coordinates of all elements in order, 3 per element.
        /// </summary>
        public unsafe double[] CopyToArray() {
            // Three doubles per point are copied in order from m_a; 2 points give x0, y0, z0, x1,
            // y1, z1.
            double[] rc = new double[m_cptr->m_count * 3];
            if (rc.Length > 0) {
                Marshal.Copy((System.IntPtr)m_cptr->m_a, rc, 0, rc.Length);
            }
            return rc;
        }
        public unsafe nint ArrayPtr() {
            // The address stays usable only while the native array keeps this buffer.
            return (nint)m_cptr->m_a;
        }
        public virtual System.Collections.IEnumerator GetEnumerator() {
            return new NurbsArrayEnumerators.Point3dArrayEnumerator(this);
        }
        /// <summary>
        /// Only an owning wrapper frees the native array, and not during shutdown.
        /// </summary>
        protected virtual unsafe void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing) {
            // Native cleanup runs only for a writable, owning wrapper outside shutdown; during
            // shutdown the memory is left and only the fields are reset.
            if (m_ptr != null && m_bDoDelete && !Module1.g_InShutDown) {
                Module1.ON_SimpleArray_Destroy(m_ptr);
                Module1.delete(m_ptr);
            }
            // Resetting here means a second Dispose or a later finalizer run does nothing.
            m_bDoDelete = false;
            m_ptr = null;
            m_cptr = null;
        }
        public void Dispose() {
            Dispose(true);
            // Cleanup is done, so the finalizer need not run.
            System.GC.SuppressFinalize(this);
        }
    }
}
