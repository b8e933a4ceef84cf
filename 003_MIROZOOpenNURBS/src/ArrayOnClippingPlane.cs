using System;
using NurbsArrayEnumerators;

namespace MIROZO.OpenNURBS
{
	/// <summary>
	/// ArrayOnClippingPlane is a simple dynamic array of MIROZO.OpenNURBS.OnClippingPlane
	/// </summary>
	public partial class ArrayOnClippingPlane : IArrayOnClippingPlane, IDisposable
	{
		/// <summary>
		/// Writable native array pointer. It is null when the wrapper was built as const, and every
		/// mutating member throws ConstException in that case.
		/// </summary>
		internal unsafe ClippingPlaneData* m_ptr;
		/// <summary>
		/// Read pointer used by Count, Capacity, InternalPointer and the interface accessors. It is
		/// set for both const and writable wrappers.
		/// </summary>
		internal unsafe ClippingPlaneData* m_cptr;

		/// <summary>
		/// Holds a reference to the managed object that owns the native memory, so that object
		/// stays reachable while this wrapper is in use.
		/// </summary>
		internal object m_pOwnerObject;

		/// <summary>
		/// True when this wrapper is responsible for deleting the native array when it is disposed
		/// or finalized.
		/// </summary>
		internal bool m_bDoDelete;

    protected ArrayOnClippingPlane(System.ValueType s) { unsafe { m_ptr=null; m_cptr=null; } }

		public unsafe ArrayOnClippingPlane() : this((ClippingPlaneData*)Module1.@new(16u), true, null) { }

		/// <summary>
		/// Const wrapper. Only m_cptr is set, so mutators throw, and the wrapper never deletes the
		/// native array.
		/// </summary>
		internal unsafe ArrayOnClippingPlane( ClippingPlaneData* ptr, object owner )
		{
			m_cptr = ptr;
			m_ptr  = null;

			m_bDoDelete = false;
			m_pOwnerObject = owner;
		}

		/// <summary>
		/// Writable wrapper with no owner. Both pointers refer to the same native array.
		/// </summary>
		internal unsafe ArrayOnClippingPlane( ClippingPlaneData* ptr, bool handleDelete )
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;

			m_pOwnerObject = null;
		}

		internal unsafe ArrayOnClippingPlane( ClippingPlaneData* ptr, bool handleDelete, object owner )
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;

