/*
 * Wraps a native growable array of transforms in a managed class holding a read pointer,
 * ConstPointer, and a write pointer, m_ptr, to one native block. Read-only wrappers keep m_ptr
 * null, so members that change the array or hand out writable element wrappers throw
 * ConstException. Elements come out as OnXform objects built on a pointer into the native buffer
 * with this wrapper, or as ValueTypes.Xform values through the get-only ValueAt indexer. Dispose
 * or the finalizer deletes the block only when m_ptr is set, m_bDoDelete is on and shutdown has
 * not started.
 */
using System;
using System.Collections;

namespace MIROZO.OpenNURBS
{
	public unsafe partial class ArrayOnXform : MIROZO.OpenNURBS.IArrayOnXform, System.IDisposable
	{
		/// <summary>
		/// Null for read-only wrappers; each writing member checks it first.
		/// </summary>
		internal NativeXformArray* m_ptr;

		internal NativeXformArray* ConstPointer;

		/// <summary>
		/// Kept only as a reference; nothing in this class reads it.
		/// </summary>
		internal object m_pOwnerObject;

		internal bool m_bDoDelete;

		/// <summary>
		/// Allocates a new native block and takes ownership by passing true.
		/// </summary>
		public ArrayOnXform() : this((NativeXformArray*)Module1.@new(16u), true, null) { }

		/// <summary>
		/// Both pointers start null and m_bDoDelete false; a derived class must set pointers
		/// through SetNativePointers before reads.
		/// </summary>
		protected ArrayOnXform(System.ValueType s)
		{
			m_ptr = null;
			ConstPointer = null;
		}

		/// <summary>
		/// Read-only wrap that can never delete the block.
		/// </summary>
		internal ArrayOnXform(NativeXformArray* ptr, object owner)
		{
			ConstPointer = ptr;
			m_ptr = null;
			m_bDoDelete = false;
			m_pOwnerObject = owner;
		}

		internal ArrayOnXform(NativeXformArray* ptr, bool handleDelete)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			ConstPointer = ptr;
			m_pOwnerObject = null;
		}

