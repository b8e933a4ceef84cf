namespace MIROZO.OpenNURBS {
    /// <summary>
    /// Native array of ON_3dmView held in place (16-byte header: +4 buffer handle, +8 count,
    /// +12 capacity), owned by the object that embeds it, so this wrapper never frees it.
    /// </summary>
    public partial class ArrayOn3dmView : IArrayOn3dmView {
        internal unsafe Native3dmViewArray* m_ptr;
        internal unsafe Native3dmViewArray* m_cptr;
        internal object m_pOwnerObject;
        internal unsafe ArrayOn3dmView(Native3dmViewArray* ptr, object owner) {
            m_cptr = ptr;
            m_pOwnerObject = owner;
        }
        internal unsafe ArrayOn3dmView(Native3dmViewArray* ptr, bool handleDelete, object owner) {
            m_ptr = ptr;
            m_cptr = ptr;
            m_pOwnerObject = owner;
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
            return (uint)(m_capacity * sizeof(ON_3dmView));
        }
        /// <summary>
        /// Wraps element index in place, tied to this array (writable when the array is); null when
        /// index is out of range.
        /// </summary>
        public unsafe IOn3dmView this[int index] {
            get {
                Native3dmViewArray* p = m_cptr;
                if (index < 0 || index >= p->m_count) {
                    return null;
                }
                ON_3dmView* e = (ON_3dmView*)p->m_a + index;
                return m_ptr == null ? new On3dmView(e, (object)this) : new On3dmView(e, false, (object)this);
            }
        }
        public IOn3dmView First() {
            return this[0];
        }
        public IOn3dmView Last() {
            return this[m_count - 1];
        }
        public virtual System.Collections.IEnumerator GetEnumerator() {
            for (int i = 0; i < Count(); i++) {
                yield return this[i];
            }
        }
    }
}
