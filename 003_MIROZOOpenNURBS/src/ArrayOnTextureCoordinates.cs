/*
 * Gives managed code a view over a native ON_SimpleArray-style block of texture-coordinate
 * records, where each element takes 176 bytes. Count and capacity are read and written at fixed
 * byte offsets, and resizing, removal, emptying, swapping, zeroing, reversing and element copying
 * are passed to Module1 native functions. The wrapper keeps a read pointer (m_cptr) and a write
 * pointer (m_ptr). Every mutating member first checks m_ptr and throws ConstException if it is
 * null, while the interface accessors read through m_cptr and so also work on const wrappers.
 * Returned OnTextureCoordinates objects point into the native storage and keep this wrapper as
 * their owner. The native array is freed on disposal only if this wrapper was told it owns it.
 */
using System;
using System.Runtime.InteropServices;
using NurbsArrayEnumerators;

namespace MIROZO.OpenNURBS
{
	/// <summary>
	/// ArrayOnTextureCoordinates supports programming as given in class ON_SimpleArray&lt;ON_TextureCoordinates&gt;.
	/// </summary>
	public partial class ArrayOnTextureCoordinates : IArrayOnTextureCoordinates, IDisposable
	{
		/// <summary>
		/// Write pointer. It stays null for const wraps, which is the condition every mutating
		/// member tests before doing anything.
		/// </summary>
		internal unsafe NativeTextureCoordinatesArray* m_ptr;
		/// <summary>
		/// Read pointer behind Count, Capacity, SizeOfArray, InternalPointer and the interface
		/// accessors. None of these test it for null.
		/// </summary>
		internal unsafe NativeTextureCoordinatesArray* m_cptr;
		
		/// <summary>
		/// Only stored here, so that whatever owns the native memory stays reachable alongside this
		/// wrapper.
		/// </summary>
		internal object m_pOwnerObject;
		
		/// <summary>
		/// Set m_bDoDelete to 1 if this instance should call the C++ native destructor
		/// when garbage collected (because it has been "newed").
		/// </summary>
		internal bool m_bDoDelete;
		
		/// <summary>
		/// Starts with no native pointers, so that SetNativePointers, which attaches only while
		/// both are null, can supply them later.
		/// </summary>
		protected unsafe ArrayOnTextureCoordinates(ValueType s)
		{
			m_ptr = null;
			m_cptr = null;
		}
		
		/// <summary>
		/// Const wrap: only m_cptr is set and deletion is off, so writes throw ConstException and
		/// disposal frees nothing.
		/// </summary>
		internal unsafe ArrayOnTextureCoordinates(NativeTextureCoordinatesArray* ptr, object owner)
		{
			m_cptr = ptr;
			m_ptr = null;
			m_bDoDelete = false;
			m_pOwnerObject = owner;
		}
		
		/// <summary>
		/// Writable wrap with no owner. Disposal frees the array only if handleDelete is true.
		/// </summary>
		internal unsafe ArrayOnTextureCoordinates(NativeTextureCoordinatesArray* ptr, bool handleDelete)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = null;
		}
		