			m_pOwnerObject = owner;
		}

		/// <summary>
		/// Clears the delete flag so the native array outlives this wrapper. Use this when native
		/// code takes the array over.
		/// </summary>
		internal virtual void ReleaseOwnership()
		{
			m_bDoDelete = false;
		}

		/// <summary>
		/// Sets both pointers directly. Passing a null ptr with a non-null cptr turns this wrapper
		/// into a read-only view.
		/// </summary>
		internal unsafe void SetPointers( ClippingPlaneData* cptr, ClippingPlaneData* ptr )
		{
			m_cptr = cptr;
			m_ptr = ptr;
		}

		protected void SetDoDeleteFlag(bool on)
		{
			m_bDoDelete = on;
		}

		/// <summary>
		/// Binds the pointers only once: it succeeds only while both are still null and ptr is
		/// non-zero. Otherwise it returns false and changes nothing. When bConstOnly is true, only
		/// the read pointer is set.
		/// </summary>
		protected unsafe bool SetNativePointers( IntPtr ptr, bool bConstOnly )
		{
			if( (null == m_cptr) &&
				(null == m_ptr) && 
				(ptr != IntPtr.Zero) )
			{
				m_cptr = (ClippingPlaneData*)ptr.ToPointer();
				if( !bConstOnly )
					m_ptr  = (ClippingPlaneData*)ptr.ToPointer();

				return true;
			}

			return false;
		}

		protected void SetOwnerReference( object owner )
		{
			m_pOwnerObject = owner;
		}

		public unsafe IntPtr InternalPointer
		{
			get
			{
        // Exposes the read pointer, so a const wrapper still yields its address.
        IntPtr i = new IntPtr( (void*)m_cptr );
        return i;
			}
		}

		/// <summary>
		/// Static function binding to the managed class.  If ptr == IntPtr.Zero, then
		/// this will return a null object.
		/// </summary>
		/// <param name="ptr">Native pointer.</param>
		/// <param name="isConst">True if the native pointer is const, that just means that
		/// we won't attempt to delete it - the native memory itself is still read/write.</param>
		/// <param name="doDelete">Is the callee controlling a native "C" pointer that should be
		/// destroyed when the object is GC'ed?</param>
		/// <param name="owner">Ownership for reference counting.</param>
		/// <returns>An instance of the C# wrapper class ArrayOnClippingPlane.</returns>
		public static unsafe ArrayOnClippingPlane WrapNativePointer( IntPtr ptr, bool isConst, bool doDelete, object owner )
		{ 
			if( ptr == IntPtr.Zero )
				return null;

			// A const request ignores doDelete, so a const wrapper never frees the
			// memory.
			if( isConst )
				return new ArrayOnClippingPlane( (ClippingPlaneData*)ptr.ToPointer(), owner );
			else
				return new ArrayOnClippingPlane( (ClippingPlaneData*)ptr.ToPointer(), doDelete, owner );
		}

		/// <summary>
		/// Static function binding to the managed class.  If ptr == IntPtr.Zero, then
		/// this will return a null object.
		/// </summary>
		/// <param name="ptr">Native pointer.</param>
		/// <param name="isConst">True if the native pointer is const, that just means that
		/// we won't attempt to delete it - the native memory itself is still read/write.</param>
		/// <param name="doDelete">Is the callee controlling a native "C" pointer that should be
		/// destroyed when the object is GC'ed?</param>
		/// <returns>An instance of the C# wrapper class ArrayOnClippingPlane.</returns>
		public static unsafe ArrayOnClippingPlane WrapNativePointer( IntPtr ptr, bool isConst, bool doDelete )
		{ 
			if( ptr == IntPtr.Zero )
				return null;

			if( isConst )
				return new ArrayOnClippingPlane( (ClippingPlaneData*)ptr.ToPointer(), null );
			else
				return new ArrayOnClippingPlane( (ClippingPlaneData*)ptr.ToPointer(), doDelete, null );
		}

		/// <summary>
		/// Returns the current number of elements in the array.
		/// </summary>
		/// <returns>Count of elements.</returns>
		public unsafe int m_count
		{
			get	
			{
				// Reads the element count stored at byte offset 8 of the native array header.
				return ( *(int*)((byte*)m_cptr + 8) );
			}
		}

		/// <summary>
		/// Returns the amount of array capacity reserved for calling functions to use.
		/// </summary>
		/// <returns>Maximum size of array.</returns>
		public unsafe int m_capacity
		{
			get	
			{
				// Reads the capacity stored at byte offset 12 of the native array header.
				return ( *(int*)((byte*)m_cptr + 12) );
			}
		}

		/// <summary>
		/// Destroys all references to managed array; use with caution!
		/// </summary>
		public  unsafe void EmergencyDestroy()
		{
			// Zeroes count (offset 8), capacity (offset 0xc) and the element pointer (offset 4)
			// without freeing the buffer. After this the array looks empty, and any memory it held
			// is no longer referenced from here.
			ClippingPlaneData *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnClippingPlane","EmergencyDestroy") );

			*(int*)((byte*)p + 0x8) = 0;
			*(int*)((byte*)p + 0xc) = 0;
			*(int*)((byte*)p + 0x4) = 0;
		}

		/// <summary>
		/// Returns the number of elements stored in the array.
		/// </summary>
		/// <returns>
		/// Number of elements in the array.
		/// </returns>
		public unsafe int Count( )
		{
			return ( *(int*)((byte*)m_cptr + 0x8) );
		}

		/// <summary>
		/// Returns the maximum number of elements that can fit in the current m_a[] allocation.
		/// </summary>
		/// <returns>
		/// Maximum number of elements that can fit in the current m_a[] allocation.
		/// </returns>
		public unsafe int Capacity( )
		{
			return ( *(int*)((byte*)m_cptr + 0xc) );
		}

		/// <summary>
		/// Returns the number of bytes used by elements in the array.
		/// </summary>
		/// <returns>Count of sizeof(OnClippingPlane) * m_capacity.</returns>
		public unsafe uint SizeOfArray( )
		{
			// Each element occupies 0xb0 = 176 bytes. For example, a capacity of 10 gives 1760
			// bytes, counted by capacity rather than by count.
			return (uint) ( *(int*)((byte*)m_cptr + 0xc) * 0xb0 );
		}

		/// <summary>
		/// Removes the element at index.
		/// </summary>
		/// <param name="index">Index.</param>
		public virtual unsafe void Remove( int index )
		{
			ClippingPlaneData *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnClippingPlane","Remove") );

			Module1.Array_ON_ClippingPlane_Remove( p, index );
		}

		/// <summary>
		/// Removes the last element of the array.
		/// </summary>
		public unsafe void Remove( )
		{
			ClippingPlaneData *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnClippingPlane","Remove") );

			// The last index is count - 1, read from offset 8 at the time of the call.
			Module1.Array_ON_ClippingPlane_Remove( p, *(int*)((byte*)p + 0x8) - 1 );
		}

		/// <summary>
		/// Removes all elements from the array.
		/// </summary>
		public unsafe void Empty( )
		{
			ClippingPlaneData *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnClippingPlane","Empty") );

			Module1.Array_ON_ClippingPlane_Empty( p );
		}

		/// <summary>
		/// Reverses the order of the elements in the array.
		/// </summary>
		public unsafe void Reverse( )
		{
			ClippingPlaneData *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnClippingPlane","Reverse") );

			Module1.Array_ON_ClippingPlane_Reverse( p );
		}

		/// <summary>
		/// Exchanges the elements at index0 and index1.
		/// </summary>
		/// <param name="index0">Element at index0 becomes element at index1.</param>
		/// <param name="index1">Element at index1 becomes element at index0</param>
		public unsafe void Swap( int index0, int index1 )
		{
			ClippingPlaneData *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnClippingPlane","Swap") );

			Module1.Array_ON_ClippingPlane_Swap( p, index0, index1 );
		}

		/// <summary>
		/// Fills the m_a[] with OnClippingPlane.Iempty() managed classes, where T has a parametereless constructor, i.e., new T().
		/// New or reserved m_a[] elements that do not have a class to represent their data are filled with zeroed memory bytes.
		/// </summary>
		public unsafe void Zero( )
		{
			ClippingPlaneData *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnClippingPlane","Zero") );

			Module1.Array_ON_ClippingPlane_Zero( p );
		}

		/// <summary>
		/// Reserves dynamic memory so that the capacity (m_capacity) >= capacity.
		/// </summary>
		/// <param name="capacity">Amount of capacity needed.</param>
		public unsafe void Reserve( int capacity )
		{
			ClippingPlaneData *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnClippingPlane","Reserve") );

			// Calls the native resize only when growing is needed. A request at or below the
			// current capacity leaves the buffer untouched.
			if( *(int*)((byte*)p + 0xc) < capacity )
				Module1.Array_ON_ClippingPlane_SetCapacity( p, capacity );
		}

		/// <summary>
		/// Reserves dynamic memory so that m_capacity == m_count.
		/// </summary>
		public unsafe void Shrink( )
		{
			ClippingPlaneData *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnClippingPlane","Shrink") );

			// Resizes the capacity to the current count. This releases spare slots but keeps every
			// element.
			Module1.Array_ON_ClippingPlane_SetCapacity( p, *(int*)((byte*)p + 0x8) );
		}

		/// <summary>
		/// Reserves dynamic memory so that m_capacity == 0.
		/// </summary>
		public unsafe void Destroy( )
		{
			ClippingPlaneData *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnClippingPlane","Destroy") );

			// A capacity of 0 releases the element storage.
			Module1.Array_ON_ClippingPlane_SetCapacity( p, 0 );
		}

		/// <summary>
		/// Sets m_count to count when count lies between 0 and m_capacity.
		/// </summary>
		/// <param name="count">Number of active elements.</param>
		public unsafe void SetCount( int count )
		{
			ClippingPlaneData *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnClippingPlane","SetCount") );

			// Out-of-range values are ignored without error. Raising the count within capacity
			// exposes slots whose contents this call does not set.
			if( count >= 0 && count <= *(int*)((byte*)p + 0xc) )
				*(int*)((byte*)p + 0x8) = count;
		}

		/// <summary>
		/// Reserves dynamic memory so that m_capacity == new_capacity.
		/// </summary>
		/// <param name="capacity">New size of array.</param>
		public unsafe void SetCapacity( int capacity )
		{
			ClippingPlaneData *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnClippingPlane","SetCapacity") );

			Module1.Array_ON_ClippingPlane_SetCapacity( p, capacity );
		}

		/// <summary>
		/// Read-only interface accessor. It uses m_cptr, so it also works on const wrappers, and it
		/// returns null for an out-of-range index.
		/// </summary>
		unsafe IOnClippingPlane IArrayOnClippingPlane.this[int index]
		{
			get
			{
				ClippingPlaneData *p = (m_cptr);

				if( index >= 0 && index < *(int*)((byte*)p+0x8) )
				{
					// The element address is the buffer pointer at offset 4 plus index * 176. For
					// example, index 3 is at base + 528.
					ON_ClippingPlane *z = (ON_ClippingPlane*)(Handles.Ptr<byte>(*(int*)((byte*)p+0x4))+(index * 0xb0));

					if( null != z )
						return new OnClippingPlane( z, this );
				}

				return null;
			}
		}

		internal virtual unsafe IOnClippingPlane iFirst()
		{
			ClippingPlaneData *p = (m_cptr);

			// An empty array yields null instead of reading the buffer.
			if( *(int*)((byte*)p+0x8) > 0 )
			{
				ON_ClippingPlane *z = (ON_ClippingPlane*)(Handles.Ptr<byte>(*(int*)((byte*)p+0x4)));

				if( null != z )
					return new OnClippingPlane( z, this );
			}

			return null;
		}

		IOnClippingPlane IArrayOnClippingPlane.First()
		{
			return iFirst();
		}

		internal virtual unsafe IOnClippingPlane iLast()
		{
			ClippingPlaneData *p = (m_cptr);

			int count = *(int*)((byte*)p+0x8);

			if( count > 0 )
			{
				// The last element is at base + (count - 1) * 176. For example, a count of 5 gives
				// base + 704.
				ON_ClippingPlane *z = (ON_ClippingPlane*)(Handles.Ptr<byte>(*(int*)((byte*)p+0x4))+(count * 0xb0 - 0xb0));

				if( null != z )
					return new OnClippingPlane( z, this );
			}

			return null;
		}

		IOnClippingPlane IArrayOnClippingPlane.Last()
		{
			return iLast();
		}

		/// <summary>
		/// Property so the class can act like a C# array with indexer support.
		/// </summary>
		/// <param name="index">Array index.</param>
		/// <returns>OnClippingPlane</returns>
		public unsafe OnClippingPlane this[int index]
		{
			get
			{
				// The public accessors need the writable pointer, so a const wrapper throws here
				// even for a read.
				ClippingPlaneData *p = (m_ptr);
				if( null == p )
					throw( new ConstException("ArrayOnClippingPlane","property_get") );

				if( index >= 0 && index < *(int*)((byte*)p+0x8) )
				{
					ON_ClippingPlane *z = (ON_ClippingPlane*)(Handles.Ptr<byte>(*(int*)((byte*)p+0x4))+(index * 0xb0));

					if( null != z )
						return new OnClippingPlane( z, false, this );
				}

				return null;
			}
		}

		/// <summary>
		/// First index of the array.
		/// </summary>
		/// <returns>First element of list.</returns>
		public unsafe OnClippingPlane First( )
		{
			ClippingPlaneData *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnClippingPlane","First") );

			if( *(int*)((byte*)p+0x8) > 0 )
			{
				ON_ClippingPlane *z = (ON_ClippingPlane*)(Handles.Ptr<byte>(*(int*)((byte*)p+0x4)));

				if( null != z )
					return new OnClippingPlane( z, false, this );
			}

			return null;
		}

		/// <summary>
		/// Last index of the array.
		/// </summary>
		/// <returns>Last element in list.</returns>
		public unsafe OnClippingPlane Last( )
		{
			ClippingPlaneData *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnClippingPlane","Last") );

			int count = *(int*)((byte*)p+0x8);

			if( count > 0 )
			{
				ON_ClippingPlane *z = (ON_ClippingPlane*)(Handles.Ptr<byte>(*(int*)((byte*)p+0x4))+(count * 0xb0 - 0xb0));

				if( null != z )
					return new OnClippingPlane( z, false, this );
			}

			return null;
		}

		/// <summary>
		/// Appends an element to the end of the array.
		/// </summary>
		/// <param name="val">Argument for C++ append function.</param>
		public unsafe void Append( IOnClippingPlane val )
		{
			ClippingPlaneData *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnClippingPlane","Append") );

			// The cast requires the concrete OnClippingPlane type. Any other IOnClippingPlane
			// implementation throws InvalidCastException.
			OnClippingPlane val_cs = (OnClippingPlane)val;

			Module1.Array_ON_ClippingPlane_Append_const( p, val_cs.m_cptr );
		}

		/// <summary>
		/// Inserts an element to the array at a specified position.
		/// </summary>
		/// <param name="val">Argument for C++ insert function.</param>
		public unsafe void Insert( int index, IOnClippingPlane val )
		{
			ClippingPlaneData *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnClippingPlane","Insert") );

			OnClippingPlane val_cs = (OnClippingPlane)val;

			Module1.Array_ON_ClippingPlane_Insert_const( p, index, val_cs.m_cptr );
		}

		// IEnumerable interface for C# 'foreach' support
		public virtual System.Collections.IEnumerator GetEnumerator() 
		{
			return new ClippingPlaneArrayEnumerator( this ); 
		}

		private void ReleaseOnDispose()
		{
			ReleaseOnFinalize();
			GC.SuppressFinalize(this);
		}

		private unsafe void ReleaseOnFinalize()
		{
			ClippingPlaneData* ptr = m_ptr;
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
		/// On an explicit Dispose, the first branch runs. When called from the finalizer, the
		/// second branch runs, and managed references must not be touched there.
		/// </summary>
		protected virtual void Dispose( bool disposing )
		{ 
			if( disposing )
				ReleaseOnDispose();
			else
				ReleaseOnFinalize();
		}

		/// <summary>
		/// Dispose does the same thing as the ArrayOnClippingPlane destructor except you
		/// have the option to call it at a specific time.
		/// </summary>
		public void Dispose()
		{
			Dispose( true ); 
			// Dispose has already released the native side, so finalization is suppressed to avoid
			// running the release a second time.
			System.GC.SuppressFinalize(this); 
		}
	}
}
