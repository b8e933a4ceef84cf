namespace MIROZO.OpenNURBS {
    /// <summary>
    /// A model table: native array of ONX_Model_RenderLight held in place (16-byte header: +4 buffer handle,
    /// +8 count, +12 capacity). The model owns the table, so this wrapper never frees it.
    /// </summary>
    public partial class ArrayOnXModel_RenderLight : IArrayOnXModel_RenderLight {
        internal System.IntPtr m_ptr;
        internal System.IntPtr m_cptr;
        internal object m_pOwnerObject;
        internal ArrayOnXModel_RenderLight(System.IntPtr ptr, object owner) {
            m_cptr = ptr;
            m_pOwnerObject = owner;
        }
        internal ArrayOnXModel_RenderLight(System.IntPtr ptr, bool handleDelete, object owner) {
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
            return (uint)(m_capacity * sizeof(ONX_Model_RenderLight));
        }
        /// <summary>
        /// Wraps element index in place, tied to this array (writable when the array is); null when
        /// index is out of range.
        /// </summary>
        public unsafe IOnXModel_RenderLight this[int index] {
            get {
                NativeArrayHeader* p = (NativeArrayHeader*)m_cptr;
                if (index < 0 || index >= p->m_count) {
                    return null;
                }
                ONX_Model_RenderLight* e = (ONX_Model_RenderLight*)p->m_a + index;
                return m_ptr == System.IntPtr.Zero ? new OnXModel_RenderLight(e, (object)this) : new OnXModel_RenderLight(e, false, (object)this);
            }
        }
        public void Reserve(int capacity) {
            if (m_ptr == System.IntPtr.Zero) throw new ConstException("ArrayOnXModel_RenderLight", "Reserve");
            Module1.ONX_Model_LightTable_Reserve(m_ptr, capacity);
        }
        /// <summary>
        /// Appends a copy of x.
        /// </summary>
        public unsafe void Append(IOnXModel_RenderLight x) {
            if (m_ptr == System.IntPtr.Zero) throw new ConstException("ArrayOnXModel_RenderLight", "Append");
            Module1.ONX_Model_LightTable_Append(m_ptr, (ONX_Model_RenderLight*)((OnXModel_RenderLight)x).m_cptr);
        }
        public IOnXModel_RenderLight First() {
            return this[0];
        }
        public IOnXModel_RenderLight Last() {
            return this[m_count - 1];
        }
        public virtual System.Collections.IEnumerator GetEnumerator() {
            for (int i = 0; i < Count(); i++) {
                yield return this[i];
            }
        }
    }
}
