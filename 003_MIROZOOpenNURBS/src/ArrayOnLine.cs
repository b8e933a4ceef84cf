/*
 * Wraps a native array of lines for managed code, reading and editing its count, capacity and
 * elements through raw pointers. Reads go through m_cptr, while every mutating member needs m_ptr
 * and throws ConstException on a const wrapper, which holds only m_cptr. Element access comes in
 * three forms: internal interface accessors and public methods that return line wrappers pointing
 * into the buffer with this array as owner, and a ValueAt indexer that builds a ValueTypes.Line
 * and throws on a bad index. Only the public constructor allocates; Finalizer frees owned memory
 * once, then clears both pointers.
 */
using System;
using System.Runtime.InteropServices;
using NurbsArrayEnumerators;

namespace MIROZO.OpenNURBS
{
	/// <summary>A strongly typed collection of OnLine instances.</summary>
	public partial class ArrayOnLine: IArrayOnLine, IDisposable
	{
		/// <summary>
		/// Mutable pointer; null for const wrappers and after disposal.
		/// </summary>
		internal unsafe NativeLineArray* m_ptr;
		/// <summary>
		/// Read pointer; every wrapped address sets it, and read members use it without a null
		/// check.
		/// </summary>
		internal unsafe NativeLineArray* m_cptr;
		/// <summary>
		/// Owner object supplied at wrapping time; it is stored and not read in this class.
		/// </summary>
		internal object m_pOwnerObject;
		/// <summary>
		/// Ownership flag; Finalizer frees the native array only while it is true.
		/// </summary>
		internal bool m_bDoDelete;

		#region Standard Constructors

		/// <summary>
		/// Constructs a null pointer.
		/// Pointer will have to be set by an internal constructor of a derived class. 
		/// Scope is protected.
		/// </summary>
		protected unsafe ArrayOnLine(System.ValueType noinit): base()
		{
			// Leaves both pointers null for a derived class to fill through SetNativePointers.
			m_ptr = null;
			m_cptr = null;
		}

		/// <summary>
		/// Allocates a native block with Module1.@new and wraps it as writable and owned, so
		/// disposing this object frees it.
		/// </summary>
		public unsafe ArrayOnLine() : this((NativeLineArray*)Module1.@new(16u), true, null) { }


