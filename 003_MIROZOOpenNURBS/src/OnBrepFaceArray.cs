using System;
using System.Runtime.InteropServices;
using System.Security;
using System.Collections;
using NurbsArrayEnumerators;

namespace MIROZO.OpenNURBS
{
	/// <summary>
	/// Array of OnBrepFace.
	/// </summary>
	public partial class OnBrepFaceArray : IOnBrepFaceArray, IDisposable
	{
		/// <summary>
		/// m_ptr is the writable pointer and m_cptr the readable one. A null m_ptr marks a
		/// read-only wrapper, and every mutating member throws ConstException when it sees one.
		/// </summary>
		internal unsafe ON_BrepFaceArray* m_ptr;
		internal unsafe ON_BrepFaceArray* m_cptr;
		internal object m_pOwnerObject;
		/// <summary>
		/// When true, this wrapper frees the native array on dispose. It is false whenever some
		/// other object owns the memory.
		/// </summary>
		internal bool m_bDoDelete;

		/// <summary>Initializes a new instance of the OnBrepFaceArray.</summary>
		public unsafe OnBrepFaceArray()
		{
			m_bDoDelete = true;
			// This allocates 16 bytes of raw native storage and then constructs the array in
			// place. If the allocation returns null, both pointers stay null.
			ON_BrepFaceArray* pThis = (ON_BrepFaceArray*)madd(16);
			bool success = false;
			try
			{
				if (pThis != null)
				{
					pThis = ON_BrepFaceArray_instance(pThis);
					success = true;
				}
				else
				{
					pThis = null;
					success = true;
				}
			}
			finally
			{
				// The raw block is freed only if construction threw. On success the wrapper keeps
				// ownership through m_bDoDelete.
				if (!success)
					mfree(pThis);
			}
			m_ptr = pThis;
			m_cptr = pThis;
		}

		/// <exclude/>
		protected unsafe OnBrepFaceArray(ValueType s) { m_ptr = null; m_cptr = null; }

		/// <exclude/>
		internal unsafe OnBrepFaceArray(ON_BrepFaceArray* ptr, object owner) { m_cptr = ptr; m_ptr = null; m_bDoDelete=false; m_pOwnerObject = owner;}

		// This constructor is used internally.
		internal unsafe OnBrepFaceArray(ON_BrepFaceArray* ptr, bool handleDelete)
		{
			m_bDoDelete=handleDelete;
			m_ptr = ptr;
			m_cptr = ptr; 
			m_pOwnerObject = null;
		}

		// This constructor is used internally.
		internal unsafe OnBrepFaceArray(ON_BrepFaceArray* ptr, bool handleDelete, object owner)
		{
			m_bDoDelete=handleDelete;
			m_ptr = ptr;
			m_cptr = ptr; 
			m_pOwnerObject = owner;
		}

		// This is called when something else has assumed our ownership rights
		internal virtual void ReleaseOwnership()
		{
			m_bDoDelete = false;
		}

		/// <summary>
		/// Passing null for ptr while cptr is non-null turns this wrapper read-only.
		/// </summary>
		unsafe internal void SetPointers(ON_BrepFaceArray* cptr, ON_BrepFaceArray* ptr)
		{
			m_cptr = cptr;
			m_ptr = ptr;
		}

		/// <exclude/>
		protected void SetDoDeleteFlag(bool on)
		{
			m_bDoDelete=on;
		}
		
		/// <exclude/>
		unsafe protected bool SetNativePointers(IntPtr ptr, bool bConstOnly)
		{
			// Only want to do this in a constructor if no native pointer has
			// been assigned already.
			if (null != m_cptr || null!=m_ptr)
				// Already have a valid pointer
				return false;
			if (ptr == System.IntPtr.Zero)
				// Sorry, but you can't pass a NULL pointer here.
				return false;
			// The const pointer is always set. The writable pointer is set only when bConstOnly is
			// false.
			m_cptr = (ON_BrepFaceArray*)(ptr.ToPointer());
			if( !bConstOnly )
				m_ptr = (ON_BrepFaceArray*)(ptr.ToPointer());
			return true;
		}

		/// <exclude/>
		protected void SetOwnerReference(object owner)
		{
			m_pOwnerObject = owner;
		}

		/// <summary>
		/// For use by drawing code, etc. where being passed
		/// a reference break initity.
		/// </summary>
		unsafe public IntPtr InternalPointer
		{
			get
			{
				// This returns the const pointer, so a read-only wrapper still yields a usable
				// address.
				IntPtr p = new IntPtr(m_cptr);
				return p;
			}
		}