		internal ArrayOnXform(NativeXformArray* ptr, bool handleDelete, object owner)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			ConstPointer = ptr;
			m_pOwnerObject = owner;
		}

		/// <summary>
		/// Falls through to DisposeNonNative, which frees the block when owned.
		/// </summary>
		~ArrayOnXform()
		{
			this.Dispose(false);
		}

		/// <summary>
		/// Disposal then only clears the pointers and leaves the block alive.
		/// </summary>
		internal virtual void ReleaseOwnership()
		{
			m_bDoDelete = false;
		}

		internal void SetPointers(NativeXformArray* cptr, NativeXformArray* ptr)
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
			// Accepts a pointer only when neither pointer is set and ptr is nonzero; bConstOnly
			// keeps the wrapper read-only.
			if ((ConstPointer == null) && (m_ptr == null) && (ptr != System.IntPtr.Zero))
			{
				ConstPointer = (NativeXformArray*)ptr;
				if (!(bConstOnly))
				{
					m_ptr = (NativeXformArray*)ptr;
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
		/// Returns null for a zero pointer. When isConst is set, doDelete is dropped.
		/// </summary>
		public static ArrayOnXform WrapNativePointer(
			System.IntPtr ptr,
			bool isConst,
			bool doDelete,
			object owner
			)
		{
			if (ptr == System.IntPtr.Zero) return null;
			if (isConst)
				return new ArrayOnXform((NativeXformArray*)ptr, owner);
			return new ArrayOnXform((NativeXformArray*)ptr, doDelete, owner);
		}

		public static ArrayOnXform WrapNativePointer(
			System.IntPtr ptr,
			bool isConst,
			bool doDelete
			)
		{
			if (ptr == System.IntPtr.Zero) return null;
			if (isConst)
				return new ArrayOnXform((NativeXformArray*)ptr, null);
			return new ArrayOnXform((NativeXformArray*)ptr, doDelete, null);
		}

		/// <summary>
		/// No null check on ConstPointer, so these fail after Dispose.
		/// </summary>
		public int m_count { get { return ConstPointer->m_count; } }
		public int m_capacity { get { return ConstPointer->m_capacity; } }

		public void EmergencyDestroy()
		{
			NativeXformArray* pThis = m_ptr;
			// Resets count, capacity and element pointer without any release call here.
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnXform", "EmergencyDestroy");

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
			NativeXformArray* pThis = ConstPointer;
			// Capacity times 128; a capacity of 3 gives 384.
			return (uint)(pThis->m_capacity * 128);
		}
		public void Reverse()
		{
			NativeXformArray* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnXform", "Reverse");
			NativeXformArray.Reverse(pThis);
		}
		public void Reserve(int capacity)
		{
			NativeXformArray* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnXform", "Reserve");
			// Grows only; a smaller request is ignored.
			if (pThis->m_capacity < capacity)
				NativeXformArray.SetCapacity(pThis, capacity);
		}
		public void Shrink()
		{
			NativeXformArray* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnXform", "Shrink");
			// Trims capacity to the count: 2 elements in 16 slots leaves capacity 2.
			NativeXformArray.SetCapacity(pThis, pThis->m_count);
		}
		public void SetCount(int count)
		{
			NativeXformArray* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnXform", "SetCount");
			// Requests below zero or above capacity are ignored silently.
			if (count >= 0 && count <= pThis->m_capacity)
				pThis->m_count = count;
		}
		public void SetCapacity(int capacity)
		{
			NativeXformArray* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnXform", "SetCapacity");
			NativeXformArray.SetCapacity(pThis, capacity);
		}
		/// <summary>
		/// Reads through ConstPointer, so it works on read-only wrappers; out-of-range indexes
		/// yield null.
		/// </summary>
		internal MIROZO.OpenNURBS.IOnXform get_iDefault(int index)
		{
			NativeXformArray* pThis = ConstPointer;
			ON_Xform* rc = null;
			if (index >= 0 && index < pThis->m_count)
			{
				rc = pThis->m_a + index;
				if (rc != null)
				{
					MIROZO.OpenNURBS.IOnXform result = new MIROZO.OpenNURBS.OnXform(rc, this);
					return result;
				}
			}
			return null;
		}

		internal virtual MIROZO.OpenNURBS.IOnXform iFirst()
		{
			NativeXformArray* pThis = ConstPointer;
			ON_Xform* rc = null;
			if (pThis->m_count > 0)
			{
				rc = pThis->m_a;
				if (rc != null)
				{
					MIROZO.OpenNURBS.IOnXform result = new MIROZO.OpenNURBS.OnXform(rc, this);
					return result;
				}
			}
			return null;
		}

		/// <summary>
		/// Interface First uses the read pointer, while the public First needs m_ptr.
		/// </summary>
		MIROZO.OpenNURBS.IOnXform MIROZO.OpenNURBS.IArrayOnXform.First()
		{
			return iFirst();
		}

		internal virtual MIROZO.OpenNURBS.IOnXform iLast()
		{
			NativeXformArray* pThis = ConstPointer;
			ON_Xform* rc = null;
			int count = pThis->m_count;
			if (count > 0)
			{
				rc = pThis->m_a + count - 1;
				if (rc != null)
				{
					MIROZO.OpenNURBS.IOnXform result = new MIROZO.OpenNURBS.OnXform(rc, this);
					return result;
				}
			}
			return null;
		}

		MIROZO.OpenNURBS.IOnXform MIROZO.OpenNURBS.IArrayOnXform.Last()
		{
			return iLast();
		}

		/// <summary>
		/// Throws ConstException on a read-only wrapper even though it only reads; out-of-range
		/// returns null.
		/// </summary>
		public OnXform get_Item(int index)
		{
			NativeXformArray* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnXform", "property_get");

			ON_Xform* rc = null;
			if (index >= 0 && index < pThis->m_count)
			{
				rc = pThis->m_a + index;
				if (rc != null)
				{
					OnXform result = new OnXform(rc, false, this);
					return result;
				}
			}
			return null;
		}
		public OnXform First()
		{
			NativeXformArray* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnXform", "First");

			ON_Xform* rc = null;
			if (pThis->m_count > 0)
			{
				rc = pThis->m_a;
				if (rc != null)
				{
					OnXform result = new OnXform(rc, false, this);
					return result;
				}
			}
			return null;
		}
		public OnXform Last()
		{
			NativeXformArray* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnXform", "Last");

			ON_Xform* rc = null;
			int count = pThis->m_count;
			if (count > 0)
			{
				rc = pThis->m_a + count - 1;
				if (rc != null)
				{
					OnXform result = new OnXform(rc, false, this);
					return result;
				}
			}
			return null;
		}
		public void Append(MIROZO.OpenNURBS.IOnXform val)
		{
			NativeXformArray* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnXform", "Append");
			// Throws InvalidCastException for another IOnXform implementation and
			// NullReferenceException for null.
			OnXform OnXform_val = (OnXform)val;
			NativeXformArray.Append(pThis, OnXform_val.m_cptr);
		}
		public void Insert(int index, MIROZO.OpenNURBS.IOnXform val)
		{
			NativeXformArray* pThis = m_ptr;
			if (pThis == (null)) throw new MIROZO.OpenNURBS.ConstException("ArrayOnXform", "Insert");
			OnXform OnXform_val = (OnXform)val;
			NativeXformArray.Insert(pThis, index, OnXform_val.m_cptr);
		}

		public virtual System.Collections.IEnumerator GetEnumerator()
		{
			// Enumeration goes through TransformArrayEnumerator built on this wrapper.
			return new NurbsArrayEnumerators.TransformArrayEnumerator(this);
		}


		/// <summary>
		/// Get-only; the value is built from the element pointer, and indexes outside 0..count-1
		/// throw IndexOutOfRangeException.
		/// </summary>
		[System.Runtime.CompilerServices.IndexerNameAttribute("ValueAt")]
		public MIROZO.OpenNURBS.ValueTypes.Xform this[int index]
		{
			get
			{
				NativeXformArray* pThis = ConstPointer;
				ON_Xform* rc = null;
				if (index >= 0 && index < pThis->m_count)
				{
					rc = pThis->m_a + index;
					if (rc != null)
					{
						MIROZO.OpenNURBS.ValueTypes.Xform result = new MIROZO.OpenNURBS.ValueTypes.Xform(rc);
						return result;
					}
				}
				throw (new System.IndexOutOfRangeException());
			}
		}
		private void DisposeNative()
		{
			DisposeNonNative();
			GC.SuppressFinalize(this);
		}

		/// <summary>
		/// Frees only an owned, writable block outside shutdown, then clears both pointers so
		/// repeated disposal does nothing.
		/// </summary>
		private unsafe void DisposeNonNative()
		{
			NativeXformArray* ptr = m_ptr;
			if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
			{
				Module1.ON_SimpleArray_Destroy(ptr);
				Module1.delete(ptr);
			}
			m_bDoDelete = false;
			m_ptr = null;
			ConstPointer = null;
		}

		/// <summary>
		/// true comes from Dispose and also suppresses finalization; false comes from the
		/// finalizer.
		/// </summary>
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