		/// <summary>
		/// Constructs class wrapper. 
		/// Object does not own memory; only const access is available. 
		/// Scope is internal.
		/// </summary>
		/// <param name="ptr">Unmanaged pointer.</param>
		/// <param name="owner">Owning object.</param>
		internal unsafe ArrayOnLine(NativeLineArray* ptr, Object owner): base()
		{
			// Read-only wrapper that never deletes; any mutating call throws ConstException.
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
		internal unsafe ArrayOnLine(NativeLineArray* ptr,
			[MarshalAs( UnmanagedType.U1)] bool handleDelete): base()
		{
			// Writable wrapper with no owner; handleDelete alone decides whether disposal frees
			// it.
			m_bDoDelete = handleDelete;
			m_ptr = m_cptr = ptr;
			m_pOwnerObject = null;
		}

		/// <summary>Constructs class wrapper.</summary>
		/// <param name="ptr">Unmanaged pointer.</param>
		/// <param name="handleDelete">Flag</param>
		/// <param name="owner">Owning object.</param>
		internal unsafe ArrayOnLine(NativeLineArray* ptr,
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
			// Hands freeing of the native array to someone else; Finalizer will then skip it.
			m_bDoDelete = false;
		}
		#endregion

		#region Standard Internal Methods
		internal unsafe void SetPointers(NativeLineArray* cptr, NativeLineArray* ptr)
		{
			// No checks: cptr and ptr may differ, and a null ptr makes the wrapper read-only.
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
			// Works once per wrapper: it fails if either pointer is already set or ptr is zero.
			if ( m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
			{
				m_cptr = (NativeLineArray*)ptr.ToPointer();
				// Leaving m_ptr null here yields a read-only wrapper.
				if( ! bConstOnly)
					m_ptr = (NativeLineArray*)ptr.ToPointer();
			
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
				// Reported from m_cptr, so it is valid for const wrappers and becomes zero after
				// disposal.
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
		public static unsafe ArrayOnLine WrapNativePointer(IntPtr ptr,
			[MarshalAs( UnmanagedType.U1)] bool isConst,
			[MarshalAs( UnmanagedType.U1)] bool doDelete,
			Object owner)
				
		{
			// Returns null for a zero address rather than wrapping it.
			if( ptr == IntPtr.Zero)
				return null;

			// isConst overrides doDelete: a const wrapper never deletes but keeps the
			// owner.
			return isConst ? new ArrayOnLine((NativeLineArray*)ptr.ToPointer(),owner) : new ArrayOnLine((NativeLineArray*)ptr.ToPointer(),doDelete,owner);
		}

		/// <summary>Provides clients access to constructor which takes IntPtrs.</summary>
		/// <param name="ptr">Unmanaged pointer.</param>
		/// <param name="isConst">If true m_ptr pointer can only const methods.</param>
		/// <param name="doDelete">Flag</param>
		public static unsafe ArrayOnLine WrapNativePointer(IntPtr ptr,
			[MarshalAs( UnmanagedType.U1)] bool isConst,
			[MarshalAs( UnmanagedType.U1)] bool doDelete)
				
		{
			if( ptr == IntPtr.Zero)
				return null;

			// Behaves as the overload above without an owner.
			return isConst ? new ArrayOnLine((NativeLineArray*)ptr.ToPointer(),null) : new ArrayOnLine((NativeLineArray*)ptr.ToPointer(),doDelete,null);
		}

		#endregion

		#region ArrayOnLine_Properties
		public int m_count
		{
			get
			{
				unsafe
				{
					NativeLineArray* p = (NativeLineArray*)m_cptr;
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
					NativeLineArray* p = (NativeLineArray*)m_cptr;
					return p->m_capacity;
				}
			}
		}
		#endregion

		#region ArrayOnLine_Methods
		/// <summary>
		/// Forgets the buffer by zeroing count, capacity and m_a, without releasing it; requires a
		/// writable wrapper.
		/// </summary>
		public void EmergencyDestroy()
		{
			unsafe
			{
				NativeLineArray* p = (NativeLineArray*)m_ptr;
				if (p == null) throw new ConstException("ArrayOnLine", "EmergencyDestroy");
				p->m_count = 0;
				p->m_capacity = 0;
				p->m_a = (ON_Line*)0;
			}
		}
		public int Count()
		{
			unsafe
			{
				NativeLineArray* p = (NativeLineArray*)m_cptr;
				return p->m_count;
			}
		}
		public int Capacity()
		{
			unsafe
			{
				NativeLineArray* p = (NativeLineArray*)m_cptr;
				return p->m_capacity;
			}
		}
		public uint SizeOfArray()
		{
			unsafe
			{
				NativeLineArray* p = (NativeLineArray*)m_cptr;
				// Capacity times a fixed factor, whatever the count; capacity 3 gives 144.
				return ((uint)(p->m_capacity * 48));
			}
		}
		public void Reverse()
		{
			unsafe
			{
				NativeLineArray* p = (NativeLineArray*)m_ptr;
				if(p == null) throw new ConstException("ArrayOnLine", "Reverse");
				p->_Reverse();
			}
		}
		public void Reserve(int capacity)
		{
			unsafe
			{
				NativeLineArray* p = (NativeLineArray*)m_ptr;
				if(p == null) throw new ConstException("ArrayOnLine", "Reserve");
				// Calls _Reserve only when the request is larger: capacity 8 ignores Reserve(5)
				// but not Reserve(12).
				if (p->m_capacity < capacity) p->_Reserve(capacity);
			}
		}
		public void Shrink()
		{
			unsafe
			{
				NativeLineArray* p = (NativeLineArray*)m_ptr;
				if(p == null) throw new ConstException("ArrayOnLine", "Shrink");
				// Passes the count as the new capacity, e.g. count 2 with capacity 8 calls
				// _Reserve(2).
				p->_Reserve(p->m_count);
			}
		}
		public void SetCount(int count)
		{
			unsafe
			{
				NativeLineArray* p = (NativeLineArray*)m_ptr;
				if(p == null) throw new ConstException("ArrayOnLine", "SetCount");
				// A count below zero or above capacity is dropped without error; with capacity 4,
				// SetCount(6) changes nothing.
				if (count >= 0 && count <= p->m_capacity) p->m_count = count;
			}
		}
		public void SetCapacity(int capacity)
		{
			unsafe
			{
				NativeLineArray* p = (NativeLineArray*)m_ptr;
				if(p == null) throw new ConstException("ArrayOnLine", "SetCapacity");
				// Passes any value straight to _Reserve, including ones not above the current
				// capacity.
				p->_Reserve(capacity);
			}
		}
		#endregion

		#region ArrayOnLine_Items
		/// <summary>
		/// Read-only element access through m_cptr; returns null for an index outside 0..count-1,
		/// so count 4 with index 4 gives null.
		/// </summary>
		internal IOnLine get_iDefault(int index)
		{
			{
				unsafe
				{
					NativeLineArray* parr = (NativeLineArray*)m_cptr;
					ON_Line* a;
					if( index >= 0 && index < parr->m_count && ((a = parr->m_a + index) != null))
					{
						return new OnLine(a, this);
					}
					return null;
				}
			}
		}
		#endregion

		#region ArrayOnLine_First

		/// <summary>
		/// Returns null for an empty array or a null buffer; works on const wrappers.
		/// </summary>
		internal virtual unsafe IOnLine iFirst()
		{		
			{
				NativeLineArray* parr = (NativeLineArray*)m_cptr;
				ON_Line* a;
				if( parr->m_count > 0 && ((a = parr->m_a) != null))
				{
					return new OnLine(a, this);
				}
				return null;
			}
		}


		IOnLine IArrayOnLine.First()
		{
			return this.iFirst();
		}
		#endregion

		#region ArrayOnLine_Last

		/// <summary>
		/// Points at m_a + count - 1, e.g. the fifth slot when count is 5.
		/// </summary>
		internal virtual unsafe IOnLine iLast()
		{
			{
				NativeLineArray* parr = (NativeLineArray*)m_cptr;
				ON_Line* a;
				int count = parr->m_count;
				if( count > 0 && ((a = parr->m_a + count - 1) != null))
				{
					return new OnLine(a, this);
				}
				return null;
			}
		}


		IOnLine IArrayOnLine.Last()
		{
			return this.iLast();
		}
		#endregion

		#region Standard Managed Methods for ArrayOnLine_Items
		/// <summary>
		/// Requires a writable wrapper even for reading; an out-of-range index returns null, not an
		/// exception.
		/// </summary>
		public OnLine get_Item(int index)
		{
			unsafe
			{
				NativeLineArray* parr = (NativeLineArray*)m_ptr;
				if(parr == null) throw new ConstException("ArrayOnLine","property_get");
				ON_Line* a;
				if( index >= 0 && index < parr->m_count && ((a = parr->m_a + index) != null))
				{
					return new OnLine(a,false, this);
				}
				return null;
			}
		}
		#endregion

		#region Standard Managed Methods for ArrayOnLine_First

		/// <summary>
		/// Same rules as iFirst but needs m_ptr, and it passes false and this to the line wrapper.
		/// </summary>
		public OnLine First()
		{
			unsafe
			{
				NativeLineArray* parr = (NativeLineArray*)m_ptr;
				if(parr == null) throw new ConstException("ArrayOnLine", "First");
				{
					ON_Line* a;
					if( parr->m_count > 0 && ((a = parr->m_a) != null))
					{
						return new OnLine(a, false, this);
					}
					return null;
				}
			}
		}
		#endregion

		#region Standard Managed Methods for ArrayOnLine_Last

		/// <summary>
		/// Same index arithmetic as iLast, but throws ConstException on a const wrapper.
		/// </summary>
		public OnLine Last()
		{
			unsafe
			{
				NativeLineArray* parr = (NativeLineArray*)m_ptr;
				if(parr == null) throw new ConstException("ArrayOnLine", "Last");
				{
					ON_Line* a;
					int count = parr->m_count;
					if( count > 0 && ((a = parr->m_a + count - 1) != null))
					{
						return new OnLine(a, false, this);
					}
					return null;
				}
			}
		}
		#endregion


		#region ArrayOnLine_Append

		/// <summary>
		/// val must be an OnLine; any other IOnLine implementation throws InvalidCastException, and
		/// a null val throws NullReferenceException when m_cptr is read.
		/// </summary>
		public void Append(IOnLine val)
		{
			unsafe
			{
				NativeLineArray* p = (NativeLineArray*)m_ptr;
				if(p == null) throw new ConstException("ArrayOnLine", "Append");
				OnLine src = (OnLine) val;
				p->Append(*(ON_Line*)(src.m_cptr));
			}
		}

		#endregion

		#region ArrayOnLine_Insert

		/// <summary>
		/// Same cast and null rules as Append; index goes to the native Insert unchecked here.
		/// </summary>
		public void Insert(int index, IOnLine val)
		{
			unsafe
			{
				NativeLineArray* p = (NativeLineArray*)m_ptr;
				if(p == null) throw new ConstException("ArrayOnLine", "Insert");
				OnLine src = (OnLine) val;
				p->Insert(index, *(ON_Line*)(src.m_cptr));
			}
		}

		#endregion


		#region Standard Managed Methods, Properties, and Operators For ArrayOnLine
		public virtual System.Collections.IEnumerator GetEnumerator() 
		{
			return new LineArrayEnumerator(this);
		}

        #region ArrayOnLine_ValueTypes_Methods
        /// <summary>
        /// IndexerName makes the compiled name of this indexer ValueAt; it reads via m_cptr, so
        /// const wrappers can use it.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerNameAttribute("ValueAt")]
        public MIROZO.OpenNURBS.ValueTypes.Line this[int index]
        {
            get
            {
                unsafe
                {
                    ON_Line* tmp = (ON_Line*)0;
                    // Unlike the other accessors, a bad index throws IndexOutOfRangeException;
                    // with count 2, index 2 or -1 throws.
                    if( index < 0 || index >= (((NativeLineArray*)m_cptr)->m_count) || ((tmp = (((NativeLineArray*)m_cptr)->m_a + index)) == null))
                    {
                        throw new System.IndexOutOfRangeException();
                    }
                    MIROZO.OpenNURBS.ValueTypes.Line val = new MIROZO.OpenNURBS.ValueTypes.Line(tmp);
                    return val;
                }
            }
        }
        #endregion

		/// <summary>
		/// Runs Finalizer and then tells the runtime not to finalize this object.
		/// </summary>
		private void Destructor()
		{
			Finalizer();
			GC.SuppressFinalize(this);
		}

		private unsafe void Finalizer()
		{
			NativeLineArray* ptr = m_ptr;
			// Frees only a writable, owned array outside shutdown; the destroy call comes before
			// delete.
			if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
			{
				Module1.ON_SimpleArray_Destroy(ptr);
				Module1.delete(ptr);
			}
			// Nulling both pointers makes later calls no-ops and leaves read members with no array
			// to reach.
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
		}

		protected virtual void Dispose([MarshalAs( UnmanagedType.U1)] bool disposing )
		{
			// Only the disposing path suppresses finalization; the other only runs Finalizer.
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
