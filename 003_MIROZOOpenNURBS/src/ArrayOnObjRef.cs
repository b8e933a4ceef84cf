using System;
using NurbsArrayEnumerators;

namespace MIROZO.OpenNURBS
{
	/// <summary>
	/// ArrayOnObjRef is a simple dynamic array of MIROZO.OpenNURBS.OnObjRef
	/// </summary>
	public partial class ArrayOnObjRef : IArrayOnObjRef, IDisposable
	{
		/// <summary>
		/// Writable native array pointer. It is null for const wrappers, and every mutating member
		/// throws ConstException in that case.
		/// </summary>
		internal unsafe NativeObjRefArray* m_ptr;
		/// <summary>
		/// Read pointer used by Count, Capacity, InternalPointer and the interface accessors. It is
		/// set for both const and writable wrappers.
		/// </summary>
		internal unsafe NativeObjRefArray* m_cptr;

		/// <summary>
		/// Holds a reference to the managed owner of the native memory so that owner stays
		/// reachable while this wrapper is in use.
		/// </summary>
		internal object m_pOwnerObject;

		internal bool m_bDoDelete;

    public unsafe ArrayOnObjRef() : this((NativeObjRefArray*)Module1.@new(16u), true, null) { }

    protected ArrayOnObjRef(System.ValueType s) { unsafe { m_ptr=null; m_cptr=null; } }

		/// <summary>
		/// Const wrapper. Only m_cptr is set, so mutators throw, and the native array is never
		/// deleted here.
		/// </summary>
		internal unsafe ArrayOnObjRef( NativeObjRefArray* ptr, object owner )
		{
			m_cptr = ptr;
			m_ptr  = null;

			m_bDoDelete = false;
			m_pOwnerObject = owner;
		}

		internal unsafe ArrayOnObjRef( NativeObjRefArray* ptr, bool handleDelete )
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;

			m_pOwnerObject = null;
		}

		internal unsafe ArrayOnObjRef( NativeObjRefArray* ptr, bool handleDelete, object owner )
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;