		// Wraps an existing native array
		unsafe public static OnBrepFaceArray WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
		{
			if (ptr == System.IntPtr.Zero)
				return null;
			// A const wrapper never deletes the array, whatever doDelete says, and has no writable
			// pointer.
			if (isConst)
			{
				OnBrepFaceArray tmp = new OnBrepFaceArray((ON_BrepFaceArray*)ptr.ToPointer(), owner);
				return tmp;
			}
			else
			{
				OnBrepFaceArray tmp = new OnBrepFaceArray((ON_BrepFaceArray*)ptr.ToPointer(), doDelete, owner);
				return tmp;
			}
		}

		// Wraps an existing native array
		unsafe public static OnBrepFaceArray WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
		{
			if (ptr == System.IntPtr.Zero)
				return null;
			if (isConst)
			{
				OnBrepFaceArray tmp = new OnBrepFaceArray((ON_BrepFaceArray*)ptr.ToPointer(), null);
				return tmp;
			}
			else
			{
				OnBrepFaceArray tmp = new OnBrepFaceArray((ON_BrepFaceArray*)ptr.ToPointer(), doDelete, null);
				return tmp;
			}
		}




		/// <summary>
		/// Number of faces in array.
		/// </summary>
		public unsafe int m_count
		{
			// There is no null check, so reading this on a wrapper without a native pointer
			// dereferences null.
			get { return m_cptr->M_count; }
		}
		/// <summary>
		/// Allocated array capacity in faces.
		/// </summary>
		public unsafe int m_capacity
		{
			get { return m_cptr->M_capacity; }
		}


  
		/// <summary>
		/// <para>Set m_count = 0, m_capacity = 0 and m_a = null
		/// without freeing memory.</para>
		/// <para>You should use Empty() instead.</para>
		/// </summary>
		public unsafe void EmergencyDestroy()
		{
			ON_BrepFaceArray* p = m_ptr;
			if( null == p) { throw new ConstException("OnBrepFaceArray", "EmergencyDestroy"); }
  
			// This drops the buffer without freeing it. Whatever memory M_a pointed to is leaked
			// unless another owner holds it.
			p->M_count = 0;
			p->M_capacity = 0;
			p->M_a = null;
		}


		/// <summary>
		/// Number of faces in arrary.
		/// </summary>
		public unsafe int Count()
		{
			return m_cptr->M_count;
		}


		/// <summary>
		/// Current array capacity.
		/// </summary>
		public unsafe int Capacity()
		{
			return m_cptr->M_capacity;
		}


		/// <summary>
		/// Get size of the memory block in bytes used by the array.
		/// </summary>
		public unsafe uint SizeOfArray()
		{
			// The byte size is capacity times a fixed element size of 176. For example, a capacity
			// of 10 gives 1760. It ignores the count.
			return (uint)(m_cptr->M_capacity * 176);
		}



		/// <summary>
		/// Remove the indexth element and shift what remains down
		/// one index.
		/// </summary>
		public virtual unsafe void Remove(int index)
		{
			ON_BrepFaceArray* p = m_ptr;
			if( null == p) { throw new ConstException("OnBrepFaceArray", "Remove"); }
 
			ON_BrepFaceArray_Remove1(p, index);
		}

		/// <summary>
		/// Remove the last element.
		/// </summary>
		public unsafe void Remove()
		{
			ON_BrepFaceArray* p = m_ptr;
			if( null == p) { throw new ConstException("OnBrepFaceArray", "Remove"); }
			// On an empty array this passes -1 to the native remove.
			ON_BrepFaceArray_Remove1(p, (p->M_count-1));
		}

		/// <summary>
		/// m_count = 0, 
		/// </summary>
		public unsafe void Empty()
		{
			ON_BrepFaceArray* p = m_ptr;
			if( null == p) { throw new ConstException("OnBrepFaceArray", "Empty"); }
 
			ON_BrepFaceArray_Empty(p);
		}
 
		/// <summary>
		/// Reverse the order of the faces
		/// </summary>
		public unsafe void Reverse()
		{
			ON_BrepFaceArray* p = m_ptr;
			if( null == p) { throw new ConstException("OnBrepFaceArray", "Reverse"); }
 
			ON_BrepFaceArray_Reverse(p);
		}
 
		/// <summary>
		/// Swap the i-th and j-th faces.
		/// </summary>
  
		public unsafe void Swap(int index0, int index1)
		{
			ON_BrepFaceArray* p = m_ptr;
			if( null == p) { throw new ConstException("OnBrepFaceArray", "Swap"); }
 
			ON_BrepFaceArray_Swap(p, index0, index1);
		}
 
