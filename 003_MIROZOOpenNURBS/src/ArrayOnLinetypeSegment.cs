/*
 * Wraps a native simple array of 16-byte linetype segment records. It reads the count, capacity
 * and element storage slot straight from the native header as ints, and calls native routines to
 * reverse, reserve, append and insert. Each instance holds two pointers: ConstPointer serves
 * reads, while m_ptr gates every mutator and the public accessors, which throw ConstException when
 * it is null. The constructors and WrapNativePointer factories decide which pointers are set and
 * whether m_bDoDelete lets disposal free the native array. Elements come back as OnLinetypeSegment
 * objects that point into the native storage, with this array passed as their owner.
 */
using System;
using System.Collections;
using MIROZO.OpenNURBS;
using MIROZO.OpenNURBS.ValueTypes;
using NurbsArrayEnumerators;

namespace MIROZO.OpenNURBS
{
	/// <summary>
	/// Provides an interface to an
	/// ON_SimpleArray&lt;ON_LinetypeSegment&gt; on the unmanaged side.
	/// </summary>
	public partial class ArrayOnLinetypeSegment : IArrayOnLinetypeSegment, IDisposable
	{
		/// <summary>
		/// Writable view of the native array. It is null on read-only wrappers, which makes every
		/// mutating member throw ConstException.
		/// </summary>
		internal unsafe NativeLinetypeSegmentArray* m_ptr;
		/// <summary>
		/// Pointer behind Count, Capacity, InternalPointer and the interface accessors. It is set
		/// whenever any native array is attached.
		/// </summary>
		internal unsafe NativeLinetypeSegmentArray* ConstPointer;
		internal object m_pOwnerObject;
		/// <summary>
		/// When true, m_Finalize destroys and deletes the native array through m_ptr.
		/// </summary>
		internal bool m_bDoDelete;

		protected unsafe ArrayOnLinetypeSegment(ValueType s)
		{
			// The argument is ignored; both pointers stay null until SetNativePointers attaches an
			// array.
			m_ptr = null;
			ConstPointer = null;
		}

		internal unsafe ArrayOnLinetypeSegment(NativeLinetypeSegmentArray* ptr, object owner)
		{
			// Read-only wrapper: m_ptr stays null and ownership is off, so mutators throw and
			// disposal never frees the native array.
			ConstPointer = ptr;
			m_ptr = null;
			m_bDoDelete = false; 
			m_pOwnerObject = owner;
		}

		internal unsafe ArrayOnLinetypeSegment(NativeLinetypeSegmentArray* ptr, 
			bool handleDelete)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			ConstPointer = ptr;
			m_pOwnerObject = null;
		}

