#pragma warning disable 1591

namespace MIROZO.OpenNURBS
{
	using System;
	using System.Runtime.InteropServices;

	/// <summary>
	/// Represents a simple array of IOnBrepTrim
	/// </summary>
	public partial class OnBrepTrimArray : IOnBrepTrimArray, IDisposable
	{
		///<summary>
		///for internal use only
		///</summary>
        internal unsafe ON_BrepTrimArray* m_ptr; //original m_ptr - converting to non-const

		/// <summary>
		/// for internal use only
		/// </summary>
        internal unsafe ON_BrepTrimArray* m_cptr; // = m_ptr when m_ptr exists, const member points to the same thing

		/// <summary>
		/// for internal use only
		/// </summary>
		internal object m_pOwnerObject;

		/// <summary>
		/// for internal use only
		/// </summary>
		internal bool m_bDoDelete;

		/// <summary>
		/// the default constructor creates an empty array.
		/// </summary>
		public unsafe OnBrepTrimArray()
		{
			// A wrapper made here owns the native list it creates, so disposing it may delete the
			// list.
			this.m_bDoDelete = true;
            ON_BrepTrimArray* tmp = UnsafeNativeMethods.ON_BrepTrimArray_New();
			this.m_ptr = tmp;
			this.m_cptr = tmp;

		}

		/// <summary>
		/// for internal use.
		/// </summary>
		/// <param name="s">arg</param>
		protected unsafe OnBrepTrimArray(System.ValueType s)
		{
			// Neither pointer is set, so any member called before SetNativePointers fails.
			// Mutating members throw ConstException because m_ptr is null.
			this.m_ptr = null;
			this.m_cptr = null;
		}


		/// <summary>
		/// for internal use only
		/// </summary>
		internal unsafe OnBrepTrimArray(ON_BrepTrimArray* ptr, object owner)
		{
			// This is a read-only wrapper. Only m_cptr is set, so every mutating member throws
			// ConstException. The list is never deleted from here. Holding the owner keeps it
			// reachable while this wrapper points into its memory.
			this.m_cptr = ptr;
			this.m_ptr = null;
			this.m_bDoDelete = false;
			this.m_pOwnerObject = owner;
		}


		/// <summary>
		/// for internal use only
		/// </summary>
		internal unsafe OnBrepTrimArray(ON_BrepTrimArray* ptr, bool handleDelete)
		{
			// This is a writable wrapper. m_ptr and m_cptr must point to the same list. Reading
			// members use m_cptr and mutating members use m_ptr.
			this.m_bDoDelete = handleDelete;
			this.m_ptr = ptr;
            this.m_cptr = ptr; //only need one refer to the same array.
			this.m_pOwnerObject = null;
		}

		/// <summary>
		/// for internal use only
		/// </summary>
        internal unsafe OnBrepTrimArray(ON_BrepTrimArray* ptr, bool handleDelete, object owner)
		{
			this.m_bDoDelete = handleDelete;
			this.m_ptr = ptr;
			this.m_cptr = ptr;
			this.m_pOwnerObject = owner;
		}


		/// <summary>
		/// for internal use only
		/// </summary>
		internal virtual void ReleaseOwnership()
		{
			// The wrapper stops deleting the list, and the pointers stay usable. Call this when
			// another object takes over freeing the list.
			this.m_bDoDelete = false;
		}

		/// <summary>
		/// for internal use only
		/// </summary>
        internal unsafe void SetPointers(ON_BrepTrimArray* cptr, ON_BrepTrimArray* ptr)
		{
			// The caller must keep these consistent: cptr non-null whenever ptr is, and both
			// pointing to the same list.
			this.m_cptr = cptr;
			this.m_ptr = ptr;
		}

		/// <summary>
		/// for internal use only
		/// </summary>
		protected void SetDoDeleteFlag(bool on)
		{
			this.m_bDoDelete = on;
		}
	