		/// <summary>
		/// set memory to zeros
		/// </summary>
		public unsafe void Zero()
		{
			ON_BrepFaceArray* p = m_ptr;
			if( null == p) { throw new ConstException("OnBrepFaceArray", "Zero"); }
 
			ON_BrepFaceArray_Zero(p);
		}
  
		/// <summary>
		/// increase capacity
		/// </summary>
		public unsafe void Reserve(int capacity)
		{
			ON_BrepFaceArray* p = m_ptr;
			if( null == p) { throw new ConstException("OnBrepFaceArray", "Reserve"); }
  
			// Reserve only grows the array. A smaller request leaves the capacity unchanged.
			if( (p->M_capacity) < capacity ) 
			{
				ON_BrepFaceArray_SetCapacity(p, capacity);
			}
		}

		/// <summary>
		/// Set capacity = Count()
		/// </summary>
		public unsafe void Shrink()
		{
			ON_BrepFaceArray* p = m_ptr;
			if( null == p) { throw new ConstException("OnBrepFaceArray", "Shrink"); }
			ON_BrepFaceArray_SetCapacity(p, p->M_count);
		}

		/// <summary>
		/// Set capacity = 0
		/// </summary>
		public unsafe void Destroy()
		{
			ON_BrepFaceArray* p = m_ptr;
			if( null == p) { throw new ConstException("OnBrepFaceArray", "Destroy"); }
			ON_BrepFaceArray_SetCapacity(p, 0);
		}
 
		/// <summary>
		/// Sets the count if it lies within the capacity.
		/// </summary>
		public unsafe void SetCount(int count)
		{
			ON_BrepFaceArray* p = m_ptr;
			if( null == p) { throw new ConstException("OnBrepFaceArray", "SetCount"); }
  
			// An out-of-range count is ignored silently. Growing the count this way exposes slots
			// that were never appended.
			if( count >= 0 && count <= p->M_capacity)
				p->M_count = count;
		}
  
		/// <summary>
		/// Set the capacity
		/// </summary>
		public unsafe void SetCapacity(int capacity)
		{
			ON_BrepFaceArray* p = m_ptr;
			if( null == p) { throw new ConstException("OnBrepFaceArray", "SetCapacity"); }
			ON_BrepFaceArray_SetCapacity(p, capacity);
		}



		#region IOnBrepFaceArray Members

        unsafe IOnBrepFace IOnBrepFaceArray.this[int index]
        {
            get
            {
                ON_BrepFaceArray* p = m_cptr;

                // An out-of-range index returns null instead of throwing.
                if (index < 0 || index >= p->M_count) { return null; }

                ON_BrepFace* item = p->M_a + index;
                if (null == item) { return null; }
                // This goes through the const pointer, so it also works on read-only wrappers. The
                // wrapper passes itself as owner to keep the array referenced while the element is
                // in use.
                return new OnBrepFace(item, this);
            }
        }

		internal virtual unsafe IOnBrepFace iFirst()
		{
			ON_BrepFaceArray* p = m_cptr;

			if(p->M_count <= 0)
				return null;

		    ON_BrepFace* item = p->M_a;
			if( null == item ) return null;
			return new OnBrepFace(item, this);
		}
		IOnBrepFace IOnBrepFaceArray.First()
		{
			return iFirst();
		}

		internal virtual unsafe IOnBrepFace iLast()
		{
			ON_BrepFaceArray* p = m_cptr;
			int count = p->M_count;
			if( count <= 0)
				return null;
			ON_BrepFace* item = p->M_a + count - 1;
			if( null == item) return null;
			return new OnBrepFace(item, this);
		}
		IOnBrepFace IOnBrepFaceArray.Last()
		{
			return iLast();
		}

        public unsafe OnBrepFace this[int index]
        {
            get
            {
                // Unlike the interface indexer, this one requires a writable wrapper and throws on
                // a const one.
                ON_BrepFaceArray* p = m_ptr;
                if (null == p) { throw new ConstException("OnBrepFaceArray", "property_get"); }

                if (index < 0 || index >= p->M_count) { return null; }

                ON_BrepFace* item = p->M_a + index;
                if (null == item) { return null; }
                // The element wraps memory inside the array. It is invalidated by any later call
                // that reallocates, such as Append, Insert or SetCapacity.
                return new OnBrepFace(item, false, this);
            }

            set
            {
                ON_BrepFaceArray* p = m_ptr;
                if (null == p) { throw new ConstException("OnBrepFaceArray", "property_set"); }

                // Writes to an out-of-range index are dropped silently.
                if (index < 0 || index >= p->M_count) { return; }

                ON_BrepFace* item = p->M_a + index;
                if (null == item) { return; }
                // This copies value into the existing slot through the element's assignment
                // operator. A null value throws NullReferenceException.
                ON_BrepFace_operatoreq(item, value.m_cptr);
            }
        }

