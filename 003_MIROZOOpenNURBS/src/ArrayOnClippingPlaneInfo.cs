/*
 * Wraps a native clipping-plane-info array so managed code can read and edit it in place through
 * raw pointers. Two pointers share one address: m_cptr serves every read, while m_ptr is set only
 * for writable wrappers, so each mutating member throws ConstException when m_ptr is null. Element
 * accessors build new wrappers on a pointer into the native buffer and pass this array as owner.
 * Native memory is freed by Finalizer only when the wrapper is writable, owns it and
 * Module1.g_InShutDown is false; both Dispose paths lead there, and the pointers are nulled
 * afterwards.
 */
using System;
using System.Runtime.InteropServices;
using NurbsArrayEnumerators;

namespace MIROZO.OpenNURBS
{
	/// <summary>A strongly typed collection of OnClippingPlaneInfo instances.</summary>
	public partial class ArrayOnClippingPlaneInfo: IArrayOnClippingPlaneInfo, IDisposable
	{
		/// <summary>
		/// Writable view of the native array; null for const wrappers and after disposal, which is
		/// what makes the mutating members throw.
		/// </summary>
		internal unsafe NativeClippingPlane* m_ptr;
		/// <summary>
		/// Read-only view; set for every wrapped pointer and used by Count, Capacity,
		/// InternalPointer and the interface accessors, none of which check it for null.
		/// </summary>
		internal unsafe NativeClippingPlane* m_cptr;
		/// <summary>
		/// Owner passed in by the wrapping code; this class only stores it.
		/// </summary>
		internal object m_pOwnerObject;
		/// <summary>
		/// True when this wrapper must free the native array on disposal; only Finalizer reads it.
		/// </summary>
		internal bool m_bDoDelete;

		#region Standard Constructors

		/// <summary>
		/// Constructs a null pointer.
		/// Pointer will have to be set by an internal constructor of a derived class. 
		/// Scope is protected.
		/// </summary>
		protected unsafe ArrayOnClippingPlaneInfo(System.ValueType noinit): base()
		{
			// Both pointers start null so that SetNativePointers, which refuses once either is
			// set, can fill them in later.
			m_ptr = null;
			m_cptr = null;
		}


		/// <summary>
		/// Constructs class wrapper. 
		/// Object does not own memory; only const access is available. 
		/// Scope is internal.
		/// </summary>
		/// <param name="ptr">Unmanaged pointer.</param>
		/// <param name="owner">Owning object.</param>
		internal unsafe ArrayOnClippingPlaneInfo(NativeClippingPlane* ptr, Object owner): base()
		{
			// Const wrapper: only m_cptr is set and deletion is off, so reads work and every
			// mutating member throws ConstException.
			m_cptr = ptr;
			m_ptr = null;
			m_bDoDelete = false;
			m_pOwnerObject = owner;
		}

		/// <summary>
		/// Constructs class wrapper. 
		/// Object owns memory only if handleDelete is true. It will be deleted 
		/// on class destruction. 
		/// Scope is internal.
		/// </summary>
		/// <param name="ptr">Unmanaged pointer.</param>
		/// <param name="handleDelete">Flag </param>
		internal unsafe ArrayOnClippingPlaneInfo(NativeClippingPlane* ptr,
			[MarshalAs( UnmanagedType.U1)] bool handleDelete): base()
		{
			// Writable wrapper: both pointers share the address, and whether Finalizer frees it
			// depends only on handleDelete.
			m_bDoDelete = handleDelete;
			m_ptr = m_cptr = ptr;
			m_pOwnerObject = null;
		}

		/// <summary>Constructs class wrapper.</summary>
		/// <param name="ptr">Unmanaged pointer.</param>
		/// <param name="handleDelete">Flag</param>
		/// <param name="owner">Owning object.</param>
		internal unsafe ArrayOnClippingPlaneInfo(NativeClippingPlane* ptr,
			[MarshalAs( UnmanagedType.U1)] bool handleDelete,
			Object owner): base()
		{
			m_bDoDelete = handleDelete;
			m_ptr = m_cptr = ptr;
			m_pOwnerObject = owner;
		}

