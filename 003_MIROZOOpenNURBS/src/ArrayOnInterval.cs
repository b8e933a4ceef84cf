/*
 * Wraps a native growable array of intervals in a managed class that keeps two pointers to the
 * same native block: ConstPointer for reads and m_ptr for writes. A wrapper built read-only leaves
 * m_ptr null, so each mutating member throws ConstException while reads still work. Elements are
 * reached either as copied value types through the ValueAt indexer or as OnInterval objects built
 * on a pointer into the native buffer together with this wrapper. Dispose or the finalizer
 * releases the native block only while m_ptr is set, m_bDoDelete is on and Module1.g_InShutDown is
 * false.
 */
namespace MIROZO.OpenNURBS
{
	public unsafe partial class ArrayOnInterval : MIROZO.OpenNURBS.IArrayOnInterval, System.IDisposable
	{
		/// <summary>
		/// Write pointer; null marks a read-only wrapper, and every mutating member checks it
		/// before touching native memory.
		/// </summary>
		internal NativeInterval* m_ptr;

		internal NativeInterval* ConstPointer;

		/// <summary>
		/// Held only as a reference; no member of this class reads it.
		/// </summary>
		internal object m_pOwnerObject;

		internal bool m_bDoDelete;

		/// <summary>
		/// Leaves both pointers null and m_bDoDelete false, so a derived class must call
		/// SetNativePointers before any read dereferences ConstPointer.
		/// </summary>
		protected ArrayOnInterval(System.ValueType s)
		{
			m_ptr = null;
			ConstPointer = null;
		}

		/// <summary>
		/// Allocates a fresh native block and passes true, so this wrapper owns it and disposal
		/// deletes it.
		/// </summary>
		public ArrayOnInterval() : this((NativeInterval*)Module1.@new(16u), true, null) { }

		/// <summary>
		/// Read-only wrap: m_ptr stays null, so writes throw and disposal never deletes the block.
		/// </summary>
		internal ArrayOnInterval(NativeInterval* ptr, object owner)
		{
			ConstPointer = ptr;
			m_ptr = null;
			m_bDoDelete = false;
			m_pOwnerObject = owner;
		}

		internal ArrayOnInterval(NativeInterval* ptr, bool handleDelete)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			ConstPointer = ptr;
			m_pOwnerObject = null;
		}

