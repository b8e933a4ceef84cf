/*
 * Wraps a native simple array of mapping-ref elements in a managed class that reads the array
 * header in place. The int at byte offset 8 is the count, the int at offset 12 is the capacity,
 * and the int at offset 4 goes to Handles.Ptr to get the first element, with elements 32 bytes
 * apart. Two pointers are kept: m_cptr for reads and m_ptr for writes. A wrapper whose m_ptr is
 * null is read-only, and each mutating member then throws ConstException. Structural edits go
 * through NativeArrays, and disposal frees the native array only when this wrapper was given
 * ownership.
 */
namespace MIROZO.OpenNURBS {
    public partial class ArrayOnMappingRef : IArrayOnMappingRef, System.IDisposable {
        /// <summary>
        /// Writable pointer. It is null for a read-only wrapper, which makes the mutators and the
        /// public indexer, First and Last throw ConstException.
        /// </summary>
        internal unsafe MappingRefNative* m_ptr;
        /// <summary>
        /// Read pointer used by Count, Capacity, m_count, m_capacity, InternalPointer and the
        /// interface accessors.
        /// </summary>
        internal unsafe MappingRefNative* m_cptr;
        internal object m_pOwnerObject;
        /// <summary>
        /// When true, ReleaseOnFinalize destroys and deletes the native array through m_ptr.
        /// ReleaseOwnership clears it.
        /// </summary>
        internal bool m_bDoDelete;
        /// <summary>
        /// Leaves both pointers null and ignores its argument, so a derived class can attach memory
        /// later through SetNativePointers.
        /// </summary>
        protected unsafe ArrayOnMappingRef(System.ValueType s) {
            m_ptr = null;
            m_cptr = null;
        }
        /// <summary>
        /// Read-only view: only m_cptr is set and deletion is off, so this wrapper neither changes
        /// nor frees the array.
        /// </summary>
        internal unsafe ArrayOnMappingRef(MappingRefNative* ptr, object owner) {
            m_cptr = ptr;
            m_ptr = null;
            m_bDoDelete = false;
            m_pOwnerObject = owner;
        }
        /// <summary>
        /// Writable wrapper with both pointers on the same array; handleDelete decides whether
        /// disposal frees it.
        /// </summary>
        internal unsafe ArrayOnMappingRef(MappingRefNative* ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool handleDelete) {
            m_bDoDelete = handleDelete;
            m_ptr = ptr;
            m_cptr = ptr;
            m_pOwnerObject = null;
        }
        internal unsafe ArrayOnMappingRef(MappingRefNative* ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool handleDelete, object owner) {
            m_bDoDelete = handleDelete;
            m_ptr = ptr;
            m_cptr = ptr;
            m_pOwnerObject = owner;
        }
        /// <summary>
        /// Stops disposal from freeing the array but leaves both pointers set, so the wrapper stays
        /// usable.
        /// </summary>
        internal virtual void ReleaseOwnership() {
            m_bDoDelete = false;
        }
        /// <summary>
        /// Replaces both pointers without touching m_bDoDelete; a null ptr turns the wrapper
        /// read-only.
        /// </summary>
        internal unsafe void SetPointers(MappingRefNative* cptr, MappingRefNative* ptr) {
            m_cptr = cptr;
            m_ptr = ptr;
        }
        protected void SetDoDeleteFlag([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool on) {
            m_bDoDelete = on;
        }
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
        protected unsafe bool SetNativePointers(System.IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool bConstOnly) {
            if (m_cptr == null && m_ptr == null && ptr != System.IntPtr.Zero) {
                m_cptr = (MappingRefNative*)ptr.ToPointer();
                if (!bConstOnly) {
                    m_ptr = (MappingRefNative*)ptr.ToPointer();
                }
                return true;
            }
            return false;
        }
        protected void SetOwnerReference(object owner) {
            m_pOwnerObject = owner;
        }
        /// <summary>
        /// Exposes the read pointer, so a read-only wrapper still reports its address; zero when
        /// nothing is attached.
        /// </summary>
        public unsafe System.IntPtr InternalPointer {
            get {
                System.IntPtr pointer = new System.IntPtr((void*)m_cptr);
                return pointer;
            }
        }
        /// <summary>
        /// Returns null for a zero pointer. With isConst set, doDelete is ignored and
        /// the wrapper is read-only.
        /// </summary>
        public static unsafe ArrayOnMappingRef WrapNativePointer(System.IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool isConst, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool doDelete, object owner) {
            if (ptr == System.IntPtr.Zero) {
                return null;
            }
            if (isConst) {
                return new ArrayOnMappingRef((MappingRefNative*)ptr.ToPointer(), owner);
            }
            return new ArrayOnMappingRef((MappingRefNative*)ptr.ToPointer(), doDelete, owner);
        }
        /// <summary>
        /// Same as the overload with an owner, but passes a null owner.
        /// </summary>
        public static unsafe ArrayOnMappingRef WrapNativePointer(System.IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool isConst, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool doDelete) {
            if (ptr == System.IntPtr.Zero) {
                return null;
            }
            if (isConst) {
                return new ArrayOnMappingRef((MappingRefNative*)ptr.ToPointer(), (object)null);
            }
            return new ArrayOnMappingRef((MappingRefNative*)ptr.ToPointer(), doDelete, (object)null);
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
        /// Zeroes count, capacity and the element handle in the header without calling
        /// NativeArrays. The array then reads as empty, and this call itself releases no element
        /// memory.
        /// </summary>
        public unsafe void EmergencyDestroy() {
            MappingRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMappingRef", "EmergencyDestroy");
            }
            *(int*)((byte*)array + 8) = 0;
            *(int*)((byte*)array + 12) = 0;
            *(int*)((byte*)array + 4) = 0;
        }
        /// <summary>
        /// Reads through m_cptr, so it also works on read-only wrappers.
        /// </summary>
        public unsafe int Count() {
            return *(int*)((byte*)m_cptr + 8);
        }
        public unsafe int Capacity() {
            return *(int*)((byte*)m_cptr + 12);
        }
        /// <summary>
        /// Capacity times the 32-byte stride: a capacity of 5 gives 160. It measures reserved
        /// slots, not used ones.
        /// </summary>
        public unsafe uint SizeOfArray() {
            return (uint)(*(int*)((byte*)m_cptr + 12) * 32);
        }
        public virtual unsafe void Remove(int index) {
            MappingRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMappingRef", "Remove");
            }
            NativeArrays.RemoveMappingRef(array, index);
        }
        /// <summary>
        /// Removes the last element by passing count - 1; on an empty array the index passed is -1.
        /// </summary>
        public unsafe void Remove() {
            MappingRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMappingRef", "Remove");
            }
            NativeArrays.RemoveMappingRef(array, *(int*)((byte*)array + 8) - 1);
        }
        public unsafe void Empty() {
            MappingRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMappingRef", "Empty");
            }
            NativeArrays.EmptyMappingRefs(array);
        }
        public unsafe void Reverse() {
            MappingRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMappingRef", "Reverse");
            }
            NativeArrays.ReverseMappingRefs(array);
        }
        public unsafe void Swap(int index0, int index1) {
            MappingRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMappingRef", "Swap");
            }
            NativeArrays.SwapMappingRefs(array, index0, index1);
        }
        public unsafe void Zero() {
            MappingRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMappingRef", "Zero");
            }
            NativeArrays.ZeroMappingRefs(array);
        }
        /// <summary>
        /// Only grows: a capacity already at or above the request is left alone. With capacity 8,
        /// Reserve(4) does nothing and Reserve(16) sets 16.
        /// </summary>
        public unsafe void Reserve(int capacity) {
            MappingRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMappingRef", "Reserve");
            }
            if (*(int*)((byte*)array + 12) < capacity) {
                NativeArrays.SetMappingRefCapacity(array, capacity);
            }
        }
        /// <summary>
        /// Sets capacity to the current count, so 3 elements in 8 slots leaves 3 slots.
        /// </summary>
        public unsafe void Shrink() {
            MappingRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMappingRef", "Shrink");
            }
            NativeArrays.SetMappingRefCapacity(array, *(int*)((byte*)array + 8));
        }
        /// <summary>
        /// Sets capacity to 0 through NativeArrays, unlike EmergencyDestroy, which only clears
        /// header fields.
        /// </summary>
        public unsafe void Destroy() {
            MappingRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMappingRef", "Destroy");
            }
            NativeArrays.SetMappingRefCapacity(array, 0);
        }
        /// <summary>
        /// Writes the count directly, with no element work. Values below 0 or above capacity are
        /// ignored without error: with capacity 4, SetCount(4) applies and SetCount(5) leaves the
        /// count unchanged.
        /// </summary>
        public unsafe void SetCount(int count) {
            MappingRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMappingRef", "SetCount");
            }
            if (count >= 0 && count <= *(int*)((byte*)array + 12)) {
                *(int*)((byte*)array + 8) = count;
            }
        }
        /// <summary>
        /// Unlike Reserve, passes any value on, so it can also reduce capacity.
        /// </summary>
        public unsafe void SetCapacity(int capacity) {
            MappingRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMappingRef", "SetCapacity");
            }
            NativeArrays.SetMappingRefCapacity(array, capacity);
        }
        /// <summary>
        /// Reads through m_cptr, so read-only wrappers can serve it. An index outside 0..count-1
        /// returns null instead of throwing.
        /// </summary>
        unsafe IOnMappingRef IArrayOnMappingRef.this[int index] {
            get {
                MappingRefNative* array = m_cptr;
                if (index >= 0 && index < *(int*)((byte*)array + 8)) {
                    // Element address is base + index * 32; index 2 lands at base + 64.
                    ON_MappingRef* item = (ON_MappingRef*)(index * 32 + Handles.Ptr<byte>(*(int*)((byte*)array + 4)));
                    if (item != null) {
                        return new OnMappingRef(item, (object)this);
                    }
                }
                return null;
            }
        }
        /// <summary>
        /// Returns null on an empty array; each item wrapper receives this array as its owner
        /// argument.
        /// </summary>
        internal virtual unsafe IOnMappingRef iFirst() {
            MappingRefNative* array = m_cptr;
            if (*(int*)((byte*)array + 8) > 0) {
                ON_MappingRef* item = (ON_MappingRef*)(Handles.Ptr<byte>(*(int*)((byte*)array + 4)));
                if (item != null) {
                    return new OnMappingRef(item, (object)this);
                }
            }
            return null;
        }
        IOnMappingRef IArrayOnMappingRef.First() {
            return this.iFirst();
        }
        internal virtual unsafe IOnMappingRef iLast() {
            MappingRefNative* array = m_cptr;
            int count = *(int*)((byte*)array + 8);
            if (count > 0) {
                // With count 3 this is base + 96 - 32 = base + 64, the element at index 2.
                ON_MappingRef* item = (ON_MappingRef*)(Handles.Ptr<byte>(*(int*)((byte*)array + 4)) + count * 32 - 32);
                if (item != null) {
                    return new OnMappingRef(item, (object)this);
                }
            }
            return null;
        }
        IOnMappingRef IArrayOnMappingRef.Last() {
            return this.iLast();
        }
        /// <summary>
        /// Needs the writable pointer and throws on a read-only wrapper. Items get the extra false
        /// argument, unlike those from the interface indexer.
        /// </summary>
        public unsafe OnMappingRef this[int index] {
            get {
                MappingRefNative* array = m_ptr;
                if (array == null) {
                    throw new ConstException("ArrayOnMappingRef", "property_get");
                }
                if (index >= 0 && index < *(int*)((byte*)array + 8)) {
                    ON_MappingRef* item = (ON_MappingRef*)(index * 32 + Handles.Ptr<byte>(*(int*)((byte*)array + 4)));
                    if (item != null) {
                        return new OnMappingRef(item, false, (object)this);
                    }
                }
                return null;
            }
        }
        public unsafe OnMappingRef First() {
            MappingRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMappingRef", "First");
            }
            if (*(int*)((byte*)array + 8) > 0) {
                ON_MappingRef* item = (ON_MappingRef*)(Handles.Ptr<byte>(*(int*)((byte*)array + 4)));
                if (item != null) {
                    return new OnMappingRef(item, false, (object)this);
                }
            }
            return null;
        }
        public unsafe OnMappingRef Last() {
            MappingRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMappingRef", "Last");
            }
            int count = *(int*)((byte*)array + 8);
            if (count > 0) {
                ON_MappingRef* item = (ON_MappingRef*)(Handles.Ptr<byte>(*(int*)((byte*)array + 4)) + count * 32 - 32);
                if (item != null) {
                    return new OnMappingRef(item, false, (object)this);
                }
            }
            return null;
        }
        /// <summary>
        /// The cast throws InvalidCastException for any other IOnMappingRef implementation; the
        /// value's m_cptr is what reaches AppendMappingRef.
        /// </summary>
        public unsafe void Append(IOnMappingRef val) {
            MappingRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMappingRef", "Append");
            }
            OnMappingRef value = (OnMappingRef)val;
            NativeArrays.AppendMappingRef(array, value.m_cptr);
        }
        /// <summary>
        /// Uses the same cast as Append; no index check is made here before InsertMappingRef.
        /// </summary>
        public unsafe void Insert(int index, IOnMappingRef val) {
            MappingRefNative* array = m_ptr;
            if (array == null) {
                throw new ConstException("ArrayOnMappingRef", "Insert");
            }
            OnMappingRef value = (OnMappingRef)val;
            NativeArrays.InsertMappingRef(array, index, value.m_cptr);
        }
        public virtual System.Collections.IEnumerator GetEnumerator() {
            return new NurbsArrayEnumerators.MappingRefArrayEnumerator(this);
        }
        private void ReleaseOnDispose()
        {
          ReleaseOnFinalize();
          System.GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Frees only when a writable pointer exists, ownership is set and Module1.g_InShutDown is
        /// false. In every case it then clears the flag and both pointers, so a second call does
        /// nothing.
        /// </summary>
        private unsafe void ReleaseOnFinalize()
        {
          MappingRefNative* ptr = m_ptr;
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
        /// Both branches run the same release; the disposing path also suppresses finalization.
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