		internal unsafe ArrayOnTextureCoordinates(NativeTextureCoordinatesArray* ptr, bool handleDelete, object owner)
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
		/// Assigns both pointers with no checks. Setting ptr to null while cptr stays non-null
		/// makes the wrapper read-only.
		/// </summary>
		internal unsafe void SetPointers(NativeTextureCoordinatesArray* cptr, NativeTextureCoordinatesArray* ptr)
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
			// One-time attach. It does nothing and returns false if a pointer is already present
			// or ptr is IntPtr.Zero. bConstOnly true sets only m_cptr.
			if (m_cptr == null && m_ptr == null && ptr != System.IntPtr.Zero)
			{
				m_cptr = (NativeTextureCoordinatesArray*) ptr.ToPointer();
				if( !bConstOnly )
					m_ptr = (NativeTextureCoordinatesArray*) ptr.ToPointer();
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
				// Taken from m_cptr, so it is non-zero for const wraps too, and it becomes
				// IntPtr.Zero once FinalizeNative has run.
				System.IntPtr ptr = new System.IntPtr(m_cptr);
				return ptr;
		}
		}
		
		public static unsafe ArrayOnTextureCoordinates WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
		{
			if( ptr == System.IntPtr.Zero ) 
				return null;
			if( isConst )
				return new ArrayOnTextureCoordinates((NativeTextureCoordinatesArray*) ptr.ToPointer(), owner);
			// Non-const path: doDelete decides whether this wrapper later frees the array, and
			// owner is kept in both paths.
			return new ArrayOnTextureCoordinates((NativeTextureCoordinatesArray*) ptr.ToPointer(), doDelete, owner);
		}
		
		public static unsafe ArrayOnTextureCoordinates WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
		{
			if( ptr == System.IntPtr.Zero ) 
				return null;
			if( isConst )
				return new ArrayOnTextureCoordinates((NativeTextureCoordinatesArray*) ptr.ToPointer(), null);
			return new ArrayOnTextureCoordinates((NativeTextureCoordinatesArray*) ptr.ToPointer(), doDelete,null);
		}
		
		public unsafe int m_count
		{
			get
			{
				{
					// Byte offset 8 holds the element count. Count(), SetCount, Remove() and the
					// accessors use the same field.
					return *((int*)((((System.Byte*)m_cptr) + 8)));
				}
			}
		}
		
		public unsafe int m_capacity
		{
			get
			{
				{
					// Byte offset 12 holds the capacity. Reserve, SetCount and SizeOfArray compare
					// against or scale this field.
					return *((int*)((((System.Byte*)m_cptr) + 12)));
				}
			}
		}
		
		/// <summary>
		/// Writes zero to the count, the capacity and the base-address int at offset 4, without any
		/// native free call. Afterwards every accessor sees an empty array.
		/// </summary>
		public unsafe void EmergencyDestroy()
		{
			NativeTextureCoordinatesArray* ptr = m_ptr;
			if( ptr == null )
				throw new ConstException("ArrayOnTextureCoordinates", "EmergencyDestroy");
			NativeTextureCoordinatesArray* pThis = ptr;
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
				// Capacity × 176 bytes, the stride the indexers use. A capacity of 4 gives 704.
				// The multiply is done in int before the cast to uint.
				return (uint)(*((int*)((((System.Byte*)m_cptr) + 12))) * 176);
			}
		}
		
		public virtual unsafe void Remove(int index)
		{
			NativeTextureCoordinatesArray* ptr = m_ptr;
			if( ptr == null )
				throw new ConstException("ArrayOnTextureCoordinates", "Remove");
			// Virtual so that subclasses can change removal. The index goes to the native call
			// without a range check here.
			Module1.Array_ON_TextureCoordinates_Remove(ptr, index);
		}
		
		public unsafe void Remove()
		{
			NativeTextureCoordinatesArray* ptr = m_ptr;
			if( ptr == null )
				throw new ConstException("ArrayOnTextureCoordinates", "Remove");
			// Removes the last element by passing count − 1. With count 5 it removes index 4, and
			// with an empty array it passes -1.
			Module1.Array_ON_TextureCoordinates_Remove(ptr, *((int*)((((System.Byte*)ptr) + 8))) - 1);
		}
		
		/// <summary>
		/// Empty the array
		/// </summary>
		public unsafe void Empty()
		{
			NativeTextureCoordinatesArray* ptr = m_ptr;
			if( ptr == null )
				throw new ConstException("ArrayOnTextureCoordinates", "Empty");
			// The native call does the emptying; no field is touched here.
			Module1.Array_ON_TextureCoordinates_Empty(ptr);
		}
		
		public unsafe void Reverse()
		{
			NativeTextureCoordinatesArray* ptr = m_ptr;
			if( ptr == null )
				throw new ConstException("ArrayOnTextureCoordinates", "Reverse");
			Module1.Array_ON_TextureCoordinates_Reverse(ptr);
		}
		
		public unsafe void Swap(int index0, int index1)
		{
			NativeTextureCoordinatesArray* ptr = m_ptr;
			if( ptr == null )
				throw new ConstException("ArrayOnTextureCoordinates", "Swap");
			// Both indexes go to the native swap unchecked.
			Module1.Array_ON_TextureCoordinates_Swap(ptr, index0, index1);
		}
		
		public unsafe void Zero()
		{
			NativeTextureCoordinatesArray* ptr = m_ptr;
			if( ptr == null )
				throw new ConstException("ArrayOnTextureCoordinates", "Zero");
			// Delegates to the native call with no argument other than the array pointer.
			Module1.Array_ON_TextureCoordinates_Zero(ptr);
		}
		
		public unsafe void Reserve(int capacity)
		{
			NativeTextureCoordinatesArray* ptr = m_ptr;
			if( ptr == null )
				throw new ConstException("ArrayOnTextureCoordinates", "Reserve");
			NativeTextureCoordinatesArray* pThis = ptr;
			// Grows only. With capacity 8, Reserve(4) does nothing and Reserve(12) calls
			// SetCapacity(12).
			if( *((int*)((((System.Byte*)pThis) + 12))) < capacity )
			{
				Module1.Array_ON_TextureCoordinates_SetCapacity(pThis, capacity);
			}
		}
		
		public unsafe void Shrink()
		{
			NativeTextureCoordinatesArray* ptr = m_ptr;
			if( ptr == null )
				throw new ConstException("ArrayOnTextureCoordinates", "Shrink");
			NativeTextureCoordinatesArray* pThis = ptr;
			// Capacity is set to the current count, so unused slots above the count are let go.
			// Count 3 with capacity 10 becomes capacity 3.
			Module1.Array_ON_TextureCoordinates_SetCapacity(pThis, *((int*)((((System.Byte*)pThis) + 8))));
		}
		
		public unsafe void Destroy()
		{
			NativeTextureCoordinatesArray* ptr = m_ptr;
			if( ptr == null )
				throw new ConstException("ArrayOnTextureCoordinates", "Destroy");
			// Calls SetCapacity with 0, unlike Empty, which uses its own native call.
			Module1.Array_ON_TextureCoordinates_SetCapacity(ptr, 0);
		}
		
		/// <summary>
		/// Set the count of ON_TextureCoordinates objects in the array, must fill the items
		/// with valid ON_TextureCoordinates objects
		/// </summary>
		public unsafe void SetCount(int count)
		{
			NativeTextureCoordinatesArray* ptr = m_ptr;
			if( ptr == null )
				throw new ConstException("ArrayOnTextureCoordinates", "SetCount");
			NativeTextureCoordinatesArray* pThis = ptr;
			// Accepts only 0 ≤ count ≤ capacity; any other value changes nothing. Only the count
			// field is written, so the elements in the newly covered slots are not initialised
			// here.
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
			NativeTextureCoordinatesArray* ptr = m_ptr;
			if( ptr == null )
				throw new ConstException("ArrayOnTextureCoordinates", "SetCapacity");
			NativeTextureCoordinatesArray* pThis = ptr;
			Module1.Array_ON_TextureCoordinates_SetCapacity(pThis, capacity);
		}
		
		/// <summary>
		/// Read-only accessor reached through the interface. It reads through m_cptr, so const
		/// wraps work, and indexes below 0 or at count or above give null.
		/// </summary>
		unsafe IOnTextureCoordinates IArrayOnTextureCoordinates.this[int index]
		{
			get
			{
				NativeTextureCoordinatesArray* cptr = m_cptr;
				
				ON_TextureCoordinates* result;
				
				if (index < 0 || index >= *((int*) (((System.Byte*) cptr) + 8)))
				    result = (ON_TextureCoordinates*) 0;
				else
				    result = (ON_TextureCoordinates*) ((index * 176) + Handles.Ptr<System.Byte>(*(int*)(((System.Byte*) cptr) + 4)));
				
				if( result == null )
					return null;
				return new OnTextureCoordinates(result, this);
		}
		}
		
		/// <summary>
		/// An empty or negative count gives null; otherwise the result wraps the element at the
		/// base address.
		/// </summary>
		internal virtual unsafe IOnTextureCoordinates iFirst()
		{
			NativeTextureCoordinatesArray* cptr = m_cptr;
			
			ON_TextureCoordinates* result;
			if (*((int*) (((System.Byte*) cptr) + 8)) <= 0)
			    result = (ON_TextureCoordinates*) 0;
			else
			    result = Handles.Ptr<ON_TextureCoordinates>(*(int*)(((System.Byte*) cptr) + 4));
			
			if( result == null )
				return null;
			return new OnTextureCoordinates(result, this);
		}
		IOnTextureCoordinates IArrayOnTextureCoordinates.First()
		{
			return   iFirst();
		}
		
		internal virtual unsafe IOnTextureCoordinates iLast()
		{
			NativeTextureCoordinatesArray* cptr = m_cptr;
			int count = *((int*) (((System.Byte*) cptr) + 8));
			
			ON_TextureCoordinates* result;
			if (count <= 0)
			    result = (ON_TextureCoordinates*) 0;
			else
			    result = (ON_TextureCoordinates*) (Handles.Ptr<System.Byte>(*(int*)(((System.Byte*) cptr) + 4)) + (count * 176 - 176));
			
			if( result == null )
				return null;
			return new OnTextureCoordinates(result, this);
		}
		IOnTextureCoordinates IArrayOnTextureCoordinates.Last()
		{
			return   iLast();
		}
		
		/// <summary>
		/// Needs a writable wrapper and throws ConstException when m_ptr is null, even though it
		/// only reads. A bad index returns null.
		/// </summary>
		public unsafe OnTextureCoordinates this[int index]
		{
			get
			{
				NativeTextureCoordinatesArray* ptr = m_ptr;
				if( ptr == null )
					throw new ConstException("ArrayOnTextureCoordinates", "property_get");
				NativeTextureCoordinatesArray* pThis = ptr;
				
				ON_TextureCoordinates* result;
				
				if (index < 0 || index >= *((int*) (((System.Byte*) pThis) + 8)))
				    result = (ON_TextureCoordinates*) 0;
				else
				    result = (ON_TextureCoordinates*) ((index * 176) + Handles.Ptr<System.Byte>(*(int*)(((System.Byte*) pThis) + 4)));
				
				if( result == null )
					return null;
				return new OnTextureCoordinates(result, false, this);
			}
		}
		
		/// <summary>
		/// Get:  If Count() is &gt; 0, the first object in the array is returned.  
		///       Otherwise null is returned.
		/// </summary>
		public unsafe OnTextureCoordinates First()
		{
			   NativeTextureCoordinatesArray* ptr = m_ptr;
			   if (ptr == null)
			      throw new ConstException("ArrayOnTextureCoordinates", "First");
			   NativeTextureCoordinatesArray* thisptr = ptr;
			   ON_TextureCoordinates* pobj=null;
			   if (*((int*)((byte*)thisptr + 8)) > 0)
			   {
			      pobj = Handles.Ptr<ON_TextureCoordinates>(*(int*)((byte*)thisptr + 4));

			      // Returns null when the base pointer resolves to null, even if the count is
			      // positive.
			      if (pobj==null)return null;
			   }
			   else 
			      return null;

			   return new OnTextureCoordinates(pobj,false,this);
		}
		
		/// <summary>
		/// Get:   If Count() is &gt; 0, the last object in the array is returned  
		///        Otherwise null is returned
		/// </summary>
		public unsafe OnTextureCoordinates Last()
		{
			   NativeTextureCoordinatesArray* ptr = m_ptr;
			   if (ptr == null)
			      throw new ConstException("ArrayOnTextureCoordinates", "Last");
			   NativeTextureCoordinatesArray* thisptr = ptr;
			    int count = *((int*)((byte*)thisptr + 8));
			   ON_TextureCoordinates* pobj=null;
			   if (count > 0)
			   {
			      // Same offset rule as iLast: (count − 1) × 176 bytes past the base.
			      pobj = (ON_TextureCoordinates*)(Handles.Ptr<byte>(*(int*)((byte*)thisptr + 4)) + (count * 176 -176));
			      if (pobj==null)return null;
			   }
			   else 
			      return null;
			   return new OnTextureCoordinates(pobj,false,this);
		}
		
		/// <seealso cref="Insert">
		/// </seealso>
		public unsafe void Append(IOnTextureCoordinates val)
		{	 
			   NativeTextureCoordinatesArray* ptr = m_ptr;
			   if (ptr == null)
			      throw new ConstException("ArrayOnTextureCoordinates", "Append");
			   NativeTextureCoordinatesArray* pConstThis = ptr;
			  // The cast requires the concrete OnTextureCoordinates type: another implementation
			  // throws InvalidCastException, and a null val fails at m_cptr. The element's read
			  // pointer goes to the native append.
			  OnTextureCoordinates csharpVal = (OnTextureCoordinates)val;
			  Module1.Array_ON_TextureCoordinates_Append_const(pConstThis,csharpVal.m_cptr);
		}
		
		/// <seealso cref="Append">
		/// </seealso>
		public unsafe void Insert(int index, IOnTextureCoordinates val)
		{	 
			   NativeTextureCoordinatesArray* ptr = m_ptr;
			   if (ptr == null)
			      throw new ConstException("ArrayOnTextureCoordinates", "Insert");
			   NativeTextureCoordinatesArray* pConstThis = ptr;
			   OnTextureCoordinates csharpVal = (OnTextureCoordinates)val;
			   // The index is not range-checked here, and val follows the same cast rules as in
			   // Append.
			   Module1.Array_ON_TextureCoordinates_Insert_const(pConstThis, index, csharpVal.m_cptr);
		}

		public virtual System.Collections.IEnumerator GetEnumerator()
		{
			return new ArrayOnTextureCoordinatesEnumerator(this);
		}

		/// <summary>
		/// Dispose(true) path. It runs FinalizeNative and then suppresses finalization.
		/// </summary>
		private void DestroyNative()
		{
			FinalizeNative();
			GC.SuppressFinalize(this);
		}

		private unsafe void FinalizeNative()
		{
			NativeTextureCoordinatesArray* ptr = m_ptr;
			// The native destroy and delete run only for an owned, writable pointer, and are
			// skipped when Module1.g_InShutDown is set. Destroy is called before delete on the
			// same pointer.
			if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
			{
				Module1.ON_SimpleArray_Destroy(ptr);
				Module1.delete(ptr);
			}
			// Reset unconditionally, so repeated disposal frees nothing more.
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
		}

		/// <summary>
		/// disposing selects DestroyNative, which adds finalizer suppression. Otherwise only
		/// FinalizeNative runs.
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