		internal ArrayOnInterval(NativeInterval* ptr, bool handleDelete, object owner)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			ConstPointer = ptr;
			m_pOwnerObject = owner;
		}

		/// <summary>
		/// Runs DisposeNonNative through Dispose(false), so an undisposed owning wrapper still
		/// frees its block when collected.
		/// </summary>
		~ArrayOnInterval()
		{
			this.Dispose(false);
		}

		/// <summary>
		/// After this, disposal only clears the pointers and leaves the native block in place.
		/// </summary>
		internal virtual void ReleaseOwnership()
		{
			m_bDoDelete = false;
		}

		internal void SetPointers(NativeInterval* cptr, NativeInterval* ptr)
		{
			ConstPointer = cptr;
			m_ptr = ptr;
		}

		protected void SetDoDeleteFlag(bool on)
		{
			m_bDoDelete = on;
		}

		protected bool SetNativePointers(System.IntPtr ptr, bool bConstOnly)
		{
			// Succeeds once: it refuses if either pointer is already set or ptr is zero, and
			// bConstOnly leaves m_ptr null so the wrapper stays read-only.
			if ((ConstPointer == null) && (m_ptr == null) && (ptr != System.IntPtr.Zero))
			{
				ConstPointer = (NativeInterval*)ptr;
				if (!(bConstOnly))
				{
					m_ptr = (NativeInterval*)ptr;
				}
				return true;
			}
			return false;
		}

		protected void SetOwnerReference(object owner)
		{
			m_pOwnerObject = owner;
		}

		public System.IntPtr InternalPointer
		{
			get
			{
				System.IntPtr ip = new System.IntPtr(ConstPointer);
				return ip;
			}
		}


		/// <summary>
		/// Returns null for a zero pointer. When isConst is set, doDelete is ignored,
		/// and the wrapper never deletes but keeps the owner.
		/// </summary>
		public static ArrayOnInterval WrapNativePointer(
			System.IntPtr ptr,
			bool isConst,
			bool doDelete,
			object owner
			)
		{
			if (ptr == System.IntPtr.Zero) return null;
			if (isConst)
				return new ArrayOnInterval((NativeInterval*)ptr, owner);
			return new ArrayOnInterval((NativeInterval*)ptr, doDelete, owner);
		}

		public static ArrayOnInterval WrapNativePointer(
			System.IntPtr ptr,
			bool isConst,
			bool doDelete
			)
		{
			if (ptr == System.IntPtr.Zero) return null;
			if (isConst)
				return new ArrayOnInterval((NativeInterval*)ptr, null);
			return new ArrayOnInterval((NativeInterval*)ptr, doDelete, null);
		}

		/// <summary>
		/// Reads through ConstPointer with no null check, so after Dispose clears it these
		/// properties dereference null.
		/// </summary>
		public int m_count { get { return ConstPointer->m_count; } }
		public int m_capacity { get { return ConstPointer->m_capacity; } }

		public void EmergencyDestroy()
		{
			NativeInterval* pThis = m_ptr;
			// Zeroes the header and drops the element pointer; no release call is made here, so
			// the buffer is no longer reachable from this array.
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnInterval", "EmergencyDestroy");

			pThis->m_count = 0;
			pThis->m_capacity = 0;
			pThis->m_a = null;
		}
		public int Count()
		{
			return ConstPointer->m_count;
		}
		public int Capacity()
		{
			return ConstPointer->m_capacity;
		}
		public uint SizeOfArray()
		{
			NativeInterval* pThis = ConstPointer;
			// Capacity times 16; a capacity of 4 gives 64.
			return (uint)(pThis->m_capacity * 16);
		}
		public void Reverse()
		{
			NativeInterval* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnInterval", "Reverse");
			NativeInterval.Reverse(pThis);
		}
		public void Reserve(int capacity)
		{
			NativeInterval* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnInterval", "Reserve");
			// Only grows: with capacity 10, Reserve(5) does nothing.
			if (pThis->m_capacity < capacity)
				NativeInterval.SetCapacity(pThis, capacity);
		}
		public void Shrink()
		{
			NativeInterval* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnInterval", "Shrink");
			// Sets capacity to the current count, so an array holding 3 of 10 slots ends with
			// capacity 3.
			NativeInterval.SetCapacity(pThis, pThis->m_count);
		}
		public void SetCount(int count)
		{
			NativeInterval* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnInterval", "SetCount");
			// Values outside 0..capacity are ignored without error; with capacity 8, SetCount(10)
			// leaves the count unchanged.
			if (count >= 0 && count <= pThis->m_capacity)
				pThis->m_count = count;
		}
		public void SetCapacity(int capacity)
		{
			NativeInterval* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnInterval", "SetCapacity");
			NativeInterval.SetCapacity(pThis, capacity);
		}
		/// <summary>
		/// Works on read-only wrappers because it reads ConstPointer; an index outside 0..count-1
		/// returns null rather than throwing.
		/// </summary>
		internal MIROZO.OpenNURBS.IOnInterval get_iDefault(int index)
		{
			NativeInterval* pThis = ConstPointer;
			ON_Interval* rc = null;
			if (index >= 0 && index < pThis->m_count)
			{
				rc = pThis->m_a + index;
				if (rc != null)
				{
					MIROZO.OpenNURBS.IOnInterval result = new MIROZO.OpenNURBS.OnInterval(rc, this);
					return result;
				}
			}
			return null;
		}

		internal virtual MIROZO.OpenNURBS.IOnInterval iFirst()
		{
			NativeInterval* pThis = ConstPointer;
			ON_Interval* rc = null;
			if (pThis->m_count > 0)
			{
				rc = pThis->m_a;
				if (rc != null)
				{
					MIROZO.OpenNURBS.IOnInterval result = new MIROZO.OpenNURBS.OnInterval(rc, this);
					return result;
				}
			}
			return null;
		}

		/// <summary>
		/// Interface callers reach iFirst, which reads ConstPointer, whereas the public First below
		/// requires m_ptr and throws on a read-only wrapper.
		/// </summary>
		MIROZO.OpenNURBS.IOnInterval MIROZO.OpenNURBS.IArrayOnInterval.First()
		{
			return iFirst();
		}

		internal virtual MIROZO.OpenNURBS.IOnInterval iLast()
		{
			NativeInterval* pThis = ConstPointer;
			ON_Interval* rc = null;
			int count = pThis->m_count;
			if (count > 0)
			{
				rc = pThis->m_a + count - 1;
				if (rc != null)
				{
					MIROZO.OpenNURBS.IOnInterval result = new MIROZO.OpenNURBS.OnInterval(rc, this);
					return result;
				}
			}
			return null;
		}

		MIROZO.OpenNURBS.IOnInterval MIROZO.OpenNURBS.IArrayOnInterval.Last()
		{
			return iLast();
		}

		/// <summary>
		/// Unlike get_iDefault, this needs the write pointer and returns null for an out-of-range
		/// index.
		/// </summary>
		public OnInterval get_Item(int index)
		{
			NativeInterval* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnInterval", "property_get");

			ON_Interval* rc = null;
			if (index >= 0 && index < pThis->m_count)
			{
				rc = pThis->m_a + index;
				if (rc != null)
				{
					OnInterval result = new OnInterval(rc, false, this);
					return result;
				}
			}
			return null;
		}
		public OnInterval First()
		{
			NativeInterval* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnInterval", "First");

			ON_Interval* rc = null;
			if (pThis->m_count > 0)
			{
				rc = pThis->m_a;
				if (rc != null)
				{
					OnInterval result = new OnInterval(rc, false, this);
					return result;
				}
			}
			return null;
		}
		public OnInterval Last()
		{
			NativeInterval* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnInterval", "Last");

			ON_Interval* rc = null;
			int count = pThis->m_count;
			if (count > 0)
			{
				rc = pThis->m_a + count - 1;
				if (rc != null)
				{
					OnInterval result = new OnInterval(rc, false, this);
					return result;
				}
			}
			return null;
		}
		public void Append(MIROZO.OpenNURBS.ValueTypes.Interval i)
		{
			NativeInterval* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnInterval", "Append");
			// The native append returns a pointer to the new slot, which is then filled with both
			// interval ends.
			ON_Interval* val = NativeInterval.Append(pThis);
			val->m_t[0] = i.T0;
			val->m_t[1] = i.T1;
		}
		public void Append(MIROZO.OpenNURBS.IOnInterval val)
		{
			NativeInterval* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnInterval", "Append");
			// An argument that is not an OnInterval throws InvalidCastException; a null argument
			// passes the cast and then throws NullReferenceException on m_cptr.
			OnInterval OnInterval_val = (OnInterval)val;
			NativeInterval.Append(pThis, OnInterval_val.m_cptr);
		}
		public void Insert(int index, MIROZO.OpenNURBS.IOnInterval val)
		{
			NativeInterval* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnInterval", "Insert");
			OnInterval OnInterval_val = (OnInterval)val;
			NativeInterval.Insert(pThis, index, OnInterval_val.m_cptr);
		}


		public virtual System.Collections.IEnumerator GetEnumerator()
		{
			// Enumeration is delegated to IntervalArrayEnumerator, which receives this wrapper.
			return new NurbsArrayEnumerators.IntervalArrayEnumerator(this);
		}


		/// <summary>
		/// Copies values out instead of wrapping them; index equal to count or negative throws
		/// IndexOutOfRangeException rather than returning null.
		/// </summary>
		[System.Runtime.CompilerServices.IndexerNameAttribute("ValueAt")]
		public MIROZO.OpenNURBS.ValueTypes.Interval this[int index]
		{
			get
			{
				NativeInterval* pThis = ConstPointer;
				ON_Interval* rc = null;
				if (index >= 0 && index < pThis->m_count)
				{
					rc = pThis->m_a + index;
					if (rc != null)
					{
						MIROZO.OpenNURBS.ValueTypes.Interval result;
						result.T0 = rc->m_t[0];
						result.T1 = rc->m_t[1];
						return result;
					}
				}
				throw (new System.IndexOutOfRangeException());
			}
			// Writing needs m_ptr, so assigning through a read-only wrapper throws ConstException
			// before the bounds check.
			set
			{
				NativeInterval* pThis = m_ptr;
				if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnInterval", "property_ValueAt");

				ON_Interval* rc = null;
				if (index >= 0 && index < pThis->m_count)
				{
					rc = pThis->m_a + index;
					if (rc != null)
					{
						rc->m_t[0] = value.T0;
						rc->m_t[1] = value.T1;
						return;
					}
				}
				throw (new System.IndexOutOfRangeException());
			}
		}
		/// <summary>
		/// Path taken from Dispose(true); frees as the finalizer path does and then stops
		/// finalization.
		/// </summary>
		private void DisposeNative()
		{
			DisposeNonNative();
			System.GC.SuppressFinalize(this);
		}

		private unsafe void DisposeNonNative()
		{
			NativeInterval* ptr = m_ptr;
			// Deletion is skipped during shutdown, for read-only wrappers, and once ownership has
			// been released.
			if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
			{
				Module1.ON_SimpleArray_Destroy(ptr);
				Module1.delete(ptr);
			}
			// Clearing flag and pointers makes a second Dispose a no-op and makes later reads
			// dereference null.
			m_bDoDelete = false;
			m_ptr = null;
			ConstPointer = null;
		}

		protected virtual void Dispose(bool disposing)
		{
			if (disposing)
				DisposeNative();
			else
				DisposeNonNative();
		}
		public void Dispose()
		{
			Dispose(true);
			System.GC.SuppressFinalize(this);
		}
	}
}
