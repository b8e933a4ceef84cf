/*
 * Wraps a native simple array of plane equations, each 32 bytes read as four doubles, using the
 * int header slots of the other array wrapper: slot 1 for storage, slot 2 for the count and slot 3
 * for the capacity. Reads go through ConstPointer and mutations through m_ptr. A read-only wrapper
 * lacks m_ptr, so its mutators throw ConstException. Besides OnPlaneEquation objects that point
 * into native storage, the ValueAt indexer copies an element out into a managed PlaneEquation
 * value. The parameterless constructor allocates a fresh header and takes ownership, and disposal
 * frees the native array only for owning, writable wrappers.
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
	/// ON_SimpleArray&lt;ON_PlaneEquation&gt; on the unmanaged side.
	/// </summary>
	public partial class ArrayOnPlaneEquation : IArrayOnPlaneEquation, IDisposable
	{
		internal unsafe NativePlaneEquationArray* m_ptr;
		internal unsafe NativePlaneEquationArray* ConstPointer;
		internal object m_pOwnerObject;
		internal bool m_bDoDelete;

		protected unsafe ArrayOnPlaneEquation(ValueType s)
		{
			// The argument is ignored; both pointers stay null until SetNativePointers attaches an
			// array.
			m_ptr = null;
			ConstPointer = null;
		}

		/// <summary>
		/// Allocates 16 bytes, exactly the four int header slots 0 to 3 read here, and wraps them
		/// writable and owned, so disposal frees them.
		/// </summary>
		public unsafe ArrayOnPlaneEquation() : this((NativePlaneEquationArray*)Module1.@new(16u), true, null) { }

		internal unsafe ArrayOnPlaneEquation(NativePlaneEquationArray* ptr, object owner)
		{
			// Read-only wrapper: with m_ptr null, mutators throw and disposal never frees the
			// native array.
			ConstPointer = ptr;
			m_ptr = null;
			m_bDoDelete = false; 
			m_pOwnerObject = owner;
		}

		internal unsafe ArrayOnPlaneEquation(NativePlaneEquationArray* ptr, 
			bool handleDelete)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			ConstPointer = ptr;
			m_pOwnerObject = null;
		}

		internal unsafe ArrayOnPlaneEquation(NativePlaneEquationArray* ptr, 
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

		internal unsafe void SetPointers(NativePlaneEquationArray* cptr, NativePlaneEquationArray* ptr)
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
				// Succeeds only once, on a wrapper whose pointers are both null, and only for a
				// non-zero address. With bConstOnly set, only the read pointer is filled.
				ConstPointer = (NativePlaneEquationArray*)ptr;
				if( !bConstOnly )
					m_ptr = (NativePlaneEquationArray*)ptr;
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

		public static unsafe ArrayOnPlaneEquation WrapNativePointer(System.IntPtr ptr, 
			bool isConst, 
			bool doDelete, 
			object owner)
		{
			if( ptr!=(System.IntPtr)0 )
			{
				if( isConst )
					return new ArrayOnPlaneEquation((NativePlaneEquationArray*)ptr, owner);
				else
					return new ArrayOnPlaneEquation((NativePlaneEquationArray*)ptr, doDelete, owner);
			}
			return null;
		}

		public static unsafe ArrayOnPlaneEquation WrapNativePointer(System.IntPtr ptr, 
			bool isConst, 
			bool doDelete)
		{
			if( ptr!=(System.IntPtr)0 )
			{
				if( isConst )
					return new ArrayOnPlaneEquation((NativePlaneEquationArray*)ptr, null);
				else
					return new ArrayOnPlaneEquation((NativePlaneEquationArray*)ptr, doDelete, null);
			}
			return null;
		}
		
		public unsafe int m_count
		{
			// Reads the same header slots as Count and Capacity, written as pointer offsets: +2 is
			// the count and +3 is the capacity.
			get{return *((int*)ConstPointer+2);}
		}

		public unsafe int m_capacity
		{
			get{return *((int*)ConstPointer+3);}
		}

		public unsafe void EmergencyDestroy()
		{
			// Zeroes the count, capacity and storage slots in place without any native call, so
			// the array then reads as empty.
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnPlaneEquation","EmergencyDestroy");
			((int*)p)[2] = 0;
			((int*)p)[3] = 0;
			((int*)p)[1] = 0;
			return;
		}

		public unsafe int Count()
		{
			return *((int*)ConstPointer+2);
		}

		public unsafe int Capacity()
		{
			return *((int*)ConstPointer+3);
		}

		public unsafe uint SizeOfArray()
		{
			// Capacity times four 8-byte doubles, so a capacity of 10 gives 320 bytes.
			return (uint)(*((int*)ConstPointer+3) * sizeof(double) * 4);
		}

		public unsafe void Reverse()
		{
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnPlaneEquation","Reverse");
			UnsafeNativeMethods.ON_SimpleArray_PlaneEquation_Reverse(p);
			return;
		}

		public unsafe void Reserve(int capacity)
		{
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnPlaneEquation","Reserve");
			// Grows only: a request at or below the current capacity makes no native call.
			if(((int*)p)[3] < capacity)
				UnsafeNativeMethods.ON_SimpleArray_PlaneEquation_Reserve(p, capacity);
			return;
		}

		public unsafe void Shrink()
		{
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnPlaneEquation","Shrink");
			// Requests a capacity equal to the current count.
			UnsafeNativeMethods.ON_SimpleArray_PlaneEquation_Reserve(p, ((int*)p)[2]);
			return;
		}

		public unsafe void SetCount(int count)
		{
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnPlaneEquation","SetCount");
			// Values outside 0..capacity are silently ignored, and the count slot is written
			// directly.
			if(count >= 0 && count <= ((int*)p)[3])
				((int*)p)[2] = count;
			return;
		}

		public unsafe void SetCapacity(int capacity)
		{
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnPlaneEquation","SetCapacity");
			// Unlike Reserve, this always forwards the request to native code.
			UnsafeNativeMethods.ON_SimpleArray_PlaneEquation_Reserve(p, capacity);
			return;
		}

		internal unsafe IOnPlaneEquation get_iDefault(int index)
		{
			{
				// little trick to optimize speed on unmanaged side
				var p = ConstPointer;
				ON_PlaneEquation* ptr;
				// The element address is base + index*32 bytes, so index 2 starts 64 bytes in. An
				// out-of-range index or null storage yields null. Reads use ConstPointer, so this
				// works on read-only wrappers.
				if( index >= 0 && index < ((int*)p)[2] && null!=(ptr=(ON_PlaneEquation*)(index*32 + Handles.Ptr<byte>(((int*)p)[1]))) )
					return new OnPlaneEquation(ptr,(object)this);
				return null;
			}
		}

		internal virtual unsafe IOnPlaneEquation iFirst()
		{
			var cp = ConstPointer;
			if( 0 < ((int*)cp)[2] )
			{
				ON_PlaneEquation* p;
				// The first element sits at the storage base; an empty array or null storage
				// yields null.
				if( null!=(p=(ON_PlaneEquation*)Handles.Ptr<byte>(((int*)cp)[1]))  )
					return new OnPlaneEquation(p, (object)this);
			}
			return null;
		}

		IOnPlaneEquation IArrayOnPlaneEquation.First()
		{
			return iFirst();
		}

		internal virtual unsafe IOnPlaneEquation iLast()
		{
			// little trick to optimize speed on unmanaged side
			var cp = ConstPointer;
			int c;
			if( (c=((int*)cp)[2]) > 0 )
			{
				ON_PlaneEquation* p;
				// The last element is at base + count*32 - 32; with a count of 4 that is offset
				// 96, which is element 3.
				if( null!=(p=(ON_PlaneEquation*)(Handles.Ptr<byte>(((int*)cp)[1]) + c*32 - 32)) )
					return new OnPlaneEquation(p, (object)this);
			}
			return null;
		}

		IOnPlaneEquation IArrayOnPlaneEquation.Last()
		{
			return iLast();
		}
		
		/// <summary>
		/// The C# indexer below is renamed ValueAt, so this get_Item method does not clash with its
		/// getter. It requires the writable pointer and returns null rather than throwing for a bad
		/// index.
		/// </summary>
		[System.Runtime.CompilerServices.SpecialName]
		public unsafe OnPlaneEquation get_Item(int index)
		{
			// little trick to optimize speed on unmanaged side
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnPlaneEquation","property_get");
			ON_PlaneEquation* ptr;
			if( index >= 0 && index < ((int*)p)[2] && null!=(ptr=(ON_PlaneEquation*)(index*32 + Handles.Ptr<byte>(((int*)p)[1]))) )
				return new OnPlaneEquation(ptr,false,(object)this);
			return null;
		}

		public unsafe OnPlaneEquation First()
		{
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnPlaneEquation","First");
			if( ((int*)p)[2] > 0 )
			{
				ON_PlaneEquation* rc;
				if( null!=(rc=(ON_PlaneEquation*)Handles.Ptr<byte>(((int*)p)[1])) )
					return new OnPlaneEquation(rc,false,(object)this);
			}
			return null;
		}

		public unsafe OnPlaneEquation Last()
		{
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnPlaneEquation","Last");
			int c;
			if( (c=((int*)p)[2]) > 0 )
			{
				ON_PlaneEquation* rc;
				if( null!=(rc=(ON_PlaneEquation*)(Handles.Ptr<byte>(((int*)p)[1]) + c*32 - 32)) )
					return new OnPlaneEquation(rc,false,(object)this);
			}
			return null;
		}

		public unsafe void Append(IOnPlaneEquation val)
		{
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnPlaneEquation","Append");
			// The cast requires the argument to be an OnPlaneEquation; its m_cptr is what native
			// append receives.
			var pVal = ((OnPlaneEquation)val);
		UnsafeNativeMethods.ON_SimpleArray_PlaneEquation_Append(p, pVal.m_cptr);
			return;
		}

		public unsafe void Insert(int index, IOnPlaneEquation val)
		{
			var p = m_ptr;
			if( p==null )
				throw new ConstException("ArrayOnPlaneEquation","Insert");
			var pVal = ((OnPlaneEquation)val);
		// The index is handed to native code without any range check here.
		UnsafeNativeMethods.ON_SimpleArray_PlaneEquation_Insert(p, index, pVal.m_cptr);
			return;
		}
		
		public virtual System.Collections.IEnumerator GetEnumerator()
		{
			return new PlaneEquationArrayEnumerator(this);
		}
		
		/// <summary>
		/// Copies the element out by value instead of wrapping native memory. Unlike get_Item, it
		/// throws IndexOutOfRangeException for a bad index or null storage. It reads through
		/// ConstPointer, so it also works on read-only wrappers.
		/// </summary>
		[System.Runtime.CompilerServices.IndexerName("ValueAt")]
		public unsafe MIROZO.OpenNURBS.ValueTypes.PlaneEquation this[int index]
		{
			get
			{
				MIROZO.OpenNURBS.ValueTypes.PlaneEquation temp = new MIROZO.OpenNURBS.ValueTypes.PlaneEquation();
				// little trick to optimize speed on unmanaged side
				double* p = (double*)ConstPointer;
				double* pVal;
				if( index < 0 || index >= ((int*)p)[2] || null==(pVal=(double*)(index*32 + Handles.Ptr<byte>(((int*)p)[1]))) )
					throw new IndexOutOfRangeException();
				// Each element is four consecutive doubles: the normal's X, Y and Z, then D.
				temp.N.X		= pVal[0];
				temp.N.Y		= pVal[1];
				temp.N.Z		= pVal[2];
				temp.D			= pVal[3];

				return temp;
			}
		}
		
		private void m_Explicit()
		{
			m_Finalize();
			GC.SuppressFinalize(this);
		}

		private unsafe void m_Finalize()
		{
			NativePlaneEquationArray* ptr = m_ptr;
			// Frees native memory only for a writable, owning wrapper outside shutdown. The
			// pointers and flag are cleared either way, so repeated calls do nothing.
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
			// Dispose(true) already suppresses finalization through m_Explicit, so this call adds
			// nothing further.
			Dispose(true);
			GC.SuppressFinalize(this);
		}
	}
}