		#endregion

		#region Standard Class Attributes、
		/// <summary>
		/// For internal use; interface may change.
		/// </summary>
		internal virtual void ReleaseOwnership()
		{
			// After this, Finalizer leaves the native array alone, so freeing it falls to whoever
			// else holds it.
			m_bDoDelete = false;
		}
		#endregion

		#region Standard Internal Methods
		internal unsafe void SetPointers(NativeClippingPlane* cptr, NativeClippingPlane* ptr)
		{
			// The pointers are set independently; passing null for ptr yields a read-only wrapper
			// over cptr.
			m_cptr = cptr;
			m_ptr = ptr;
		}

		/// <summary>Scope is protected.</summary>
		/// <param name="on">Desired value for m_bDoDelete.</param>
		protected void SetDoDeleteFlag([MarshalAs( UnmanagedType.U1)] bool on)
		{
			m_bDoDelete = on;
		}

		/// <summary>Scope is protected.</summary>
		/// <param name="ptr"> Unmanaged pointer.
		/// Will fail if m_cptr or m_ptr is not null.</param>
		/// <param name="bConstOnly">True if only sets m_cptr.</param>
		/// <returns>true if successful.</returns>
		[return: MarshalAs( UnmanagedType.U1)]
		protected unsafe bool SetNativePointers(IntPtr ptr,[MarshalAs( UnmanagedType.U1)] bool bConstOnly)
		{
			// Succeeds only on a wrapper whose pointers are both still null and only for a
			// non-zero ptr; a second call returns false and keeps the first pointers.
			if ( m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
			{
				m_cptr = (NativeClippingPlane*)ptr.ToPointer();
				// With bConstOnly true m_ptr stays null, so the result behaves like a const
				// wrapper.
				if( ! bConstOnly)
					m_ptr = (NativeClippingPlane*)ptr.ToPointer();
			
				return true;
			}

			return false;
		}

		/// <summary>
		/// // Scope is protected
		/// </summary>
		/// <param name="owner"><see langword="null" /> if no owner.</param>
		protected void SetOwnerReference(Object owner)
		{
			m_pOwnerObject = owner;
		}

		public unsafe IntPtr InternalPointer
		{
			get 
			{ 
				// Uses m_cptr so const wrappers report their address too; after disposal this
				// yields IntPtr.Zero.
				return new IntPtr(m_cptr);
			}
		}
		#endregion

		#region Standard Static API
		/// <summary>Provides clients access to constructor which takes IntPtrs.</summary>
		/// <param name="ptr">Unmanaged pointer.</param>
		/// <param name="isConst">If true m_ptr pointer can only const methods.</param>
		/// <param name="doDelete">Flag</param>
		/// <param name="owner">Owning object.</param>
		public static unsafe ArrayOnClippingPlaneInfo WrapNativePointer(IntPtr ptr,
			[MarshalAs( UnmanagedType.U1)] bool isConst,
			[MarshalAs( UnmanagedType.U1)] bool doDelete,
			Object owner)
				
		{
			// A zero pointer gives a null wrapper instead of one around a null address.
			if( ptr == IntPtr.Zero)
				return null;

			// With isConst true, doDelete is ignored: the wrapper never deletes
			// the memory but keeps the owner reference.
			return isConst ? new ArrayOnClippingPlaneInfo((NativeClippingPlane*)ptr.ToPointer(),owner) : new ArrayOnClippingPlaneInfo((NativeClippingPlane*)ptr.ToPointer(),doDelete,owner);
		}

		/// <summary>Provides clients access to constructor which takes IntPtrs.</summary>
		/// <param name="ptr">Unmanaged pointer.</param>
		/// <param name="isConst">If true m_ptr pointer can only const methods.</param>
		/// <param name="doDelete">Flag</param>
		public static unsafe ArrayOnClippingPlaneInfo WrapNativePointer(IntPtr ptr,
			[MarshalAs( UnmanagedType.U1)] bool isConst,
			[MarshalAs( UnmanagedType.U1)] bool doDelete)
				
		{
			if( ptr == IntPtr.Zero)
				return null;

			// Same rules as the overload above, with no owner recorded.
			return isConst ? new ArrayOnClippingPlaneInfo((NativeClippingPlane*)ptr.ToPointer(),null) : new ArrayOnClippingPlaneInfo((NativeClippingPlane*)ptr.ToPointer(),doDelete,null);
		}

		#endregion

		#region ArrayOnClippingPlaneInfo_Properties
		/// <summary>
		/// Reads through m_cptr, so it works on const wrappers.
		/// </summary>
		public int m_count
		{
			get
			{
				unsafe
				{
					NativeClippingPlane* p = (NativeClippingPlane*)m_cptr;
					return p->m_count;
				}
			}
		}
		public int m_capacity
		{
			get
			{
				unsafe
				{
					NativeClippingPlane* p = (NativeClippingPlane*)m_cptr;
					return p->m_capacity;
				}
			}
		}
		#endregion

		#region ArrayOnClippingPlaneInfo_Methods
		/// <summary>
		/// Resets count, capacity and the buffer pointer with no release call, so the buffer is no
		/// longer reachable from this array; needs a writable wrapper.
		/// </summary>
		public void EmergencyDestroy()
		{
			unsafe
			{
				NativeClippingPlane* p = (NativeClippingPlane*)m_ptr;
				if (p == null) throw new ConstException("ArrayOnClippingPlaneInfo", "EmergencyDestroy");
				p->m_count = 0;
				p->m_capacity = 0;
				p->m_a = (ON_ClippingPlaneInfo*)0;
			}
		}
		public int Count()
		{
			unsafe
			{
				NativeClippingPlane* p = (NativeClippingPlane*)m_cptr;
				return p->m_count;
			}
		}
		public int Capacity()
		{
			unsafe
			{
				NativeClippingPlane* p = (NativeClippingPlane*)m_cptr;
				return p->m_capacity;
			}
		}
		public uint SizeOfArray()
		{
			unsafe
			{
				NativeClippingPlane* p = (NativeClippingPlane*)m_cptr;
				// Uses capacity, not count, times a fixed factor; capacity 4 gives 224 even when
				// one element is in use.
				return ((uint)(p->m_capacity * 56));
			}
		}
		public void Reverse()
		{
			unsafe
			{
				NativeClippingPlane* p = (NativeClippingPlane*)m_ptr;
				if(p == null) throw new ConstException("ArrayOnClippingPlaneInfo", "Reverse");
				p->_Reverse();
			}
		}
		/// <summary>
		/// Only grows: with capacity 10, Reserve(6) does nothing, while Reserve(16) calls
		/// _Reserve(16).
		/// </summary>
		public void Reserve(int capacity)
		{
			unsafe
			{
				NativeClippingPlane* p = (NativeClippingPlane*)m_ptr;
				if(p == null) throw new ConstException("ArrayOnClippingPlaneInfo", "Reserve");
				if (p->m_capacity < capacity) p->_Reserve(capacity);
			}
		}
		/// <summary>
		/// Requests a capacity equal to the current count, e.g. count 3 with capacity 10 calls
		/// _Reserve(3).
		/// </summary>
		public void Shrink()
		{
			unsafe
			{
				NativeClippingPlane* p = (NativeClippingPlane*)m_ptr;
				if(p == null) throw new ConstException("ArrayOnClippingPlaneInfo", "Shrink");
				p->_Reserve(p->m_count);
			}
		}
		/// <summary>
		/// Values outside 0..capacity are ignored without error; with capacity 8, SetCount(10) and
		/// SetCount(-1) leave the count unchanged.
		/// </summary>
		public void SetCount(int count)
		{
			unsafe
			{
				NativeClippingPlane* p = (NativeClippingPlane*)m_ptr;
				if(p == null) throw new ConstException("ArrayOnClippingPlaneInfo", "SetCount");
				if (count >= 0 && count <= p->m_capacity) p->m_count = count;
			}
		}
		/// <summary>
		/// Unlike Reserve, passes the value to _Reserve even when it is not larger than the current
		/// capacity.
		/// </summary>
		public void SetCapacity(int capacity)
		{
			unsafe
			{
				NativeClippingPlane* p = (NativeClippingPlane*)m_ptr;
				if(p == null) throw new ConstException("ArrayOnClippingPlaneInfo", "SetCapacity");
				p->_Reserve(capacity);
			}
		}
		#endregion

		#region ArrayOnClippingPlaneInfo_Items
		/// <summary>
		/// Explicit interface indexer: reads via m_cptr so const wrappers can use it, and returns
		/// null for an index outside 0..count-1, e.g. index 5 when count is 5.
		/// </summary>
		IOnClippingPlaneInfo IArrayOnClippingPlaneInfo.this[int index]
		{
			get
			{
				unsafe
				{
					NativeClippingPlane* parr = (NativeClippingPlane*)m_cptr;
					ON_ClippingPlaneInfo* a;
					if( index >= 0 && index < parr->m_count && ((a = parr->m_a + index) != null))
					{
						return new OnClippingPlaneInfo(a, this);
					}
					return null;
				}
			}
		}
		#endregion

		#region ArrayOnClippingPlaneInfo_First

		/// <summary>
		/// Reads through m_cptr with no const check; returns null when the array is empty or its
		/// buffer pointer is null.
		/// </summary>
		internal virtual unsafe IOnClippingPlaneInfo iFirst()
		{		
			{
				NativeClippingPlane* parr = (NativeClippingPlane*)m_cptr;
				ON_ClippingPlaneInfo* a;
				if( parr->m_count > 0 && ((a = parr->m_a) != null))
				{
					return new OnClippingPlaneInfo(a, this);
				}
				return null;
			}
		}


		IOnClippingPlaneInfo IArrayOnClippingPlaneInfo.First()
		{
			return this.iFirst();
		}
		#endregion

		#region ArrayOnClippingPlaneInfo_Last

		/// <summary>
		/// The last element sits at m_a + count - 1, so count 3 gives m_a + 2.
		/// </summary>
		internal virtual unsafe IOnClippingPlaneInfo iLast()
		{
			{
				NativeClippingPlane* parr = (NativeClippingPlane*)m_cptr;
				ON_ClippingPlaneInfo* a;
				int count = parr->m_count;
				if( count > 0 && ((a = parr->m_a + count - 1) != null))
				{
					return new OnClippingPlaneInfo(a, this);
				}
				return null;
			}
		}


		IOnClippingPlaneInfo IArrayOnClippingPlaneInfo.Last()
		{
			return this.iLast();
		}
		#endregion

		#region Standard Managed Methods for ArrayOnClippingPlaneInfo_Items
		/// <summary>
		/// Throws ConstException on a const wrapper even though it only reads; out-of-range indexes
		/// return null rather than throwing.
		/// </summary>
		public OnClippingPlaneInfo this[int index]
		{
			get
			{
				unsafe
				{
					NativeClippingPlane* parr = (NativeClippingPlane*)m_ptr;
					if(parr == null) throw new ConstException("ArrayOnClippingPlaneInfo","property_get");
					ON_ClippingPlaneInfo* a;
					if( index >= 0 && index < parr->m_count && ((a = parr->m_a + index) != null))
					{
						return new OnClippingPlaneInfo(a,false, this);
					}
					return null;
				}
			}
		}
		#endregion

		#region Standard Managed Methods for ArrayOnClippingPlaneInfo_First

		/// <summary>
		/// Writable counterpart of iFirst with the same empty and null-buffer rules; it passes
		/// false and this to the element wrapper.
		/// </summary>
		public OnClippingPlaneInfo First()
		{
			unsafe
			{
				NativeClippingPlane* parr = (NativeClippingPlane*)m_ptr;
				if(parr == null) throw new ConstException("ArrayOnClippingPlaneInfo", "First");
				{
					ON_ClippingPlaneInfo* a;
					if( parr->m_count > 0 && ((a = parr->m_a) != null))
					{
						return new OnClippingPlaneInfo(a, false, this);
					}
					return null;
				}
			}
		}
		#endregion

		#region Standard Managed Methods for ArrayOnClippingPlaneInfo_Last

		/// <summary>
		/// Writable counterpart of iLast, using the same m_a + count - 1 arithmetic.
		/// </summary>
		public OnClippingPlaneInfo Last()
		{
			unsafe
			{
				NativeClippingPlane* parr = (NativeClippingPlane*)m_ptr;
				if(parr == null) throw new ConstException("ArrayOnClippingPlaneInfo", "Last");
				{
					ON_ClippingPlaneInfo* a;
					int count = parr->m_count;
					if( count > 0 && ((a = parr->m_a + count - 1) != null))
					{
						return new OnClippingPlaneInfo(a, false, this);
					}
					return null;
				}
			}
		}
		#endregion


		#region ArrayOnClippingPlaneInfo_Append

		/// <summary>
		/// val must be an OnClippingPlaneInfo: any other implementation makes the cast throw
		/// InvalidCastException, and a null val throws NullReferenceException when its m_cptr is
		/// read. The source is read through its m_cptr, so a const source works.
		/// </summary>
		public void Append(IOnClippingPlaneInfo val)
		{
			unsafe
			{
				NativeClippingPlane* p = (NativeClippingPlane*)m_ptr;
				if(p == null) throw new ConstException("ArrayOnClippingPlaneInfo", "Append");
				OnClippingPlaneInfo src = (OnClippingPlaneInfo) val;
				p->Append(*(ON_ClippingPlaneInfo*)(src.m_cptr));
			}
		}

		#endregion

		#region ArrayOnClippingPlaneInfo_Insert

		/// <summary>
		/// Same cast and null rules as Append; index goes to the native Insert with no check here.
		/// </summary>
		public void Insert(int index, IOnClippingPlaneInfo val)
		{
			unsafe
			{
				NativeClippingPlane* p = (NativeClippingPlane*)m_ptr;
				if(p == null) throw new ConstException("ArrayOnClippingPlaneInfo", "Insert");
				OnClippingPlaneInfo src = (OnClippingPlaneInfo) val;
				p->Insert(index, *(ON_ClippingPlaneInfo*)(src.m_cptr));
			}
		}

		#endregion


		#region Standard Managed Methods, Properties, and Operators For ArrayOnClippingPlaneInfo
		public virtual System.Collections.IEnumerator GetEnumerator() 
		{
			return new ClippingPlaneInfoArrayEnumerator(this);
		}

		/// <summary>
		/// Explicit cleanup path: runs Finalizer, then stops the runtime from finalizing this
		/// object.
		/// </summary>
		private void Destructor()
		{
			Finalizer();
			GC.SuppressFinalize(this);
		}

		private unsafe void Finalizer()
		{
			NativeClippingPlane* ptr = m_ptr;
			// Freeing needs all three: a writable pointer, ownership, and no shutdown in progress;
			// the destroy call runs before delete.
			if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
			{
				Module1.ON_SimpleArray_Destroy(ptr);
				Module1.delete(ptr);
			}
			// Clearing all state makes repeated calls harmless, because the next call sees a null
			// m_ptr.
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
		}

		/// <summary>
		/// With disposing true finalization is also suppressed; false only runs Finalizer.
		/// </summary>
		protected virtual void Dispose([MarshalAs( UnmanagedType.U1)] bool disposing )
		{
			if( disposing )
				Destructor();
			else
				Finalizer();
		}

		public void Dispose()
		{
			Dispose( true );
			GC.SuppressFinalize(this); 
		}
		#endregion
	}

}