        /// <summary>
        /// Gets the first element in this OnBrepFaceArray.
        /// </summary>
        public unsafe OnBrepFace First()
		{
			ON_BrepFaceArray* p = m_ptr;
			if( null == p) { throw new ConstException("OnBrepFaceArray", "First"); }

			if(p->M_count <= 0)
				return null;
		    ON_BrepFace* item = p->M_a;
			if( null == item ) return null;
			return new OnBrepFace(item, false, this);
		}

		/// <summary>
		/// Gets the last element in this OnBrepFaceArray.
		/// </summary>
		public unsafe OnBrepFace Last()
		{
			ON_BrepFaceArray* p = m_ptr;
			if( null == p) { throw new ConstException("OnBrepFaceArray", "Last"); }

			int count;
			count = p->M_count;
			if( count <= 0)
				return null;
			ON_BrepFace* item = p->M_a + count - 1;
			if( null == item) return null;
			return new OnBrepFace(item, false, this);
		}



		/// <summary>
		/// Grow array if necessary and append a copy of the given face to the end of the
		/// array.
		/// </summary>
		public unsafe void Append(IOnBrepFace val)
		{
			ON_BrepFaceArray* p = m_ptr;
			if( null == p) { throw new ConstException("OnBrepFaceArray", "Append"); }

			// The cast throws InvalidCastException for any IOnBrepFace that is not an OnBrepFace.
			// A null val throws NullReferenceException.
			ON_BrepFace* val_ptr = ((OnBrepFace)val).m_cptr;
 
			// The element is appended by copying its bytes.
			ON_BrepFaceArray_MemCopyAppend1(p, val_ptr);
		}

		/// <summary>
		/// Grow array if necessary and insert a copy of the given face.
		/// </summary>
		public unsafe void Insert(int index, IOnBrepFace val)
		{
			ON_BrepFaceArray* p = m_ptr;
			if( null == p) { throw new ConstException("OnBrepFaceArray", "Insert"); }
			ON_BrepFace* val_ptr = ((OnBrepFace)val).m_cptr;
 
			ON_BrepFaceArray_MemCopyInsert1(p, index, val_ptr);
		}




		/// <summary>
		/// Used to iterate through array
		/// </summary>
		public virtual System.Collections.IEnumerator GetEnumerator()
		{
			return new BrepFaceArrayEnumerator(this);
		}
		#endregion

		#region IO functions
		/// <summary>
		/// Reads the array from a binary archive.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Read(ref OnBinaryArchive archive)
		{
			ON_BrepFaceArray* ptr = m_ptr;
			if( null == ptr) { throw new ConstException("OnBrepFaceArray", "Read"); }
			ON_BinaryArchive* pArchive = archive.m_ptr;
			
			// The native result is compared with 1, so any other value reports failure.
			return 1 == ON_BrepFaceArray_Read(ptr, pArchive);
		}

		/// <summary>
		/// Writes the array to a binary archive.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Write(ref OnBinaryArchive archive)
		{
			ON_BinaryArchive* pArchive = archive.m_ptr;
			
			// Writing needs only the const pointer, so read-only wrappers can be written.
			return 1 == ON_BrepFaceArray_Write(m_cptr, pArchive);
		}
		#endregion

		#region SizeOf function
		/// <summary>
		/// Returns the amount of memory that, if used by the memory manager, would
		/// be allocated when this object is created.
		/// </summary>
		public unsafe uint SizeOf()
		{
			return ON_BrepFaceArray_SizeOf(m_cptr);
		}
		#endregion
 

		// Standard IDispose implementation...
		// If you are going to override this class, make sure that you call
		// the base class's Dispose Method.
		private void destructor()
		{
			notdestructor();
			GC.SuppressFinalize(this);
		}

		private unsafe void notdestructor()
		{
			ON_BrepFaceArray* ptr = m_ptr;
			if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
			{
				Module1.ON_SimpleArray_Destroy(ptr);
				Module1.delete(ptr);
			}
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
		}

		protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
		{
			if (disposing)
			{ // Dispose of any other objects we may be holding on the managed side.
				// An explicit Dispose runs destructor, and finalization runs notdestructor.
				destructor();
			}
			else
			{
				notdestructor();
			}
		}

		/// <summary>Cleans up unmanaged resources held by this OnBrepFaceArray.</summary>
		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}
	}
}
