namespace MIROZO.OpenNURBS {
    /// <summary>
    /// Wrapper of a native ON_SimpleArray<int> (16-byte header: +4 buffer handle, +8 count, +12 capacity).
    /// </summary>
    public partial class Arrayint : IArrayint, System.IDisposable {
        internal unsafe IntArrayNative* m_ptr;
        internal unsafe IntArrayNative* m_cptr;
        internal object m_pOwnerObject;
        internal bool m_bDoDelete;
        internal unsafe Arrayint(IntArrayNative* ptr, object owner) {
            m_cptr = ptr;
            m_pOwnerObject = owner;
        }
        internal unsafe Arrayint(IntArrayNative* ptr, bool handleDelete, object owner) {
            m_bDoDelete = handleDelete;
            m_ptr = ptr;
            m_cptr = ptr;
            m_pOwnerObject = owner;
        }
        ~Arrayint() {
            Dispose(false);
        }
        public unsafe int m_count { get { return m_cptr->m_count; } }
        public unsafe int m_capacity { get { return m_cptr->m_capacity; } }
        public int Count() {
            return m_count;
        }
        public int Capacity() {
            return m_capacity;
        }
        public unsafe uint SizeOfArray() {
            return (uint)(m_capacity * sizeof(int));
        }
        /// <summary>
        /// An index outside 0..Count-1 throws, so First and Last throw on an empty array.
        /// </summary>
        public unsafe int this[int index] {
            get {
                IntArrayNative* p = m_cptr;
                if (index < 0 || index >= p->m_count) {
                    throw new System.IndexOutOfRangeException();
                }
                return p->m_a[index];
            }
        }
        public int First() {
            return this[0];
        }
        public int Last() {
            return this[m_count - 1];
        }
        public unsafe System.IntPtr ArrayPtr() {
            return (System.IntPtr)m_cptr->m_a;
        }
        /// <summary>
        /// A copy in a new native array that the clone owns.
        /// </summary>
        public unsafe object Clone() {
            IntArrayNative* p = (IntArrayNative*)Module1.@new(16u);
            Module1.ON_SimpleArray_Copy(p, m_cptr, sizeof(int));
            return new Arrayint(p, true, null);
        }
        public System.Collections.IEnumerator GetEnumerator() {
            for (int i = 0; i < Count(); i++) {
                yield return this[i];
            }
        }
        /// <summary>
        /// Only an owning wrapper frees the native array, and not during shutdown.
        /// </summary>
        protected virtual unsafe void Dispose(bool disposing) {
            if (m_ptr != null && m_bDoDelete && !Module1.g_InShutDown) {
                Module1.ON_SimpleArray_Destroy(m_ptr);
                Module1.delete(m_ptr);
            }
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