		protected unsafe bool SetNativePointers( IntPtr ptr, bool bConstOnly )
		{
			// This attaches only once, and only to a wrapper with no list yet. A zero pointer or a
			// second call returns false and changes nothing.
			if ( m_cptr==null && m_ptr==null && ptr!= IntPtr.Zero )
			{
                m_cptr = (ON_BrepTrimArray*)ptr.ToPointer();
				if (!bConstOnly)
                    m_ptr = (ON_BrepTrimArray*)ptr.ToPointer();

				return true;
			}
			return false;
		}
		protected void SetOwnerReference(object owner)
		{
			this.m_pOwnerObject = owner;
		}

		public unsafe IntPtr InternalPointer
		{
			// m_cptr is used so that read-only wrappers, whose m_ptr is null, still report their
			// address.
			get { return new IntPtr(m_cptr); }
		}

		/// <summary>
		/// It is strongly suggested that users refrain from using this function.
		/// It creates ON_BrepTrimArrays useful for CRhinoObject accessor functions
		/// </summary>
        public static unsafe OnBrepTrimArray WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
		{
            if (ptr == IntPtr.Zero)
				return null;

			// When isConst is true, doDelete is ignored. The result never deletes the
			// list but holds the owner.
			if (isConst)
                return new OnBrepTrimArray((ON_BrepTrimArray*)ptr.ToPointer(), owner);
			
			return new OnBrepTrimArray((ON_BrepTrimArray*)ptr.ToPointer(), doDelete, owner);
		}

		/// <summary>
		/// It is strongly suggested that users refrain from using this function.
		/// It creates ON_BrepTrimArrays useful for CRhinoObject accessor functions
		/// </summary>
        public static unsafe OnBrepTrimArray WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
		{
            if (ptr == IntPtr.Zero)
				return null;

			if (isConst)
                return new OnBrepTrimArray((ON_BrepTrimArray*)ptr.ToPointer(), (object)null);
			
			return new OnBrepTrimArray((ON_BrepTrimArray*)ptr.ToPointer(), doDelete, (object)null);
		}
		/// <summary>
		/// The number of elements in the list.
		/// </summary>
        public unsafe int m_count
        {
            get { return ((ON_BrepTrimArray*)m_cptr)->m_count; }
        }

		/// <summary>
		/// The number of elements the list can hold.
		/// </summary>
        public unsafe int m_capacity
        {
            get { return ((ON_BrepTrimArray*)m_cptr)->m_capacity; }
        }

		/// <summary>
		/// Emergency global destroy. Sets all pointers to null and all array and size
		/// values to zero. Before calling this, you must look carefully at how you
		/// are using this class and be sure a memory leak will not result.
		/// Calling any other member functions on the resulting object will cause an exception.
		/// </summary>
        public unsafe void EmergencyDestroy()
        {
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_ptr;
            if (null == ptr)
                throw new MIROZO.OpenNURBS.ConstException("OnBrepTrimArray", "EmergencyDestroy");
            // The element block is dropped without being freed. Whatever m_a held is no longer
            // reachable from this wrapper.
            ptr->m_count = 0;
            ptr->m_capacity = 0;
            ptr->m_a = null;
        }



        public unsafe int Count()
        {
            return ((ON_BrepTrimArray*)m_cptr)->m_count;
        }

        public unsafe int Capacity()
        {
            return ((ON_BrepTrimArray*)m_cptr)->m_capacity;
        }

        public unsafe uint SizeOfArray()
        {
                // Returns the size of all elements the array can hold;
            return (uint)(((ON_BrepTrimArray*)m_cptr)->m_capacity * sizeof(ON_BrepTrim));
        }

		/// <summary>
		/// removes the element at the specified index.
		/// </summary>
		/// <param name="index">the zero-based index of the element to remove.</param>
        public virtual unsafe void Remove(int index)
        {
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_ptr;
            if (null == ptr)
                throw new MIROZO.OpenNURBS.ConstException("OnBrepTrimArray", "Remove");
            MIROZO.OpenNURBS.UnsafeNativeMethods.ARRAY_Remove(ptr, index);
        }

        /// <summary>
        /// This will remove the last entry
        /// </summary>
        public unsafe void Remove()
        {
            // This will remove the last entry 
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_ptr;
            if (null == ptr)
                throw new MIROZO.OpenNURBS.ConstException("OnBrepTrimArray", "Remove");
            // This always targets the last slot, index m_count - 1. For example, a count of 3
            // removes index 2.
            MIROZO.OpenNURBS.UnsafeNativeMethods.ARRAY_Remove(ptr, ptr->m_count - 1);
        }

