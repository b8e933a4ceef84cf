/*
 * Presents a native simple array of material-ref elements as a managed object and reads its header
 * fields directly. The count sits at byte offset 8 and the capacity at offset 12. The int at
 * offset 4 is turned into the element base by Handles.Ptr, and elements lie 60 bytes apart. Reads
 * use m_cptr while writes need m_ptr, so a wrapper built read-only throws ConstException from each
 * mutating member. Changes to the element storage go through NativeArrays, and disposal deletes
 * the native array only when ownership was handed to this wrapper.
 */
namespace MIROZO.OpenNURBS {
    public partial class ArrayOnMaterialRef : IArrayOnMaterialRef, System.IDisposable {
        /// <summary>
        /// Writable pointer. When null, mutators and the public indexer, First and Last throw
        /// ConstException.
        /// </summary>
        internal unsafe MaterialRefNative* m_ptr;
        /// <summary>
        /// Read pointer behind Count, Capacity, m_count, m_capacity, InternalPointer and the
        /// interface accessors.
        /// </summary>
        internal unsafe MaterialRefNative* m_cptr;
        internal object m_pOwnerObject;
        /// <summary>
        /// Ownership flag checked by ReleaseOnFinalize before destroying and deleting the native
        /// array.
        /// </summary>
        internal bool m_bDoDelete;
        /// <summary>
        /// Starts with no memory attached and ignores its argument; SetNativePointers can attach
        /// memory afterwards.
        /// </summary>
        protected unsafe ArrayOnMaterialRef(System.ValueType s) {
            m_ptr = null;
            m_cptr = null;
        }
        /// <summary>
        /// Read-only view: m_ptr stays null and deletion is off, so the array is neither modified
        /// nor freed through this wrapper.
        /// </summary>
        internal unsafe ArrayOnMaterialRef(MaterialRefNative* ptr, object owner) {
            m_cptr = ptr;
            m_ptr = null;
            m_bDoDelete = false;
            m_pOwnerObject = owner;
        }
        /// <summary>
        /// Both pointers refer to the array; handleDelete controls whether disposal deletes it.
        /// </summary>
        internal unsafe ArrayOnMaterialRef(MaterialRefNative* ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool handleDelete) {
            m_bDoDelete = handleDelete;
            m_ptr = ptr;
            m_cptr = ptr;
            m_pOwnerObject = null;
        }
        internal unsafe ArrayOnMaterialRef(MaterialRefNative* ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool handleDelete, object owner) {
            m_bDoDelete = handleDelete;
            m_ptr = ptr;
            m_cptr = ptr;
            m_pOwnerObject = owner;
        }
        /// <summary>
        /// Gives up deletion while keeping both pointers, so the wrapper remains usable after
        /// ownership moves elsewhere.
        /// </summary>
        internal virtual void ReleaseOwnership() {
            m_bDoDelete = false;
        }
        /// <summary>
        /// Sets both pointers independently and leaves m_bDoDelete as it is; a null ptr makes the
        /// wrapper read-only.
        /// </summary>
        internal unsafe void SetPointers(MaterialRefNative* cptr, MaterialRefNative* ptr) {
            m_cptr = cptr;
            m_ptr = ptr;
        }
        protected void SetDoDeleteFlag([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool on) {
            m_bDoDelete = on;
        }
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
        protected unsafe bool SetNativePointers(System.IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool bConstOnly) {
            if (m_cptr == null && m_ptr == null && ptr != System.IntPtr.Zero) {
                m_cptr = (MaterialRefNative*)ptr.ToPointer();
                if (!bConstOnly) {
                    m_ptr = (MaterialRefNative*)ptr.ToPointer();
                }
                return true;
            }
            return false;
        }
        protected void SetOwnerReference(object owner) {
            m_pOwnerObject = owner;
        }
        /// <summary>
        /// Returns the read pointer, which is also set on read-only wrappers; zero before any
        /// memory is attached.
        /// </summary>
        public unsafe System.IntPtr InternalPointer {
            get {
                System.IntPtr pointer = new System.IntPtr((void*)m_cptr);
                return pointer;
            }
        }
        /// <summary>
        /// Returns null for a zero pointer. When isConst is set, doDelete is ignored:
        /// the wrapper is read-only, never frees the memory but keeps the owner.
        /// </summary>
        public static unsafe ArrayOnMaterialRef WrapNativePointer(System.IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool isConst, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool doDelete, object owner) {
            if (ptr == System.IntPtr.Zero) {
                return null;
            }
            if (isConst) {
                return new ArrayOnMaterialRef((MaterialRefNative*)ptr.ToPointer(), owner);
            }
            return new ArrayOnMaterialRef((MaterialRefNative*)ptr.ToPointer(), doDelete, owner);
        }
        /// <summary>
        /// Delegates nothing, but behaves like the owner overload with a null owner.
        /// </summary>
        public static unsafe ArrayOnMaterialRef WrapNativePointer(System.IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool isConst, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool doDelete) {
            if (ptr == System.IntPtr.Zero) {
                return null;
            }
            if (isConst) {
                return new ArrayOnMaterialRef((MaterialRefNative*)ptr.ToPointer(), (object)null);
            }
            return new ArrayOnMaterialRef((MaterialRefNative*)ptr.ToPointer(), doDelete, (object)null);
        }
        public unsafe int m_count {
            get {
                return *(int*)((byte*)m_cptr + 8);
            }
        }
        public unsafe int m_capacity {
            get {
                return *(int*)((byte*)m_cptr + 12);
            }
        }
        /// <summary>
        /// Clears count, capacity and the element handle in the header directly, so the array reads
        /// as empty; no NativeArrays call is made.
        /// </summary>
        public unsafe void EmergencyDestroy() {
            MaterialRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMaterialRef", "EmergencyDestroy");
            }
            *(int*)((byte*)array + 8) = 0;
            *(int*)((byte*)array + 12) = 0;
            *(int*)((byte*)array + 4) = 0;
        }
        /// <summary>
        /// Goes through m_cptr, so read-only wrappers can call it.
        /// </summary>
        public unsafe int Count() {
            return *(int*)((byte*)m_cptr + 8);
        }
        public unsafe int Capacity() {
            return *(int*)((byte*)m_cptr + 12);
        }
        /// <summary>
        /// Capacity times the 60-byte stride: capacity 4 reports 240, regardless of how many slots
        /// are used.
        /// </summary>
        public unsafe uint SizeOfArray() {
            return (uint)(*(int*)((byte*)m_cptr + 12) * 60);
        }
        public virtual unsafe void Remove(int index) {
            MaterialRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMaterialRef", "Remove");
            }
            NativeArrays.RemoveMaterialRef(array, index);
        }
        /// <summary>
        /// Passes count - 1 to remove the last element; an empty array yields index -1.
        /// </summary>
        public unsafe void Remove() {
            MaterialRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMaterialRef", "Remove");
            }
            NativeArrays.RemoveMaterialRef(array, *(int*)((byte*)array + 8) - 1);
        }
        public unsafe void Empty() {
            MaterialRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMaterialRef", "Empty");
            }
            NativeArrays.EmptyMaterialRefs(array);
        }
        public unsafe void Reverse() {
            MaterialRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMaterialRef", "Reverse");
            }
            NativeArrays.ReverseMaterialRefs(array);
        }
        public unsafe void Swap(int index0, int index1) {
            MaterialRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMaterialRef", "Swap");
            }
            NativeArrays.SwapMaterialRefs(array, index0, index1);
        }
        public unsafe void Zero() {
            MaterialRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMaterialRef", "Zero");
            }
            NativeArrays.ZeroMaterialRefs(array);
        }
        /// <summary>
        /// Never shrinks: the call is made only when the current capacity is below the request.
        /// Capacity 10 with Reserve(6) leaves 10; Reserve(12) sets 12.
        /// </summary>
        public unsafe void Reserve(int capacity) {
            MaterialRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMaterialRef", "Reserve");
            }
            if (*(int*)((byte*)array + 12) < capacity) {
                NativeArrays.SetMaterialRefCapacity(array, capacity);
            }
        }
        /// <summary>
        /// Trims capacity down to the count, so 2 elements in 10 slots leaves 2.
        /// </summary>
        public unsafe void Shrink() {
            MaterialRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMaterialRef", "Shrink");
            }
            NativeArrays.SetMaterialRefCapacity(array, *(int*)((byte*)array + 8));
        }
        /// <summary>
        /// Only adjusts the header count, without constructing or clearing elements. Counts outside
        /// 0..capacity are ignored silently: capacity 3 accepts SetCount(0) to SetCount(3) but not
        /// SetCount(-1) or SetCount(4).
        /// </summary>
        public unsafe void SetCount(int count) {
            MaterialRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMaterialRef", "SetCount");
            }
            if (count >= 0 && count <= *(int*)((byte*)array + 12)) {
                *(int*)((byte*)array + 8) = count;
            }
        }
        /// <summary>
        /// Passes the value straight through, so unlike Reserve it can lower the capacity.
        /// </summary>
        public unsafe void SetCapacity(int capacity) {
            MaterialRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMaterialRef", "SetCapacity");
            }
            NativeArrays.SetMaterialRefCapacity(array, capacity);
        }
        /// <summary>
        /// Uses m_cptr, so it works on read-only wrappers; out-of-range indexes return null instead
        /// of throwing.
        /// </summary>
        unsafe IOnMaterialRef IArrayOnMaterialRef.this[int index] {
            get {
                MaterialRefNative* array = m_cptr;
                if (index >= 0 && index < *(int*)((byte*)array + 8)) {
                    // Offset is index * 60 from the base, so index 3 is at base + 180.
                    ON_MaterialRef* item = (ON_MaterialRef*)(index * 60 + Handles.Ptr<byte>(*(int*)((byte*)array + 4)));
                    if (item != null) {
                        return new OnMaterialRef(item, (object)this);
                    }
                }
                return null;
            }
        }
        /// <summary>
        /// Null when the count is 0; otherwise wraps the first element with this array as the owner
        /// argument.
        /// </summary>
        internal virtual unsafe IOnMaterialRef iFirst() {
            MaterialRefNative* array = m_cptr;
            if (*(int*)((byte*)array + 8) > 0) {
                ON_MaterialRef* item = (ON_MaterialRef*)(Handles.Ptr<byte>(*(int*)((byte*)array + 4)));
                if (item != null) {
                    return new OnMaterialRef(item, (object)this);
                }
            }
            return null;
        }
        IOnMaterialRef IArrayOnMaterialRef.First() {
            return this.iFirst();
        }
        internal virtual unsafe IOnMaterialRef iLast() {
            MaterialRefNative* array = m_cptr;
            int count = *(int*)((byte*)array + 8);
            if (count > 0) {
                // For count 4 the address is base + 240 - 60 = base + 180, the element at index 3.
                ON_MaterialRef* item = (ON_MaterialRef*)(Handles.Ptr<byte>(*(int*)((byte*)array + 4)) + count * 60 - 60);
                if (item != null) {
                    return new OnMaterialRef(item, (object)this);
                }
            }
            return null;
        }
        IOnMaterialRef IArrayOnMaterialRef.Last() {
            return this.iLast();
        }
        /// <summary>
        /// Requires the writable pointer and throws on read-only wrappers. Items are created with
        /// the extra false argument, unlike those from the interface indexer.
        /// </summary>
        public unsafe OnMaterialRef this[int index] {
            get {
                MaterialRefNative* array = m_ptr;
                if (array == null) {
                    throw new ConstException("ArrayOnMaterialRef", "property_get");
                }
                if (index >= 0 && index < *(int*)((byte*)array + 8)) {
                    ON_MaterialRef* item = (ON_MaterialRef*)(index * 60 + Handles.Ptr<byte>(*(int*)((byte*)array + 4)));
                    if (item != null) {
                        return new OnMaterialRef(item, false, (object)this);
                    }
                }
                return null;
            }
        }
        public unsafe OnMaterialRef First() {
            MaterialRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMaterialRef", "First");
            }
            if (*(int*)((byte*)array + 8) > 0) {
                ON_MaterialRef* item = (ON_MaterialRef*)(Handles.Ptr<byte>(*(int*)((byte*)array + 4)));
                if (item != null) {
                    return new OnMaterialRef(item, false, (object)this);
                }
            }
            return null;
        }
        public unsafe OnMaterialRef Last() {
            MaterialRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMaterialRef", "Last");
            }
            int count = *(int*)((byte*)array + 8);
            if (count > 0) {
                ON_MaterialRef* item = (ON_MaterialRef*)(Handles.Ptr<byte>(*(int*)((byte*)array + 4)) + count * 60 - 60);
                if (item != null) {
                    return new OnMaterialRef(item, false, (object)this);
                }
            }
            return null;
        }
        /// <summary>
        /// Casts to OnMaterialRef, which throws for other implementations, then hands the value's
        /// m_cptr to AppendMaterialRef.
        /// </summary>
        public unsafe void Append(IOnMaterialRef val) {
            MaterialRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMaterialRef", "Append");
            }
            OnMaterialRef value = (OnMaterialRef)val;
            NativeArrays.AppendMaterialRef(array, value.m_cptr);
        }
        /// <summary>
        /// Same cast as Append; the index goes to InsertMaterialRef unchecked here.
        /// </summary>
        public unsafe void Insert(int index, IOnMaterialRef val) {
            MaterialRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMaterialRef", "Insert");
            }
            OnMaterialRef value = (OnMaterialRef)val;
            NativeArrays.InsertMaterialRef(array, index, value.m_cptr);
        }
        public virtual System.Collections.IEnumerator GetEnumerator() {
            return new NurbsArrayEnumerators.MaterialRefArrayEnumerator(this);
        }
        private void ReleaseOnDispose()
        {
          ReleaseOnFinalize();
          System.GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Deletes the array only with a writable pointer, the ownership flag set and
        /// Module1.g_InShutDown false. Afterwards it always resets the flag and both pointers, so
        /// repeated calls are harmless.
        /// </summary>
        private unsafe void ReleaseOnFinalize()
        {
          MaterialRefNative* ptr = m_ptr;
          if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
          {
            Module1.ON_SimpleArray_Destroy(ptr);
            Module1.delete(ptr);
          }
          m_bDoDelete = false;
          m_ptr = null;
          m_cptr = null;
        }

        /// <summary>
        /// The disposing branch differs only in also suppressing finalization before the same
        /// release runs.
        /// </summary>
        protected virtual void Dispose([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool disposing) {
            if (disposing) {
                ReleaseOnDispose();
            } else {
                ReleaseOnFinalize();
            }
        }
        public void Dispose() {
            Dispose(true);
            System.GC.SuppressFinalize((object)this);
        }
    }
}
