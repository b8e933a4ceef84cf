namespace MIROZO.OpenNURBS {
    /// <summary>
    /// A model table: native array of ON_DimStyle held in place (16-byte header: +4 buffer handle,
    /// +8 count, +12 capacity). The model owns the table, so this wrapper never frees it.
    /// </summary>
    public partial class ArrayOnDimStyle : IArrayOnDimStyle {
        internal System.IntPtr m_ptr;
        internal System.IntPtr m_cptr;
        internal object m_pOwnerObject;
        internal ArrayOnDimStyle(System.IntPtr ptr, object owner) {
            m_cptr = ptr;
            m_pOwnerObject = owner;
        }
        internal ArrayOnDimStyle(System.IntPtr ptr, bool handleDelete, object owner) {
            m_ptr = ptr;
            m_cptr = ptr;
            m_pOwnerObject = owner;
        }
        public unsafe int m_count { get { return ((NativeArrayHeader*)m_cptr)->m_count; } }
        public unsafe int m_capacity { get { return ((NativeArrayHeader*)m_cptr)->m_capacity; } }
        public int Count() {
            return m_count;
        }
        public int Capacity() {
            return m_capacity;
        }
        public unsafe uint SizeOfArray() {
            return (uint)(m_capacity * sizeof(ON_DimStyle));
        }
        /// <summary>
        /// Wraps element index in place, tied to this array (writable when the array is); null when
        /// index is out of range.
        /// </summary>
        public unsafe IOnDimStyle this[int index] {
            get {
                NativeArrayHeader* p = (NativeArrayHeader*)m_cptr;
                if (index < 0 || index >= p->m_count) {
                    return null;
                }
                ON_DimStyle* e = (ON_DimStyle*)p->m_a + index;
                return m_ptr == System.IntPtr.Zero ? new OnDimStyle(e, (object)this) : new OnDimStyle(e, false, (object)this);
            }
        }
        public IOnDimStyle First() {
            return this[0];
        }
        public IOnDimStyle Last() {
            return this[m_count - 1];
        }
        public virtual System.Collections.IEnumerator GetEnumerator() {
            for (int i = 0; i < Count(); i++) {
                yield return this[i];
            }
        }
    }
}