		/// <summary>
        /// Removes all members of the array and sets its count to zero.
        /// does not change the capacity.
		/// </summary>
        public unsafe void Empty()
        {
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_ptr;
            if (null == ptr)
                throw new MIROZO.OpenNURBS.ConstException("OnBrepTrimArray", "Empty");
            MIROZO.OpenNURBS.UnsafeNativeMethods.ARRAY_Empty(ptr);
        }

		/// <summary>
		/// Reverses the order of the whole array.
		/// </summary>
        public unsafe void Reverse()
        {
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_ptr;
            if (null == ptr)
                throw new MIROZO.OpenNURBS.ConstException("OnBrepTrimArray", "Reverse");
            MIROZO.OpenNURBS.UnsafeNativeMethods.ARRAY_Reverse(ptr);
        }


        public unsafe void Swap(int index0, int index1)
        {
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_ptr;
            if (null == ptr)
                throw new MIROZO.OpenNURBS.ConstException("OnBrepTrimArray", "Swap");
            MIROZO.OpenNURBS.UnsafeNativeMethods.ARRAY_Swap(ptr, index0, index1);
        }


		/// <summary>
		/// Fills array with count instances of null
		/// </summary>
        public unsafe void Zero()
        {
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_ptr;
            if (null == ptr)
                throw new MIROZO.OpenNURBS.ConstException("OnBrepTrimArray", "Zero");
            MIROZO.OpenNURBS.UnsafeNativeMethods.ARRAY_Zero(ptr);
        }

        /// <summary>
        /// Increase the capacity of this array to at least the specified value.
        /// Does not change the count.
        /// Does not change the contents of the array.
        /// </summary>
        /// <param name="capacity"></param>
        public unsafe void Reserve(int capacity)
        {
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_ptr;
            if (null == ptr)
                throw new MIROZO.OpenNURBS.ConstException("OnBrepTrimArray", "Reserve");
            // Reserve only grows the list. A value at or below the current capacity does nothing.
            if (ptr->m_capacity < capacity)
                UnsafeNativeMethods.ARRAY_ReserveCapacity(ptr, capacity);
        }


        /// <summary>
        /// Sets capacity = Count.
        /// </summary>
        public unsafe void Shrink()
        {
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_ptr;
            if (null == ptr)
                throw new MIROZO.OpenNURBS.ConstException("OnBrepTrimArray", "Shrink");
            // Reserving exactly m_count drops any spare capacity. For example, count 3 and
            // capacity 8 becomes capacity 3.
            MIROZO.OpenNURBS.UnsafeNativeMethods.ARRAY_ReserveCapacity(ptr, ptr->m_count);
        }

        /// <summary>
        /// Set m_count = 0, m_capacity = 0, and m_array = 0.
        /// </summary>
        public unsafe void Destroy()
        {
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_ptr;
            if (null == ptr)
                throw new MIROZO.OpenNURBS.ConstException("OnBrepTrimArray", "Destroy");
            // A capacity of 0 releases the whole element block.
            MIROZO.OpenNURBS.UnsafeNativeMethods.ARRAY_ReserveCapacity(ptr, 0);
        }

		/// <summary>
		/// If 0 &lt;= count &lt;= m_capacity, then m_count is set to the specified count.
		/// Does not change the capacity.
		/// </summary>
		/// <param name="count"></param>
        public unsafe void SetCount(int count)
        {
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_ptr;
            if (null == ptr)
                throw new MIROZO.OpenNURBS.ConstException("OnBrepTrimArray", "SetCount");
            // An out-of-range count is ignored silently. For example, with capacity 8,
            // SetCount(10) leaves m_count unchanged.
            if (count >= 0 && count <= ptr->m_capacity)
                ptr->m_count = count;
        }