		internal unsafe ArrayOnLinetypeSegment(NativeLinetypeSegmentArray* ptr, 
			bool handleDelete,
			object owner)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			ConstPointer = ptr;
			m_pOwnerObject = owner;
		}

		internal virtual void ReleaseOwnership()
		{
			// After this call, disposal only clears the pointers and leaves the native array
			// alive.
			m_bDoDelete = false;
		}

		internal unsafe void SetPointers(NativeLinetypeSegmentArray* cptr, NativeLinetypeSegmentArray* ptr)
		{
			ConstPointer = cptr;
			m_ptr = ptr;
		}

		protected void SetDoDeleteFlag(bool on)
		{
			m_bDoDelete = on;
		}

		protected unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly)
		{
			// can't set a pointer that's already been set
			if( ConstPointer==null && m_ptr==null && ptr!=(System.IntPtr)0 )
			{
				// Attaching succeeds only once, on a wrapper whose pointers are both null, and
				// only for a non-zero address. With bConstOnly set, only the read pointer is
				// filled, which yields a read-only view.
				ConstPointer = (NativeLinetypeSegmentArray*)ptr;
				if( !bConstOnly )
					m_ptr = (NativeLinetypeSegmentArray*)ptr;
				return true;
			}
			return false;
		}

		protected void SetOwnerReference(object owner)
		{
			m_pOwnerObject = owner;
		}

		public unsafe IntPtr InternalPointer
		{
			get{return (IntPtr)ConstPointer;}
		}

		/// <summary>
		/// Returns null for a zero pointer. When isConst is set, doDelete is ignored and
		/// the wrapper keeps the owner reference.
		/// </summary>
		public static unsafe ArrayOnLinetypeSegment WrapNativePointer(System.IntPtr ptr, 
			bool isConst, 
			bool doDelete, 
			object owner)
		{
			if( ptr!=(System.IntPtr)0 )
			{
				if( isConst )
					return new ArrayOnLinetypeSegment((NativeLinetypeSegmentArray*)ptr, owner);
				else
					return new ArrayOnLinetypeSegment((NativeLinetypeSegmentArray*)ptr, doDelete, owner);
			}
			return null;
		}

		public static unsafe ArrayOnLinetypeSegment WrapNativePointer(System.IntPtr ptr, 
			bool isConst, 
			bool doDelete)
		{
			if( ptr!=(System.IntPtr)0 )
			{
				if( isConst )
					return new ArrayOnLinetypeSegment((NativeLinetypeSegmentArray*)ptr, null);
				else
					return new ArrayOnLinetypeSegment((NativeLinetypeSegmentArray*)ptr, doDelete, null);
			}
			return null;
		}
		
		public unsafe int m_count
		{
			// The header is read as ints: slot 1 holds the element storage handle, slot 2 the
			// count and slot 3 the capacity.
			get{return ((int*)ConstPointer)[2];}
		}

		public unsafe int m_capacity
		{
			get{return ((int*)ConstPointer)[3];}
		}

		public unsafe void EmergencyDestroy()
		{
			// Zeroes the count, capacity and storage slots in place without calling any native
			// routine, so the array then reads as empty.
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnLinetypeSegment","EmergencyDestroy");
			((int*)p)[2] = 0;
			((int*)p)[3] = 0;
			((int*)p)[1] = 0;
			return;
		}

		public unsafe int Count()
		{
			return ((int*)ConstPointer)[2];
		}

		public unsafe int Capacity()
		{
			return ((int*)ConstPointer)[3];
		}

		public unsafe uint SizeOfArray()
		{
			// Reserved storage at 16 bytes per element, so a capacity of 10 gives 160 bytes.
			return (uint)(((int*)ConstPointer)[3] * 16);
		}

		public unsafe void Reverse()
		{
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnLinetypeSegment","Reverse");
			UnsafeNativeMethods.ON_SimpleArray_LinetypeSegment_Reverse(p);
			return;
		}

		public unsafe void Reserve(int capacity)
		{
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnLinetypeSegment","Reserve");
			// Grows only: a request at or below the current capacity makes no native call.
			if(((int*)p)[3] < capacity)
				UnsafeNativeMethods.ON_SimpleArray_LinetypeSegment_Reserve(p, capacity);
			return;
		}

		public unsafe void Shrink()
		{
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnLinetypeSegment","Shrink");
			// Requests a capacity equal to the current count, for example 3 when the count is 3
			// and the capacity is 8.
			UnsafeNativeMethods.ON_SimpleArray_LinetypeSegment_Reserve(p, ((int*)p)[2]);
			return;
		}

		public unsafe void SetCount(int count)
		{
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnLinetypeSegment","SetCount");
			// Values outside 0..capacity are silently ignored. The count slot is written directly,
			// so no elements are constructed or cleared.
			if(count >= 0 && count <= ((int*)p)[3])
				((int*)p)[2] = count;
			return;
		}

		public unsafe void SetCapacity(int capacity)
		{
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnLinetypeSegment","SetCapacity");
			// Unlike Reserve, this passes the request to native code even when it is not larger
			// than the current capacity.
			UnsafeNativeMethods.ON_SimpleArray_LinetypeSegment_Reserve(p, capacity);
			return;
		}

		unsafe IOnLinetypeSegment IArrayOnLinetypeSegment.this[int index]
		{
			get
			{
				// little trick to optimize speed on unmanaged side
				var p = ConstPointer;
				ON_LinetypeSegment* ptr;
				// The element address is the storage base plus index times 16 bytes, so index 3
				// starts 48 bytes in. An out-of-range index or null storage returns null. Reads go
				// through ConstPointer, so this works on read-only wrappers.
				if( index >= 0 && index < ((int*)p)[2] && null!=(ptr=(ON_LinetypeSegment*)(index*16 + Handles.Ptr<byte>(((int*)p)[1]))) )
					return new OnLinetypeSegment(ptr,(object)this);
				return null;
			}
		}

		internal virtual unsafe IOnLinetypeSegment iFirst()
		{
			var cp = ConstPointer;
			if( 0 < ((int*)cp)[2] )
			{
				ON_LinetypeSegment* p;
				// The first element sits at the storage base; an empty array or null storage
				// yields null.
				if( null!=(p=(ON_LinetypeSegment*)Handles.Ptr<byte>(((int*)cp)[1]))  )
					return new OnLinetypeSegment(p, (object)this);
			}
			return null;
		}

		IOnLinetypeSegment IArrayOnLinetypeSegment.First()
		{
			return iFirst();
		}

		internal virtual unsafe IOnLinetypeSegment iLast()
		{
			// little trick to optimize speed on unmanaged side
			var cp = ConstPointer;
			int c;
			if( (c=((int*)cp)[2]) > 0 )
			{
				ON_LinetypeSegment* p;
				// The last element is at base + count*16 - 16; with a count of 5 that is offset
				// 64, which is element 4.
				if( null!=(p=(ON_LinetypeSegment*)(Handles.Ptr<byte>(((int*)cp)[1]) + c*16 - 16)) )
					return new OnLinetypeSegment(p, (object)this);
			}
			return null;
		}

		IOnLinetypeSegment IArrayOnLinetypeSegment.Last()
		{
			return iLast();
		}
		
		public unsafe OnLinetypeSegment this[int index]
		{
			get
			{
				// little trick to optimize speed on unmanaged side
				var p = m_ptr;
				// Uses the same address arithmetic as the interface indexer, but requires the
				// writable pointer and builds the element with the three-argument
				// OnLinetypeSegment constructor.
				if( p==null )
					throw new ConstException("ArrayOnLinetypeSegment","property_get");
				ON_LinetypeSegment* ptr;
				if( index >= 0 && index < ((int*)p)[2] && null!=(ptr=(ON_LinetypeSegment*)(index*16 + Handles.Ptr<byte>(((int*)p)[1]))) )
					return new OnLinetypeSegment(ptr,false,(object)this);
				return null;
			}
		}

		public unsafe OnLinetypeSegment First()
		{
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnLinetypeSegment","First");
			if( ((int*)p)[2] > 0 )
			{
				ON_LinetypeSegment* rc;
				if( null!=(rc=(ON_LinetypeSegment*)Handles.Ptr<byte>(((int*)p)[1])) )
					return new OnLinetypeSegment(rc,false,(object)this);
			}
			return null;
		}

		public unsafe OnLinetypeSegment Last()
		{
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnLinetypeSegment","Last");
			int c;
			if( (c=((int*)p)[2]) > 0 )
			{
				ON_LinetypeSegment* rc;
				if( null!=(rc=(ON_LinetypeSegment*)(Handles.Ptr<byte>(((int*)p)[1]) + c*16 - 16)) )
					return new OnLinetypeSegment(rc,false,(object)this);
			}
			return null;
		}

		public unsafe void Append(IOnLinetypeSegment val)
		{
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnLinetypeSegment","Append");
			// The cast requires the argument to be an OnLinetypeSegment; its m_cptr is what native
			// append receives.
			var pVal = ((OnLinetypeSegment)val);
		UnsafeNativeMethods.ON_SimpleArray_LinetypeSegment_Append(p, pVal.m_cptr);
			return;
		}

		public unsafe void Insert(int index, IOnLinetypeSegment val)
		{
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnLinetypeSegment","Insert");
			var pVal = ((OnLinetypeSegment)val);
		// The index is handed to native code without any range check here.
		UnsafeNativeMethods.ON_SimpleArray_LinetypeSegment_Insert(p, index, pVal.m_cptr);
			return;
		}
		
		public virtual System.Collections.IEnumerator GetEnumerator()
		{
			return new LinetypeSegmentArrayEnumerator(this);
		}
		
		private void m_Explicit()
		{
			m_Finalize();
			GC.SuppressFinalize(this);
		}

		private unsafe void m_Finalize()
		{
			NativeLinetypeSegmentArray* ptr = m_ptr;
			// Native memory is freed only when the wrapper is writable, owns the array and the
			// module is not shutting down. The pointers and flag are cleared either way, so a
			// repeated call does nothing.
			if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
			{
				Module1.ON_SimpleArray_Destroy(ptr);
				Module1.delete(ptr);
			}
			m_bDoDelete = false;
			m_ptr = null;
			ConstPointer = null;
		}

		protected virtual void Dispose(bool disposing)
		{
			if (disposing)
				m_Explicit();
			else
				m_Finalize();
		}
		
		public void Dispose()
		{
			// Dispose(true) runs m_Explicit, which already suppresses finalization, so this second
			// call adds nothing.
			Dispose(true);
			GC.SuppressFinalize(this);
		}
	}
}
