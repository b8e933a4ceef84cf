/*
 * Wraps a native ON_SimpleArray-style block of surface-curvature records in a managed class. Count
 * and capacity are read straight from fixed byte offsets in the native memory, and the other
 * operations are handed to Module1 native functions. Each instance holds two pointers: m_cptr for
 * reads and m_ptr for writes. A null m_ptr marks a read-only wrapper, and every mutating member
 * then throws ConstException. Element accessors return OnSurfaceCurvature objects that point into
 * the array's storage and carry this wrapper as their owner. Disposal frees the native array only
 * when m_bDoDelete is set and Module1.g_InShutDown is false, and then clears both pointers.
 */
using System;
using System.Runtime.InteropServices;
using NurbsArrayEnumerators;

namespace MIROZO.OpenNURBS
{
	/// <summary>
	/// ArrayOnSurfaceCurvature supports programming as given in class ON_SimpleArray&lt;ON_SurfaceCurvature&gt;.
	/// </summary>
	public partial class ArrayOnSurfaceCurvature : IArrayOnSurfaceCurvature, IDisposable
	{
		/// <summary>
		/// Writable native pointer. It is null when the wrapper was created read-only, which makes
		/// every mutating member throw ConstException.
		/// </summary>
		internal unsafe NativeSurfaceCurvatureArray* m_ptr;
		/// <summary>
		/// Read pointer used by Count, Capacity, InternalPointer and the interface accessors. It
		/// equals m_ptr for writable wraps.
		/// </summary>
		internal unsafe NativeSurfaceCurvatureArray* m_cptr;
		
		/// <summary>
		/// This class only stores this reference, which keeps the owning object reachable for as
		/// long as this wrapper is.
		/// </summary>
		internal object m_pOwnerObject;
		
		/// <summary>
		/// Set m_bDoDelete to 1 if this instance should call the C++ native destructor
		/// when garbage collected (because it has been "newed").
		/// </summary>
		internal bool m_bDoDelete;
		
		/// <summary>
		/// Leaves both pointers null. SetNativePointers attaches a pointer only while both are
		/// still null, so a subclass built through this constructor can attach one later.
		/// </summary>
		protected unsafe ArrayOnSurfaceCurvature(ValueType s)
		{
			m_ptr = null;
			m_cptr = null;
		}
		
		/// <summary>
		/// Read-only wrap: m_ptr stays null and deletion is off, so mutating calls throw and
		/// disposal frees nothing.
		/// </summary>
		internal unsafe ArrayOnSurfaceCurvature(NativeSurfaceCurvatureArray* ptr, object owner)
		{
			m_cptr = ptr;
			m_ptr = null;
			m_bDoDelete = false;
			m_pOwnerObject = owner;
		}
		
		/// <summary>
		/// Writable wrap with no owner. handleDelete decides whether disposal frees the native
		/// array.
		/// </summary>
		internal unsafe ArrayOnSurfaceCurvature(NativeSurfaceCurvatureArray* ptr, bool handleDelete)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = null;
		}
		