		/// <summary>
        /// Sets the capacity of the array.
		/// </summary>
		/// <param name="capacity"></param>
        public unsafe void SetCapacity(int capacity)
        {
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_ptr;
            if (null == ptr)
                throw new MIROZO.OpenNURBS.ConstException("OnBrepTrimArray", "SetCapacity");
            MIROZO.OpenNURBS.UnsafeNativeMethods.ARRAY_ReserveCapacity(ptr, capacity);
        }
		/// <summary>
		/// An indexer for getting the values of the array
		/// <para>This indeces from 0 to n-1.</para>
		/// </summary>
		/// <value></value>
        unsafe IOnBrepTrim IOnBrepTrimArray.this[int index]
        {
            // The getter reads through m_cptr, so it works on read-only wrappers too. An index
            // outside 0 to m_count - 1 returns null instead of throwing.
            get 
            { 
                ON_BrepTrim* p = null;
                ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_cptr;
                if (index >= 0 && index < ptr->m_count)
                {
                    p = ptr->m_a + index;
                    if (null != p)
                        return new OnBrepTrim(p, this);
                }
                return null;

            }
        }
        internal virtual unsafe IOnBrepTrim iFirst()
		{
            ON_BrepTrim* p = null;
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_cptr;
            // An empty list returns null.
            if (ptr->m_count > 0)
			{
				p = ptr->m_a;
				if (null != p)
					return new OnBrepTrim(p, this);
			}
			return null;
		}

		IOnBrepTrim MIROZO.OpenNURBS.IOnBrepTrimArray.First()
		{
			return iFirst();
		}

        internal virtual unsafe IOnBrepTrim iLast()
		{
            ON_BrepTrim* p = null;
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_cptr;
            int cnt = ptr->m_count;
			if (cnt > 0)
			{
				// The last element is at cnt - 1. For example, a count of 5 gives element 4.
				p = ptr->m_a + (cnt-1);
				if (null != p)
					return new OnBrepTrim(p, this);
			}
			return null;
		}

		IOnBrepTrim MIROZO.OpenNURBS.IOnBrepTrimArray.Last()
		{
			return iLast();
		}
		/// <summary>
		/// An indexer for getting and setting the values of the array
		/// <para>This indeces from 0 to n-1.</para>
		/// </summary>
		/// <value></value>
        public unsafe OnBrepTrim this[int index]
        {
            // Unlike the interface indexer, this one requires a writable wrapper, even just to
            // read.
            get 
            { 
                ON_BrepTrim* p = null;
                ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_ptr;
                if (null == ptr)
                    throw new MIROZO.OpenNURBS.ConstException("OnBrepTrimArray", "property_get"); 
                if (index >= 0 && index < ptr->m_count)
                {
                    p = ptr->m_a + index;
                    if (null != p)
                        return new OnBrepTrim(p, false, this);
                }
                return null;

            }
            set 
            {
				ON_BrepTrim* p = null;
                ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_ptr;
				if (null == ptr)
					throw new MIROZO.OpenNURBS.ConstException("OnBrepTrimArray", "property_set"); 
                // An index out of range is ignored silently. The value's contents are copied into
                // the existing slot, so the caller keeps its own object.
                if (index >= 0 && index < ptr->m_count)
                {
                    p = ptr->m_a + index;
                    if(null != p)
						UnsafeNativeMethods.ON_BrepTrim_CopyFrom(p, (ON_BrepTrim*)value.m_cptr);
                }
            }
        }

        /// <summary>
        /// Returns the FIRST item in the list.
        /// </summary>
        public unsafe OnBrepTrim First()
        {
            ON_BrepTrim* p = null;
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_ptr;
            if (null == ptr)
                throw new MIROZO.OpenNURBS.ConstException("OnBrepTrimArray", "First");
            
            if (ptr->m_count > 0)
            {
                p = ptr->m_a;
                if (null != p)
                    return new OnBrepTrim(p, false, this);
            }
            return null;
        }
        
        /// <summary>
        /// Returns the LAST item in the list.
        /// </summary>
        public unsafe OnBrepTrim Last()
        {
            ON_BrepTrim* p = null;
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_ptr;
            if (null == ptr)
                throw new MIROZO.OpenNURBS.ConstException("OnBrepTrimArray", "Last");
            int cnt = ptr->m_count;
            if (cnt > 0)
            {
                p = ptr->m_a + (cnt-1);
                if (null != p)
                    return new OnBrepTrim(p, false, this);
            }
            return null;
        }