			m_pOwnerObject = owner;
		}

		/// <summary>
		/// Clears the delete flag so the native array is not freed when this wrapper is disposed or
		/// finalized.
		/// </summary>
		internal virtual void ReleaseOwnership()
		{
			m_bDoDelete = false;
		}

		internal unsafe void SetPointers( NativeObjRefArray* cptr, NativeObjRefArray* ptr )
		{
			m_cptr = cptr;
			m_ptr = ptr;
		}

		protected void SetDoDeleteFlag(bool on)
		{
			m_bDoDelete = on;
		}

		/// <summary>
		/// Binds the pointers only once: it succeeds only while both are null and ptr is non-zero.
		/// When bConstOnly is true, only the read pointer is set, which leaves the wrapper
		/// read-only.
		/// </summary>
		protected unsafe bool SetNativePointers( IntPtr ptr, bool bConstOnly )
		{
			if( (null == m_cptr) &&
				(null == m_ptr) && 
				(ptr != IntPtr.Zero) )
			{
				m_cptr = (NativeObjRefArray*)ptr.ToPointer();
				if( !bConstOnly )
					m_ptr  = (NativeObjRefArray*)ptr.ToPointer();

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
		/// <returns>An instance of the C# wrapper class ArrayOnObjRef.</returns>
		public static unsafe ArrayOnObjRef WrapNativePointer( IntPtr ptr, bool isConst, bool doDelete, object owner )
		{ 
			if( ptr == IntPtr.Zero )
				return null;

			// A const request ignores doDelete but keeps the owner.
			if( isConst )
				return new ArrayOnObjRef( (NativeObjRefArray*)ptr.ToPointer(), owner );
			else
				return new ArrayOnObjRef( (NativeObjRefArray*)ptr.ToPointer(), doDelete, owner );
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
		/// <returns>An instance of the C# wrapper class ArrayOnObjRef.</returns>
		public static unsafe ArrayOnObjRef WrapNativePointer( IntPtr ptr, bool isConst, bool doDelete )
		{ 
			if( ptr == IntPtr.Zero )
				return null;

			if( isConst )
				return new ArrayOnObjRef( (NativeObjRefArray*)ptr.ToPointer(), null );
			else
				return new ArrayOnObjRef( (NativeObjRefArray*)ptr.ToPointer(), doDelete, null );
		}

		/// <summary>
		/// Returns the current number of elements in the array.
		/// </summary>
		/// <returns>Count of elements.</returns>
		public unsafe int m_count
		{
			get	
			{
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
				return ( *(int*)((byte*)m_cptr + 12) );
			}
		}

		/// <summary>
		/// Destroys all references to managed array; use with caution!
		/// </summary>
		public  unsafe void EmergencyDestroy()
		{
			// Zeroes count (offset 8), capacity (offset 0xc) and the element pointer (offset 4)
			// without releasing the buffer. The array then reads as empty.
			NativeObjRefArray *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnObjRef","EmergencyDestroy") );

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
		/// <returns>Count of sizeof(OnObjRef) * m_capacity.</returns>
		public unsafe uint SizeOfArray( )
		{
			// Each element occupies 0xc8 = 200 bytes. For example, a capacity of 4 gives 800
			// bytes, based on capacity rather than count.
			return (uint) ( *(int*)((byte*)m_cptr + 0xc) * 0xc8 );
		}

		/// <summary>
		/// Removes the element at index.
		/// </summary>
		/// <param name="index">Index.</param>
		public virtual unsafe void Remove( int index )
		{
			NativeObjRefArray *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnObjRef","Remove") );

			Module1.Array_ON_ObjRef_Remove( p, index );
		}

		/// <summary>
		/// Removes the last element of the array.
		/// </summary>
		public unsafe void Remove( )
		{
			NativeObjRefArray *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnObjRef","Remove") );

			// The last index is count - 1, read from offset 8 at the time of the call.
			Module1.Array_ON_ObjRef_Remove( p, *(int*)((byte*)p + 0x8) - 1 );
		}

		/// <summary>
		/// Removes all elements from the array.
		/// </summary>
		public unsafe void Empty( )
		{
			NativeObjRefArray *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnObjRef","Empty") );

			Module1.Array_ON_ObjRef_Empty( p );
		}

		/// <summary>
		/// Reverses the order of the elements in the array.
		/// </summary>
		public unsafe void Reverse( )
		{
			NativeObjRefArray *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnObjRef","Reverse") );

			Module1.Array_ON_ObjRef_Reverse( p );
		}

		/// <summary>
		/// Exchanges the elements at index0 and index1.
		/// </summary>
		/// <param name="index0">Element at index0 becomes element at index1.</param>
		/// <param name="index1">Element at index1 becomes element at index0</param>
		public unsafe void Swap( int index0, int index1 )
		{
			NativeObjRefArray *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnObjRef","Swap") );

			Module1.Array_ON_ObjRef_Swap( p, index0, index1 );
		}

		/// <summary>
		/// Fills the m_a[] with OnObjRef.Iempty() managed classes, where T has a parametereless constructor, i.e., new T().
		/// New or reserved m_a[] elements that do not have a class to represent their data are filled with zeroed memory bytes.
		/// </summary>
		public unsafe void Zero( )
		{
			NativeObjRefArray *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnObjRef","Zero") );

			Module1.Array_ON_ObjRef_Zero( p );
		}

		/// <summary>
		/// Reserves dynamic memory so that the capacity (m_capacity) >= capacity.
		/// </summary>
		/// <param name="capacity">Amount of capacity needed.</param>
		public unsafe void Reserve( int capacity )
		{
			NativeObjRefArray *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnObjRef","Reserve") );

			// Calls the native resize only when the requested capacity exceeds the current one.
			if( *(int*)((byte*)p + 0xc) < capacity )
				Module1.Array_ON_ObjRef_SetCapacity( p, capacity );
		}

		/// <summary>
		/// Reserves dynamic memory so that m_capacity == m_count.
		/// </summary>
		public unsafe void Shrink( )
		{
			NativeObjRefArray *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnObjRef","Shrink") );

			// Shrinks the capacity to the current count. The elements are kept.
			Module1.Array_ON_ObjRef_SetCapacity( p, *(int*)((byte*)p + 0x8) );
		}

		/// <summary>
		/// Reserves dynamic memory so that m_capacity == 0.
		/// </summary>
		public unsafe void Destroy( )
		{
			NativeObjRefArray *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnObjRef","Destroy") );

			Module1.Array_ON_ObjRef_SetCapacity( p, 0 );
		}

		/// <summary>
		/// Sets m_count to count when count lies between 0 and m_capacity.
		/// </summary>
		/// <param name="count">Number of active elements.</param>
		public unsafe void SetCount( int count )
		{
			NativeObjRefArray *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnObjRef","SetCount") );

			// Values outside 0..capacity are ignored without error.
			if( count >= 0 && count <= *(int*)((byte*)p + 0xc) )
				*(int*)((byte*)p + 0x8) = count;
		}

		/// <summary>
		/// Reserves dynamic memory so that m_capacity == new_capacity.
		/// </summary>
		/// <param name="capacity">New size of array.</param>
		public unsafe void SetCapacity( int capacity )
		{
			NativeObjRefArray *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnObjRef","SetCapacity") );

			Module1.Array_ON_ObjRef_SetCapacity( p, capacity );
		}

		/// <summary>
		/// Read-only interface accessor through m_cptr. It returns null for an out-of-range index.
		/// </summary>
		unsafe IOnObjRef IArrayOnObjRef.this[int index]
		{
			get
			{
				NativeObjRefArray *p = (m_cptr);

				if( index >= 0 && index < *(int*)((byte*)p+0x8) )
				{
					// The element address is the buffer pointer plus index * 200. For example,
					// index 2 is at base + 400.
					ON_ObjRef *z = (ON_ObjRef*)(Handles.Ptr<byte>(*(int*)((byte*)p+0x4))+(index * 0xc8));

					if( null != z )
						return new OnObjRef( z, this );
				}

				return null;
			}
		}

		internal virtual unsafe IOnObjRef iFirst()
		{
			NativeObjRefArray *p = (m_cptr);

			if( *(int*)((byte*)p+0x8) > 0 )
			{
				ON_ObjRef *z = (ON_ObjRef*)(Handles.Ptr<byte>(*(int*)((byte*)p+0x4)));

				if( null != z )
					return new OnObjRef( z, this );
			}

			return null;
		}

		IOnObjRef IArrayOnObjRef.First()
		{
			return iFirst();
		}

		internal virtual unsafe IOnObjRef iLast()
		{
			NativeObjRefArray *p = (m_cptr);

			int count = *(int*)((byte*)p+0x8);

			if( count > 0 )
			{
				// The last element is at base + (count - 1) * 200. For example, a count of 3 gives
				// base + 400.
				ON_ObjRef *z = (ON_ObjRef*)(Handles.Ptr<byte>(*(int*)((byte*)p+0x4))+(count * 0xc8 - 0xc8));

				if( null != z )
					return new OnObjRef( z, this );
			}

			return null;
		}

		IOnObjRef IArrayOnObjRef.Last()
		{
			return iLast();
		}

		/// <summary>
		/// Property so the class can act like a C# array with indexer support.
		/// </summary>
		/// <param name="index">Array index.</param>
		/// <returns>OnObjRef</returns>
		public unsafe OnObjRef this[int index]
		{
			get
			{
				// Public accessors use the writable pointer, so a const wrapper throws even when
				// only reading.
				NativeObjRefArray *p = (m_ptr);
				if( null == p )
					throw( new ConstException("ArrayOnObjRef","property_get") );

				if( index >= 0 && index < *(int*)((byte*)p+0x8) )
				{
					ON_ObjRef *z = (ON_ObjRef*)(Handles.Ptr<byte>(*(int*)((byte*)p+0x4))+(index * 0xc8));

					if( null != z )
						return new OnObjRef( z, false, this );
				}

				return null;
			}

			set
			{
				NativeObjRefArray *p = (m_ptr);
				if( null == p )
					throw( new ConstException("ArrayOnObjRef","property_set") );

				// An out-of-range index is ignored without error, and the array is left unchanged.
				if( index >= 0 && index < *(int*)((byte*)p+0x8) )
				{
					ON_ObjRef * z = (ON_ObjRef*)(Handles.Ptr<byte>(*(int*)((byte*)p+0x4))+(index * 0xc8));

					// Passes the slot in place together with the source value's read pointer, so
					// the slot itself is updated and the array count does not change.
					if( z != null )
						Module1.ON_ObjRef_set_this( z, value.m_cptr );
				}
			}
		}

		/// <summary>
		/// First index of the array.
		/// </summary>
		/// <returns>First element of list.</returns>
		public unsafe OnObjRef First( )
		{
			NativeObjRefArray *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnObjRef","First") );

			if( *(int*)((byte*)p+0x8) > 0 )
			{
				ON_ObjRef *z = (ON_ObjRef*)(Handles.Ptr<byte>(*(int*)((byte*)p+0x4)));

				if( null != z )
					return new OnObjRef( z, false, this );
			}

			return null;
		}

		/// <summary>
		/// Last index of the array.
		/// </summary>
		/// <returns>Last element in list.</returns>
		public unsafe OnObjRef Last( )
		{
			NativeObjRefArray *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnObjRef","Last") );

			int count = *(int*)((byte*)p+0x8);

			if( count > 0 )
			{
				ON_ObjRef *z = (ON_ObjRef*)(Handles.Ptr<byte>(*(int*)((byte*)p+0x4))+(count * 0xc8 - 0xc8));

				if( null != z )
					return new OnObjRef( z, false, this );
			}

			return null;
		}

		/// <summary>
		/// Appends an element to the end of the array.
		/// </summary>
		/// <param name="val">Argument for C++ append function.</param>
		public unsafe void Append( IOnObjRef val )
		{
			NativeObjRefArray *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnObjRef","Append") );

			// The cast requires the concrete OnObjRef type. Any other IOnObjRef implementation
			// throws InvalidCastException.
			OnObjRef val_cs = (OnObjRef)val;

			Module1.Array_ON_ObjRef_Append_const( p, val_cs.m_cptr );
		}

		/// <summary>
		/// Inserts an element to the array at a specified position.
		/// </summary>
		/// <param name="val">Argument for C++ insert function.</param>
		public unsafe void Insert( int index, IOnObjRef val )
		{
			NativeObjRefArray *p = (m_ptr);
			if( null == p )
				throw( new ConstException("ArrayOnObjRef","Insert") );

			OnObjRef val_cs = (OnObjRef)val;

			Module1.Array_ON_ObjRef_Insert_const( p, index, val_cs.m_cptr );
		}

		// IEnumerable interface for C# 'foreach' support
		public virtual System.Collections.IEnumerator GetEnumerator() 
		{
			return new ObjRefArrayEnumerator( this ); 
		}

		private void ReleaseOnDispose()
		{
			ReleaseOnFinalize();
			GC.SuppressFinalize(this);
		}

		private unsafe void ReleaseOnFinalize()
		{
			NativeObjRefArray* ptr = m_ptr;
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
		/// Explicit disposal takes the first branch. The finalizer path takes the second branch.
		/// </summary>
		protected virtual void Dispose( bool disposing )
		{ 
			if( disposing )
				ReleaseOnDispose();
			else
				ReleaseOnFinalize();
		}

		/// <summary>
		/// Dispose does the same thing as the ArrayOnObjRef destructor except you
		/// have the option to call it at a specific time.
		/// </summary>
		public void Dispose()
		{
			Dispose( true ); 
			// Native cleanup has already run, so finalization is suppressed to avoid releasing
			// twice.
			System.GC.SuppressFinalize(this); 
		}
	}
}
