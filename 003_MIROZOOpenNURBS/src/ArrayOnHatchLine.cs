/*
 * Wraps native arrays of hatch lines and mapping channels, using two raw pointers per wrapper.
 * Reads go through m_cptr and changes go through m_ptr; when m_ptr is null the wrapper is
 * read-only, and each mutator throws ConstException. Elements come back as OnHatchLine or
 * OnMappingChannel wrappers that point straight into the native buffer and get the array wrapper
 * as their owner argument. Disposal destroys and deletes the native array only when the wrapper
 * owns it (m_bDoDelete) and holds a writable pointer, then clears both pointers.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using NurbsArrayEnumerators;

namespace MIROZO.OpenNURBS
{
    public partial class ArrayOnHatchLine : IArrayOnHatchLine, IDisposable
    {
        #region member variables
        /// <summary>
        /// Writable pointer. It is null for read-only wrappers, and every mutating member checks it
        /// first and throws ConstException when it is null.
        /// </summary>
        internal unsafe NativeHatchLineArray* m_ptr;
        /// <summary>
        /// Read pointer used by Count, Capacity, the m_count and m_capacity properties,
        /// InternalPointer and the interface accessors. Every constructor that takes a pointer sets
        /// it, so reads still work when m_ptr is null.
        /// </summary>
        internal unsafe NativeHatchLineArray* m_cptr;

		internal object m_pOwnerObject;
        /// <summary>
        /// When true at disposal and m_ptr is non-null, ReleaseOnFinalize destroys and deletes the
        /// native array. When false, disposal only clears the pointers.
        /// </summary>
        internal bool m_bDoDelete;
        #endregion

        #region constructors / destructor
        /// <summary>
        /// Leaves both pointers null and m_bDoDelete at its default of false. This is the only
        /// state in which SetNativePointers will attach a pointer later.
        /// </summary>
        protected unsafe ArrayOnHatchLine(System.ValueType s)
        {
            m_ptr = null;
            m_cptr = null;
        }

        /// <summary>
        /// Builds a read-only, non-owning view: m_ptr stays null, so reads work and mutators throw.
        /// </summary>
        internal unsafe ArrayOnHatchLine(NativeHatchLineArray * ptr, Object owner)
        {
            m_cptr = ptr;
            m_ptr = null;

		    m_bDoDelete = false;
            m_pOwnerObject = owner;
		}
		/// <summary>
		/// Builds a writable wrapper with no owner. It frees the array at disposal only if
		/// handleDelete is true.
		/// </summary>
		internal unsafe ArrayOnHatchLine(NativeHatchLineArray * ptr, bool handleDelete)
        {
            m_bDoDelete = handleDelete;
            m_ptr = ptr;
            m_cptr = ptr;

            m_pOwnerObject = null;
        }
        /// <summary>
        /// Builds a writable wrapper that also records an owner. Ownership of the native memory
        /// still follows handleDelete alone.
        /// </summary>
        internal unsafe ArrayOnHatchLine(NativeHatchLineArray * ptr, bool handleDelete, Object owner)
        {
            m_bDoDelete = handleDelete;
            m_ptr = ptr;
            m_cptr = ptr;

			m_pOwnerObject = owner;
        }

        #endregion

        #region methods
        public IntPtr InternalPointer
        {
            get
            {
                unsafe
                {
                    // Reads m_cptr, so read-only wrappers expose their address too. After disposal
                    // it yields IntPtr.Zero, because ReleaseOnFinalize nulls m_cptr.
                    IntPtr instance = new IntPtr(m_cptr);
                    return instance;
                }
            }
        }

        /// <summary>
        /// After this call, disposal clears the pointers but leaves the native array allocated.
        /// </summary>
        internal virtual void ReleaseOwnership()
        {
            m_bDoDelete = false;
        }
        /// <summary>
        /// Sets the two pointers independently. Passing a null ptr with a non-null cptr gives a
        /// read-only wrapper whose mutators throw ConstException.
        /// </summary>
        internal unsafe void SetPointers(NativeHatchLineArray * cptr, NativeHatchLineArray * ptr)
        {
            m_cptr = cptr;
            m_ptr = ptr;
        }
        protected void SetDoDeleteFlag(bool on)
        {
            m_bDoDelete = on;
        }
        /// <summary>
        /// Attaches only to an empty wrapper and rejects IntPtr.Zero, returning false without
        /// changing anything. For example, a second call after a success returns false because
        /// m_cptr is already set. bConstOnly true sets only m_cptr, so the result is read-only.
        /// </summary>
        protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
        {
            bool rc = false;
            if (m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
            {
                m_cptr = (NativeHatchLineArray *)ptr.ToPointer();
                if (!bConstOnly)
                    m_ptr = (NativeHatchLineArray *)ptr.ToPointer();
                rc = true;
            }
            return rc;
        }
        protected void SetOwnerReference(Object owner)
        {
			this.m_pOwnerObject = owner;
		}
        
        /// <summary>
        /// When isConst is true, doDelete is dropped. The wrapper is built read-only,
        /// keeps the owner and has m_bDoDelete false. A zero pointer gives null, not an empty
        /// wrapper.
        /// </summary>
        public static ArrayOnHatchLine WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, Object owner)
        {
            if (IntPtr.Zero == ptr)
              return null;
            unsafe
            {
              if (isConst)
                 return new ArrayOnHatchLine((NativeHatchLineArray *)ptr.ToPointer(), owner);
              return new ArrayOnHatchLine((NativeHatchLineArray *)ptr.ToPointer(), doDelete, owner);
            }
        }
        /// <summary>
        /// Same as the four-argument overload, except that it records no owner.
        /// </summary>
        public static ArrayOnHatchLine WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
        {
            if (IntPtr.Zero == ptr)
              return null;
            unsafe
            {
              if (isConst)
                 return new ArrayOnHatchLine((NativeHatchLineArray *)ptr.ToPointer(), (Object)null);
              return new ArrayOnHatchLine((NativeHatchLineArray *)ptr.ToPointer(), doDelete, (Object)null);
            }
        }
        #endregion

        #region properties


        /// <summary>
        /// Reads the same field as Count(), but as a property.
        /// </summary>
        public unsafe int m_count
        {
            get
            {
                NativeHatchLineArray * pThis = m_cptr; return pThis->m_count;
            }
        }
        public unsafe int m_capacity
        {
            get
            {
                NativeHatchLineArray * pThis = m_cptr; return pThis->m_capacity;
            }
        }
        #endregion
        #region Array Methods
        /// <summary>
        /// Overwrites the three native fields directly, with no native call. The buffer is not
        /// released through this wrapper, and the array then reports count 0, capacity 0 and no
        /// storage.
        /// </summary>
        public unsafe void EmergencyDestroy() { 
            NativeHatchLineArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnHatchLine","EmergencyDestroy");
            }
             pThis->m_count = 0; pThis->m_capacity = 0; pThis->m_a = null;
        }

        public unsafe int Count() { 
            NativeHatchLineArray * _cpThis = m_cptr;
            return _cpThis->m_count;
        }
        public unsafe int Capacity() { 
            NativeHatchLineArray * _cpThis = m_cptr;
            return _cpThis->m_capacity;
        }
        /// <summary>
        /// Multiplies the read-side capacity by the constant 56. For example, capacity 4 gives 224.
        /// </summary>
        public unsafe uint SizeOfArray() { 
            NativeHatchLineArray * _cpThis = m_cptr;
            return (uint)(_cpThis->m_capacity * 56);
        }
        /// <summary>
        /// Passes the index to the native remove without checking its range.
        /// </summary>
        public virtual unsafe void Remove(int index) { 
            NativeHatchLineArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnHatchLine","Remove");
            }
             NativeMethods.HatchLineArray_Remove( pThis, index );
        }
        /// <summary>
        /// Removes the last element by passing m_count - 1. For example, count 5 removes index 4.
        /// </summary>
        public unsafe void Remove() { 
            NativeHatchLineArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnHatchLine","Remove");
            }
             NativeMethods.HatchLineArray_Remove( pThis, pThis->m_count - 1 );
        }
        public unsafe void Empty() { 
            NativeHatchLineArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnHatchLine","Empty");
            }
             NativeMethods.HatchLineArray_Empty( pThis );
        }
        public unsafe void Reverse() { 
            NativeHatchLineArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnHatchLine","Reverse");
            }
             NativeMethods.HatchLineArray_Reverse( pThis );
        }
        public unsafe void Swap(int index0, int index1) { 
            NativeHatchLineArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnHatchLine","Swap");
            }
             NativeMethods.HatchLineArray_Swap( pThis, index0, index1 );
        }
        public unsafe void Zero() { 
            NativeHatchLineArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnHatchLine","Zero");
            }
             NativeMethods.HatchLineArray_Zero( pThis );
        }
        /// <summary>
        /// Only grows the array. With capacity 8, Reserve(5) does nothing and Reserve(12) calls
        /// SetCapacity(12).
        /// </summary>
        public unsafe void Reserve(int capacity) { 
            NativeHatchLineArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnHatchLine","Reserve");
            }
             if ( pThis->m_capacity < capacity )
                          NativeMethods.HatchLineArray_SetCapacity( pThis, capacity );
        }
        /// <summary>
        /// Trims capacity down to the current count. For example, count 3 with capacity 10 gives
        /// capacity 3.
        /// </summary>
        public unsafe void Shrink() { 
            NativeHatchLineArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnHatchLine","Shrink");
            }
             NativeMethods.HatchLineArray_SetCapacity( pThis, pThis->m_count );
        }
        /// <summary>
        /// Routes through the same native SetCapacity as Shrink, with capacity 0.
        /// </summary>
        public unsafe void Destroy() { 
            NativeHatchLineArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnHatchLine","Destroy");
            }
             NativeMethods.HatchLineArray_SetCapacity( pThis, 0 );
        }
        /// <summary>
        /// Values outside 0..m_capacity are ignored silently. With capacity 10, SetCount(11) does
        /// nothing and SetCount(3) sets the count to 3. No native call runs, so the slots that
        /// become visible are not initialized here.
        /// </summary>
        public unsafe void SetCount(int count) { 
            NativeHatchLineArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnHatchLine","SetCount");
            }
             if ( count >= 0 && count <= pThis->m_capacity )
                          pThis->m_count = count;
        }
        /// <summary>
        /// Unlike Reserve, this forwards any value, so it can also reduce capacity.
        /// </summary>
        public unsafe void SetCapacity(int capacity) { 
            NativeHatchLineArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnHatchLine","SetCapacity");
            }
             NativeMethods.HatchLineArray_SetCapacity( pThis, capacity );
        }
        #endregion
        /// <summary>
        /// Explicit interface indexer. It reads through m_cptr, so it works on read-only wrappers.
        /// Out-of-range indexes give null rather than throwing; with count 3, index 3 or -1 returns
        /// null. The element wrapper points into the buffer and is built with the two-argument
        /// constructor, passing this as owner.
        /// </summary>
        IOnHatchLine IArrayOnHatchLine.this[int index] {
            get {
                unsafe {
                    ON_HatchLine * t;
                    NativeHatchLineArray * pThis = m_cptr;
                    if( index < 0 || index >= pThis->m_count || IntPtr.Zero == (IntPtr)(t=(pThis->m_a)+index) )
                        return null;
                    return new OnHatchLine(t, (Object)this);
                }
            }
        }
        /// <summary>
        /// Returns null when the array is empty or m_a is null. Otherwise it wraps element 0
        /// through the read pointer.
        /// </summary>
        internal virtual unsafe IOnHatchLine iFirst() {
            ON_HatchLine * t;
            NativeHatchLineArray * pThis = m_cptr;
            if( 0 >= pThis->m_count || IntPtr.Zero == (IntPtr)(t=pThis->m_a) )
                return null;
            return new OnHatchLine(t, (Object)this);
        }
        IOnHatchLine IArrayOnHatchLine.First() {
            return iFirst();
        }
        /// <summary>
        /// The last element is m_a + count - 1; for example, count 4 wraps the element at offset 3.
        /// </summary>
        internal virtual unsafe IOnHatchLine iLast() {
            ON_HatchLine * t;
            NativeHatchLineArray * pThis = m_cptr;
            int count = pThis->m_count;
            if( 0 >= count || IntPtr.Zero == (IntPtr)(t=pThis->m_a+count-1) )
                return null;
            return new OnHatchLine(t, (Object)this);
        }
        IOnHatchLine IArrayOnHatchLine.Last() {
            return iLast();
        }
        /// <summary>
        /// Public indexer. Unlike the interface indexer it requires m_ptr, so read-only wrappers
        /// throw ConstException. It builds the element with the three-argument constructor, passing
        /// false and this as owner.
        /// </summary>
        public unsafe OnHatchLine this[int index] {
            get {
                ON_HatchLine * t;
                NativeHatchLineArray * pThis = m_ptr;
                if ( IntPtr.Zero == (IntPtr)( pThis ) ) {
                   throw new ConstException("ArrayOnHatchLine","property_get");
                }
                if( index < 0 || index >= pThis->m_count || IntPtr.Zero == (IntPtr)(t=(pThis->m_a)+index) )
                    return null;
                return new OnHatchLine(t, false, (Object)this);
            }
        }
        
        /// <summary>
        /// Writable counterpart of iFirst: it throws on read-only wrappers and returns null when
        /// empty.
        /// </summary>
        public unsafe OnHatchLine First() { 
            ON_HatchLine * t;
            NativeHatchLineArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)( pThis ) ) {
               throw new ConstException("ArrayOnHatchLine","First");
            }
        if( 0 >= pThis->m_count || IntPtr.Zero == (IntPtr)(t=pThis->m_a) )
            return null;
        return new OnHatchLine(t, false, (Object)this);
        }
        
        /// <summary>
        /// Writable counterpart of iLast, with the same count - 1 addressing.
        /// </summary>
        public unsafe OnHatchLine Last() { 
            ON_HatchLine * t;
            NativeHatchLineArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)( pThis ) ) {
               throw new ConstException("ArrayOnHatchLine","Last");
            }
        int count = pThis->m_count;
        if( 0 >= count || IntPtr.Zero == (IntPtr)(t=pThis->m_a+count-1) )
            return null;
        return new OnHatchLine(t, false, (Object)this);
        }
        
        /// <summary>
        /// val must be an OnHatchLine, because any other IOnHatchLine makes the cast throw
        /// InvalidCastException. Its m_cptr is passed, so a read-only element wrapper can still be
        /// the source.
        /// </summary>
        public unsafe void Append(IOnHatchLine val) { 
            NativeHatchLineArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnHatchLine","Append");
            }
            OnHatchLine temp0 = (OnHatchLine)val;
            NativeMethods.HatchLineArray_Append( pThis, temp0.m_cptr );
        }
        /// <summary>
        /// Passes the index unchecked to the native insert, taking the source element the same way
        /// Append does.
        /// </summary>
        public unsafe void Insert(int index, IOnHatchLine val) { 
            NativeHatchLineArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnHatchLine","Insert");
            }
            OnHatchLine temp0 = (OnHatchLine)val;
            NativeMethods.HatchLineArray_Insert( pThis, index, temp0.m_cptr );
        }
        /// <summary>
        /// Hands this wrapper to the enumerator, which is built afresh on each call.
        /// </summary>
        public virtual IEnumerator GetEnumerator() { return new ArrayOnHatchLineEnumerator(this); }
        
        #region IDisposable Members
        /// <summary>
        /// Called only from the disposing path of Dispose(bool).
        /// </summary>
        private void ReleaseOnDispose()
        {
          ReleaseOnFinalize();
          GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Frees memory only when m_ptr is non-null, the wrapper owns the array and
        /// Module1.g_InShutDown is false. It clears all three fields unconditionally, so a second
        /// call does nothing.
        /// </summary>
        private unsafe void ReleaseOnFinalize()
        {
          NativeHatchLineArray* ptr = m_ptr;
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
        /// disposing true also suppresses finalization; false only releases.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (disposing)
            {
                ReleaseOnDispose();
            }
            else
            {
                ReleaseOnFinalize();
            }
        }
        /// <summary>
        /// Runs the disposing path. Once it returns, the wrapper's pointers are null.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
        #endregion
    } // class ArrayOnHatchLine
    public partial class ArrayOnMappingChannel : IArrayOnMappingChannel, IDisposable
    {
        #region member variables
        /// <summary>
        /// Writable pointer, as in ArrayOnHatchLine. Null means every mutator throws
        /// ConstException.
        /// </summary>
        internal unsafe NativeMappingChannelArray* m_ptr;
        /// <summary>
        /// Read pointer, used by counts, InternalPointer and the interface accessors.
        /// </summary>
        internal unsafe NativeMappingChannelArray* m_cptr;

		internal object m_pOwnerObject;
        /// <summary>
        /// Ownership flag that decides whether ReleaseOnFinalize destroys and deletes the native
        /// array.
        /// </summary>
        internal bool m_bDoDelete;
        #endregion

        #region constructors / destructor
        /// <summary>
        /// Leaves both pointers null so that SetNativePointers can attach one later.
        /// </summary>
        protected unsafe ArrayOnMappingChannel(System.ValueType s)
        {
            m_ptr = null;
            m_cptr = null;
        }

        /// <summary>
        /// Read-only, non-owning view: only m_cptr is set.
        /// </summary>
        internal unsafe ArrayOnMappingChannel(NativeMappingChannelArray * ptr, Object owner)
        {
            m_cptr = ptr;
            m_ptr = null;

		    m_bDoDelete = false;
            m_pOwnerObject = owner;
		}
		internal unsafe ArrayOnMappingChannel(NativeMappingChannelArray * ptr, bool handleDelete)
        {
            m_bDoDelete = handleDelete;
            m_ptr = ptr;
            m_cptr = ptr;

            m_pOwnerObject = null;
        }
        internal unsafe ArrayOnMappingChannel(NativeMappingChannelArray * ptr, bool handleDelete, Object owner)
        {
            m_bDoDelete = handleDelete;
            m_ptr = ptr;
            m_cptr = ptr;

			m_pOwnerObject = owner;
        }

        #endregion

        #region methods
        public IntPtr InternalPointer
        {
            get
            {
                unsafe
                {
                    // Uses m_cptr, so it is IntPtr.Zero after disposal.
                    IntPtr instance = new IntPtr(m_cptr);
                    return instance;
                }
            }
        }

        internal virtual void ReleaseOwnership()
        {
            m_bDoDelete = false;
        }
        internal unsafe void SetPointers(NativeMappingChannelArray * cptr, NativeMappingChannelArray * ptr)
        {
            m_cptr = cptr;
            m_ptr = ptr;
        }
        protected void SetDoDeleteFlag(bool on)
        {
            m_bDoDelete = on;
        }
        /// <summary>
        /// Succeeds only when both pointers are null and ptr is non-zero. bConstOnly leaves m_ptr
        /// null, which makes the wrapper read-only.
        /// </summary>
        protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
        {
            bool rc = false;
            if (m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
            {
                m_cptr = (NativeMappingChannelArray *)ptr.ToPointer();
                if (!bConstOnly)
                    m_ptr = (NativeMappingChannelArray *)ptr.ToPointer();
                rc = true;
            }
            return rc;
        }
        protected void SetOwnerReference(Object owner)
        {
			this.m_pOwnerObject = owner;
		}
        
        /// <summary>
        /// When isConst is true, doDelete is dropped and the wrapper is built
        /// read-only. A zero pointer gives null.
        /// </summary>
        public static ArrayOnMappingChannel WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, Object owner)
        {
            if (IntPtr.Zero == ptr)
              return null;
            unsafe
            {
              if (isConst)
                 return new ArrayOnMappingChannel((NativeMappingChannelArray *)ptr.ToPointer(), owner);
              return new ArrayOnMappingChannel((NativeMappingChannelArray *)ptr.ToPointer(), doDelete, owner);
            }
        }
        public static ArrayOnMappingChannel WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
        {
            if (IntPtr.Zero == ptr)
              return null;
            unsafe
            {
              if (isConst)
                 return new ArrayOnMappingChannel((NativeMappingChannelArray *)ptr.ToPointer(), (Object)null);
              return new ArrayOnMappingChannel((NativeMappingChannelArray *)ptr.ToPointer(), doDelete, (Object)null);
            }
        }
        #endregion

        #region properties


        public unsafe int m_count
        {
            get
            {
                NativeMappingChannelArray * pThis = m_cptr; return pThis->m_count;
            }
        }
        public unsafe int m_capacity
        {
            get
            {
                NativeMappingChannelArray * pThis = m_cptr; return pThis->m_capacity;
            }
        }
        #endregion
        #region Array Methods
        public unsafe void EmergencyDestroy() { 
            NativeMappingChannelArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnMappingChannel","EmergencyDestroy");
            }
             pThis->m_count = 0; pThis->m_capacity = 0; pThis->m_a = null;
        }

        public unsafe int Count() { 
            NativeMappingChannelArray * _cpThis = m_cptr;
            return _cpThis->m_count;
        }
        public unsafe int Capacity() { 
            NativeMappingChannelArray * _cpThis = m_cptr;
            return _cpThis->m_capacity;
        }
        /// <summary>
        /// Multiplies capacity by the constant 152. For example, capacity 2 gives 304.
        /// </summary>
        public unsafe uint SizeOfArray() { 
            NativeMappingChannelArray * _cpThis = m_cptr;
            return (uint)(_cpThis->m_capacity * 152);
        }
        public unsafe void Reverse() { 
            NativeMappingChannelArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnMappingChannel","Reverse");
            }
             NativeMethods.MappingChannelArray_Reverse( pThis );
        }
        /// <summary>
        /// Grows only. With capacity 6, Reserve(4) is a no-op and Reserve(9) sets capacity 9.
        /// </summary>
        public unsafe void Reserve(int capacity) { 
            NativeMappingChannelArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnMappingChannel","Reserve");
            }
             if ( pThis->m_capacity < capacity )
                          NativeMethods.MappingChannelArray_SetCapacity( pThis, capacity );
        }
        /// <summary>
        /// Sets capacity equal to the current count.
        /// </summary>
        public unsafe void Shrink() { 
            NativeMappingChannelArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnMappingChannel","Shrink");
            }
             NativeMethods.MappingChannelArray_SetCapacity( pThis, pThis->m_count );
        }
        /// <summary>
        /// Silently ignores counts below 0 or above m_capacity, and writes m_count directly without
        /// a native call.
        /// </summary>
        public unsafe void SetCount(int count) { 
            NativeMappingChannelArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnMappingChannel","SetCount");
            }
             if ( count >= 0 && count <= pThis->m_capacity )
                          pThis->m_count = count;
        }
        public unsafe void SetCapacity(int capacity) { 
            NativeMappingChannelArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnMappingChannel","SetCapacity");
            }
             NativeMethods.MappingChannelArray_SetCapacity( pThis, capacity );
        }
        #endregion
        /// <summary>
        /// Reads through m_cptr and returns null for indexes outside 0..count-1, for example index
        /// 2 when count is 2.
        /// </summary>
        IOnMappingChannel IArrayOnMappingChannel.this[int index] {
            get {
                unsafe {
                    ON_MappingChannel * t;
                    NativeMappingChannelArray * pThis = m_cptr;
                    if( index < 0 || index >= pThis->m_count || IntPtr.Zero == (IntPtr)(t=(pThis->m_a)+index) )
                        return null;
                    return new OnMappingChannel(t, (Object)this);
                }
            }
        }
        internal virtual unsafe IOnMappingChannel iFirst() {
            ON_MappingChannel * t;
            NativeMappingChannelArray * pThis = m_cptr;
            if( 0 >= pThis->m_count || IntPtr.Zero == (IntPtr)(t=pThis->m_a) )
                return null;
            return new OnMappingChannel(t, (Object)this);
        }
        IOnMappingChannel IArrayOnMappingChannel.First() {
            return iFirst();
        }
        /// <summary>
        /// Wraps the element at m_a + count - 1, or returns null when the array is empty.
        /// </summary>
        internal virtual unsafe IOnMappingChannel iLast() {
            ON_MappingChannel * t;
            NativeMappingChannelArray * pThis = m_cptr;
            int count = pThis->m_count;
            if( 0 >= count || IntPtr.Zero == (IntPtr)(t=pThis->m_a+count-1) )
                return null;
            return new OnMappingChannel(t, (Object)this);
        }
        IOnMappingChannel IArrayOnMappingChannel.Last() {
            return iLast();
        }
        /// <summary>
        /// Requires the writable pointer and throws ConstException on read-only wrappers.
        /// Out-of-range indexes return null.
        /// </summary>
        public unsafe OnMappingChannel this[int index] {
            get {
                ON_MappingChannel * t;
                NativeMappingChannelArray * pThis = m_ptr;
                if ( IntPtr.Zero == (IntPtr)( pThis ) ) {
                   throw new ConstException("ArrayOnMappingChannel","property_get");
                }
                if( index < 0 || index >= pThis->m_count || IntPtr.Zero == (IntPtr)(t=(pThis->m_a)+index) )
                    return null;
                return new OnMappingChannel(t, false, (Object)this);
            }
        }
        
        public unsafe OnMappingChannel First() { 
            ON_MappingChannel * t;
            NativeMappingChannelArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)( pThis ) ) {
               throw new ConstException("ArrayOnMappingChannel","First");
            }
        if( 0 >= pThis->m_count || IntPtr.Zero == (IntPtr)(t=pThis->m_a) )
            return null;
        return new OnMappingChannel(t, false, (Object)this);
        }
        
        public unsafe OnMappingChannel Last() { 
            ON_MappingChannel * t;
            NativeMappingChannelArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)( pThis ) ) {
               throw new ConstException("ArrayOnMappingChannel","Last");
            }
        int count = pThis->m_count;
        if( 0 >= count || IntPtr.Zero == (IntPtr)(t=pThis->m_a+count-1) )
            return null;
        return new OnMappingChannel(t, false, (Object)this);
        }
        
        /// <summary>
        /// The argument must be an OnMappingChannel; its read pointer is what reaches the native
        /// append.
        /// </summary>
        public unsafe void Append(IOnMappingChannel val) { 
            NativeMappingChannelArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnMappingChannel","Append");
            }
            OnMappingChannel temp0 = (OnMappingChannel)val;
            NativeMethods.MappingChannelArray_Append( pThis, temp0.m_cptr );
        }
        /// <summary>
        /// The index goes to the native insert without a range check here.
        /// </summary>
        public unsafe void Insert(int index, IOnMappingChannel val) { 
            NativeMappingChannelArray * pThis = m_ptr;
            if ( IntPtr.Zero == (IntPtr)pThis ) {
               throw new ConstException("ArrayOnMappingChannel","Insert");
            }
            OnMappingChannel temp0 = (OnMappingChannel)val;
            NativeMethods.MappingChannelArray_Insert( pThis, index, temp0.m_cptr );
        }
        public virtual IEnumerator GetEnumerator() { return new MappingChannelArrayEnumerator(this); }
        
        #region IDisposable Members
        private void ReleaseOnDispose()
        {
          ReleaseOnFinalize();
          GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Deletes only for a writable, owning wrapper outside shutdown, then nulls all state so
        /// repeated disposal does nothing.
        /// </summary>
        private unsafe void ReleaseOnFinalize()
        {
          NativeMappingChannelArray* ptr = m_ptr;
          if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
          {
            Module1.ON_SimpleArray_Destroy(ptr);
            Module1.delete(ptr);
          }
          m_bDoDelete = false;
          m_ptr = null;
          m_cptr = null;
        }

        protected virtual void Dispose(bool disposing)
        {
            if (disposing)
            {
                ReleaseOnDispose();
            }
            else
            {
                ReleaseOnFinalize();
            }
        }
        /// <summary>
        /// Runs the disposing path, which clears both pointers.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
        #endregion
    } // class ArrayOnMappingChannel
} // namespace MIROZO.OpenNURBS