        public unsafe void Append(IOnBrepTrim val)
        {
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_ptr;
            if (null == ptr)
                throw new MIROZO.OpenNURBS.ConstException("OnBrepTrimArray", "Append");
            // The cast requires a concrete OnBrepTrim. Any other IOnBrepTrim implementation throws
            // InvalidCastException.
            OnBrepTrim conv = (OnBrepTrim)val;
            UnsafeNativeMethods.ON_BrepTrimArrayAppend(ptr, (ON_BrepTrim*)conv.m_cptr);
        }

        public unsafe void Insert(int index, IOnBrepTrim val)
        {
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_ptr;
            if (null == ptr)
                throw new MIROZO.OpenNURBS.ConstException("OnBrepTrimArray", "Insert");

            OnBrepTrim conv = (OnBrepTrim)val;
            UnsafeNativeMethods.ON_BrepTrimArrayInsertAt(ptr, index, (ON_BrepTrim*)conv.m_cptr);

        }
		///<summary>
		///Exposes the IEnumerator interface so that this type of array can be used in for each
		///</summary>
		public virtual System.Collections.IEnumerator GetEnumerator()
		{
			return new NurbsArrayEnumerators.OnBrepTrimArrayEnumerator(this);
		}



		/// <summary>Reads this object from an archive.</summary>
		/// <param name="archive">The archive to read from.</param>
        [return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Read(ref OnBinaryArchive archive)
		{
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_ptr;
            if (null == ptr)
                throw new MIROZO.OpenNURBS.ConstException("OnBrepTrimArray", "Read");
            ON_BinaryArchive * archiveptr = (ON_BinaryArchive*)archive.m_ptr;
            // The result is true only when the native read returns exactly 1.
            return (1 == UnsafeNativeMethods.ON_BrepTrimArray_Read(ptr, archiveptr)) ? true : false;
		}

		/// <summary>Writes this object to an archive.</summary>
		/// <param name="archive">The archive to write to.</param>
        [return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Write(ref OnBinaryArchive archive)
		{
            // Writing reads through m_cptr, so read-only wrappers can be saved too.
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_cptr;
            ON_BinaryArchive* archiveptr = (ON_BinaryArchive*)archive.m_ptr;
            return (1 == UnsafeNativeMethods.ON_BrepTrimArray_Write(ptr, archiveptr)) ? true : false;
		}

        public unsafe uint SizeOf()
        {
            ON_BrepTrimArray* ptr = (ON_BrepTrimArray*)m_cptr;
            return UnsafeNativeMethods.ON_BrepTrimArray_SizeOf(ptr);
        }
		#region IDisposable Members

        private void onbreptrimarray_destructor()
        {
          onbreptrimarray_finalizer();
          GC.SuppressFinalize(this);
        }

        private unsafe void onbreptrimarray_finalizer()
        {
          ON_BrepTrimArray* ptr = m_ptr;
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
		/// required by IDispose
		/// </summary>
        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
		{
			if(disposing)
			{
				// Dispose(true) runs the destructor path. A call from the finalizer takes the
				// finalizer path instead.
				onbreptrimarray_destructor();
			}
			else
			{
				onbreptrimarray_finalizer();
			}
		}
		/// <summary>
		/// required by IDispose
		/// </summary>
		public void Dispose()
		{
			// The body of this method calls the virtual member function
			// Dispose(bool deterministic) passing true.  That virtual member function
			// (which can be overridden by derived classes) will contain the code that
			// actually destructs what needs to be destructed
			// This method is final so that derived classes will not provide another, different
			// IDispose interface.
			// We call GC.SuppressFinalize so that finalization (calling Dispose(false) which
			// is what would happen is this der was out of scope without Dispose explicitly
			// called) is not performed - this is done because we want to clean things up while
			// we know the world is in good shape, not later when our assemblies have been disposed of.
			this.Dispose(true);
			// Cleanup has already run, so the finalizer is skipped to keep it from running a
			// second time.
			System.GC.SuppressFinalize(this);
		}
		#endregion IDisposable Members
	}

}
#pragma warning restore 1591