		internal unsafe ArrayOnSurfaceCurvature(NativeSurfaceCurvatureArray* ptr, bool handleDelete, object owner)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = owner;
		}
		
		/// <summary>
		///  Tell this instance of the C# class to "forget" pointer ownership.
		/// </summary>
		internal virtual void ReleaseOwnership()
		{
			m_bDoDelete = false;
		}
		
		/// <summary>
		/// Sets both pointers directly with no null check. Passing a null ptr together with a
		/// non-null cptr turns the wrapper read-only.
		/// </summary>
		internal unsafe void SetPointers(NativeSurfaceCurvatureArray* cptr, NativeSurfaceCurvatureArray* ptr)
		{
			m_cptr = cptr;
			m_ptr = ptr;
		}
		
		/// <summary>
		///   To be used by inheriting classes only.
		/// </summary>
		/// <param name="on"></param>
		protected void SetDoDeleteFlag(bool on)
		{
			m_bDoDelete = on;
		}
		
		/// <summary>
		///   To be used by inheriting classes only.
		/// </summary>
		/// <param name="ptr"></param>
		/// <param name="bConstOnly"></param>
		protected unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly)
		{
			// Attaches only once. It returns false and leaves the fields untouched if either
			// pointer is already set or ptr is IntPtr.Zero. With bConstOnly true only m_cptr is
			// set, which gives a read-only wrapper.
			if (m_cptr == null && m_ptr == null && ptr != System.IntPtr.Zero)
			{
				m_cptr = (NativeSurfaceCurvatureArray*) ptr.ToPointer();
				if( !bConstOnly )
					m_ptr = (NativeSurfaceCurvatureArray*) ptr.ToPointer();
				return true;
			}
			return false;
		}
		
		/// <summary>
		/// Set, what will be returned as the owner reference.
		/// </summary>
		/// <param name="owner"></param>
		protected void SetOwnerReference(object owner)
		{
			m_pOwnerObject = owner;
		}
		
		public unsafe System.IntPtr InternalPointer
		{
			get
			{
				// Built from m_cptr, so a read-only wrapper still exposes its address. After
				// disposal this returns IntPtr.Zero.
				System.IntPtr ptr = new System.IntPtr(m_cptr);
				return ptr;
		}
		}
		
		public static unsafe ArrayOnSurfaceCurvature WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
		{
			if( ptr == System.IntPtr.Zero ) 
				return null;
			// A const wrap ignores doDelete: it never deletes but keeps the owner
			// reference.
			if( isConst )
				return new ArrayOnSurfaceCurvature((NativeSurfaceCurvatureArray*) ptr.ToPointer(), owner);
			// Writable wrap: doDelete is passed through, so true makes this wrapper free the
			// native array on disposal.
			return new ArrayOnSurfaceCurvature((NativeSurfaceCurvatureArray*) ptr.ToPointer(), doDelete, owner);
		}
		
		public static unsafe ArrayOnSurfaceCurvature WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
		{
			if( ptr == System.IntPtr.Zero ) 
				return null;
			if( isConst )
				return new ArrayOnSurfaceCurvature((NativeSurfaceCurvatureArray*) ptr.ToPointer(), null);
			return new ArrayOnSurfaceCurvature((NativeSurfaceCurvatureArray*) ptr.ToPointer(), doDelete,null);
		}
		
		public unsafe int m_count
		{
			get
			{
				{
					// The count is the int at byte offset 8 of the native array. Count() reads the
					// same field, and EmergencyDestroy and SetCount write it. Reads go through
					// m_cptr with no null check.
					return *((int*)((((System.Byte*)m_cptr) + 8)));
				}
			}
		}
		
		public unsafe int m_capacity
		{
			get
			{
				{
					// Capacity is the int at byte offset 12. Capacity(), Reserve and SetCount read
					// the same field.
					return *((int*)((((System.Byte*)m_cptr) + 12)));
				}
			}
		}
		
		/// <summary>
		/// Zeroes the count, the capacity and the int at offset 4 that the accessors use as the
		/// element base. No native free is called, so afterwards the wrapper reads as empty and the
		/// earlier storage can no longer be reached through it.
		/// </summary>
		public unsafe void EmergencyDestroy()
		{
			NativeSurfaceCurvatureArray* ptr = m_ptr;
			if( ptr == null )
				throw new ConstException("ArrayOnSurfaceCurvature", "EmergencyDestroy");
			NativeSurfaceCurvatureArray* pThis = ptr;
			*((int*)((((System.Byte*)pThis) + 8))) = 0;
			*((int*)((((System.Byte*)pThis) + 12))) = 0;
			*((int*)((((System.Byte*)pThis) + 4))) = 0;
		}
		
		/// <summary>
		/// Array element count
		/// </summary>
		public unsafe int Count()
		{
			{
				return *((int*)((((System.Byte*)m_cptr) + 8)));
			}
		}
		
		/// <summary>
		/// Array element capacity
		/// </summary>
		public unsafe int Capacity()
		{
			{
				return *((int*)((((System.Byte*)m_cptr) + 12)));
			}
		}
		
		/// <summary>
		/// Size of allocated array memory
		/// </summary>
		public unsafe uint SizeOfArray()
		{
			{
				// Bytes reserved = capacity × 16, the same element stride the indexers use. A
				// capacity of 10 gives 160. The multiply is done in int and then cast to uint.
				return (uint)(*((int*)((((System.Byte*)m_cptr) + 12))) * 16);
			}
		}
		
		public unsafe void Reverse()
		{
			NativeSurfaceCurvatureArray* ptr = m_ptr;
			if( ptr == null )
				throw new ConstException("ArrayOnSurfaceCurvature", "Reverse");
			// The native call does the whole reversal; no count check happens here.
			Module1.Array_ON_SurfaceCurvature_Reverse(ptr);
		}
		
		public unsafe void Reserve(int capacity)
		{
			NativeSurfaceCurvatureArray* ptr = m_ptr;
			if( ptr == null )
				throw new ConstException("ArrayOnSurfaceCurvature", "Reserve");
			NativeSurfaceCurvatureArray* pThis = ptr;
			// Only grows the array. With capacity 20, a request for 10 does nothing and a request
			// for 30 calls SetCapacity(30).
			if( *((int*)((((System.Byte*)pThis) + 12))) < capacity )
			{
				Module1.Array_ON_SurfaceCurvature_SetCapacity(pThis, capacity);
			}
		}
		
		public unsafe void Shrink()
		{
			NativeSurfaceCurvatureArray* ptr = m_ptr;
			if( ptr == null )
				throw new ConstException("ArrayOnSurfaceCurvature", "Shrink");
			NativeSurfaceCurvatureArray* pThis = ptr;
			// Sets the capacity equal to the current count. For example, count 3 with capacity 16
			// becomes capacity 3, and count 0 passes 0.
			Module1.Array_ON_SurfaceCurvature_SetCapacity(pThis, *((int*)((((System.Byte*)pThis) + 8))));
		}
		
		/// <summary>
		/// Set the count of ON_SurfaceCurvature objects in the array, must fill the items
		/// with valid ON_SurfaceCurvature objects
		/// </summary>
		public unsafe void SetCount(int count)
		{
			NativeSurfaceCurvatureArray* ptr = m_ptr;
			if( ptr == null )
				throw new ConstException("ArrayOnSurfaceCurvature", "SetCount");
			NativeSurfaceCurvatureArray* pThis = ptr;
			// Counts that are negative or above capacity are silently ignored. Only the count
			// field changes and no element is constructed or cleared, so slots between the old and
			// new count keep their existing bytes.
			if( count >= 0 && count <= *((int*)((((System.Byte*)pThis) + 12))) )
			{
				*((int*)((((System.Byte*)pThis) + 8))) = count;
			}
		}
		
		/// <summary>
		///Set the capacity of this object to this count of instances
		/// </summary>
		public unsafe void SetCapacity(int capacity)
		{
			NativeSurfaceCurvatureArray* ptr = m_ptr;
			if( ptr == null )
				throw new ConstException("ArrayOnSurfaceCurvature", "SetCapacity");
			NativeSurfaceCurvatureArray* pThis = ptr;
			// Unlike Reserve, this passes the value straight through, so it can lower the capacity
			// as well as raise it.
			Module1.Array_ON_SurfaceCurvature_SetCapacity(pThis, capacity);
		}
		
		/// <summary>
		/// Read-only path through the interface. It uses m_cptr, so it works on const wrappers, and
		/// any index outside 0..count-1 returns null instead of throwing.
		/// </summary>
		unsafe IOnSurfaceCurvature IArrayOnSurfaceCurvature.this[int index]
		{
			get
			{
				NativeSurfaceCurvatureArray* cptr = m_cptr;
				
				ON_SurfaceCurvature* result;
				
				if (index < 0 || index >= *((int*) (((System.Byte*) cptr) + 8)))
				    result = (ON_SurfaceCurvature*) 0;
				else
				    result = (ON_SurfaceCurvature*) ((index * 16) + Handles.Ptr<System.Byte>(*(int*)(((System.Byte*) cptr) + 4)));
				
				if( result == null )
					return null;
				return new OnSurfaceCurvature(result, this);
		}
		}
		
		/// <summary>
		/// Returns null when the count is 0 or less; otherwise it returns a wrapper on the element
		/// at the base address.
		/// </summary>
		internal virtual unsafe IOnSurfaceCurvature iFirst()
		{
			NativeSurfaceCurvatureArray* cptr = m_cptr;
			
			ON_SurfaceCurvature* result;
			if (*((int*) (((System.Byte*) cptr) + 8)) <= 0)
			    result = (ON_SurfaceCurvature*) 0;
			else
			    result = Handles.Ptr<ON_SurfaceCurvature>(*(int*)(((System.Byte*) cptr) + 4));
			
			if( result == null )
				return null;
			return new OnSurfaceCurvature(result, this);
		}
		IOnSurfaceCurvature IArrayOnSurfaceCurvature.First()
		{
			return   iFirst();
		}
		
		internal virtual unsafe IOnSurfaceCurvature iLast()
		{
			NativeSurfaceCurvatureArray* cptr = m_cptr;
			int count = *((int*) (((System.Byte*) cptr) + 8));
			
			ON_SurfaceCurvature* result;
			if (count <= 0)
			    result = (ON_SurfaceCurvature*) 0;
			else
			    result = (ON_SurfaceCurvature*) (Handles.Ptr<System.Byte>(*(int*)(((System.Byte*) cptr) + 4)) + (count * 16 - 16));
			
			if( result == null )
				return null;
			return new OnSurfaceCurvature(result, this);
		}
		IOnSurfaceCurvature IArrayOnSurfaceCurvature.Last()
		{
			return   iLast();
		}
		
		/// <summary>
		/// Unlike the interface indexer, this one needs a writable wrapper and throws
		/// ConstException when m_ptr is null. Out-of-range indexes still return null.
		/// </summary>
		public unsafe OnSurfaceCurvature this[int index]
		{
			get
			{
				NativeSurfaceCurvatureArray* ptr = m_ptr;
				if( ptr == null )
					throw new ConstException("ArrayOnSurfaceCurvature", "property_get");
				NativeSurfaceCurvatureArray* pThis = ptr;
				
				ON_SurfaceCurvature* result;
				
				if (index < 0 || index >= *((int*) (((System.Byte*) pThis) + 8)))
				    result = (ON_SurfaceCurvature*) 0;
				else
				    result = (ON_SurfaceCurvature*) ((index * 16) + Handles.Ptr<System.Byte>(*(int*)(((System.Byte*) pThis) + 4)));
				
				if( result == null )
					return null;
				return new OnSurfaceCurvature(result, false, this);
			}
		}
		
		/// <summary>
		/// Get:  If Count() is &gt; 0, the first object in the array is returned.  
		///       Otherwise null is returned.
		/// </summary>
		public unsafe OnSurfaceCurvature First()
		{
			   NativeSurfaceCurvatureArray* ptr = m_ptr;
			   if (ptr == null)
			      throw new ConstException("ArrayOnSurfaceCurvature", "First");
			   NativeSurfaceCurvatureArray* thisptr = ptr;
			   ON_SurfaceCurvature* pobj=null;
			   if (*((int*)((byte*)thisptr + 8)) > 0)
			   {
			      pobj = Handles.Ptr<ON_SurfaceCurvature>(*(int*)((byte*)thisptr + 4));

			      // Also returns null if the base resolves to null even though the count is
			      // positive.
			      if (pobj==null)return null;
			   }
			   else 
			      return null;

			   return new OnSurfaceCurvature(pobj,false,this);
		}
		
		/// <summary>
		/// Get:   If Count() is &gt; 0, the last object in the array is returned  
		///        Otherwise null is returned
		/// </summary>
		public unsafe OnSurfaceCurvature Last()
		{
			   NativeSurfaceCurvatureArray* ptr = m_ptr;
			   if (ptr == null)
			      throw new ConstException("ArrayOnSurfaceCurvature", "Last");
			   NativeSurfaceCurvatureArray* thisptr = ptr;
			    int count = *((int*)((byte*)thisptr + 8));
			   ON_SurfaceCurvature* pobj=null;
			   if (count > 0)
			   {
			      pobj = (ON_SurfaceCurvature*)(Handles.Ptr<byte>(*(int*)((byte*)thisptr + 4)) + (count * 16 -16));
			      if (pobj==null)return null;
			   }
			   else 
			      return null;
			   return new OnSurfaceCurvature(pobj,false,this);
		}
		
		/// <seealso cref="Insert">
		/// </seealso>
		public unsafe void Append(IOnSurfaceCurvature val)
		{	 
			   NativeSurfaceCurvatureArray* ptr = m_ptr;
			   if (ptr == null)
			      throw new ConstException("ArrayOnSurfaceCurvature", "Append");
			   NativeSurfaceCurvatureArray* pConstThis = ptr;
			  // val must be an OnSurfaceCurvature: any other IOnSurfaceCurvature implementation
			  // makes the cast throw InvalidCastException, and a null val fails when m_cptr is
			  // read. The native append receives the element's read pointer.
			  OnSurfaceCurvature csharpVal = (OnSurfaceCurvature)val;
			  Module1.Array_ON_SurfaceCurvature_Append_const(pConstThis,csharpVal.m_cptr);
		}
		
		/// <seealso cref="Append">
		/// </seealso>
		public unsafe void Insert(int index, IOnSurfaceCurvature val)
		{	 
			   NativeSurfaceCurvatureArray* ptr = m_ptr;
			   if (ptr == null)
			      throw new ConstException("ArrayOnSurfaceCurvature", "Insert");
			   NativeSurfaceCurvatureArray* pConstThis = ptr;
			   OnSurfaceCurvature csharpVal = (OnSurfaceCurvature)val;
			   // The index reaches the native insert unchecked, and val is subject to the same
			   // cast rules as in Append.
			   Module1.Array_ON_SurfaceCurvature_Insert_const(pConstThis, index, csharpVal.m_cptr);
		}

		public virtual System.Collections.IEnumerator GetEnumerator()
		{
			return new ArrayOnSurfaceCurvatureEnumerator(this);
		}

		/// <summary>
		/// Reached from Dispose(true). It releases the native memory and then suppresses
		/// finalization.
		/// </summary>
		private void DestroyNative()
		{
			FinalizeNative();
			GC.SuppressFinalize(this);
		}

		private unsafe void FinalizeNative()
		{
			NativeSurfaceCurvatureArray* ptr = m_ptr;
			// Frees only when there is a writable pointer, this wrapper owns it and
			// Module1.g_InShutDown is false. ON_SimpleArray_Destroy runs on the pointer before
			// delete does.
			if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
			{
				Module1.ON_SimpleArray_Destroy(ptr);
				Module1.delete(ptr);
			}
			// These fields are cleared in every case, so a second call frees nothing and
			// InternalPointer then returns IntPtr.Zero.
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
		}

		/// <summary>
		/// With disposing true the call goes through DestroyNative, which also suppresses
		/// finalization. With false it only runs FinalizeNative.
		/// </summary>
		protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
		{
			if (disposing)
			{
				this.DestroyNative();
			}
			else
			{
				this.FinalizeNative();
			}
		}

		public void Dispose()
		{
			this.Dispose(true);
			System.GC.SuppressFinalize(this);
		}
	}
}
