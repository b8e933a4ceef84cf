/*
 * Wraps a native ON_COMPONENT_INDEX, an 8-byte block holding a type code and an index, and works
 * on it through two pointers. m_cptr serves every read and m_ptr every write, so a wrapper whose
 * m_ptr is null is read-only, and its setters, Set and UnSet throw ConstException. The public
 * constructors allocate and own a fresh block, while the internal constructors and
 * WrapNativePointer adopt an existing one and take ownership only when told to. Comparisons and
 * the Is...ComponentIndex queries pass the const pointers on to Module1 functions. Dispose frees
 * the block only when this wrapper owns a writable pointer.
 */
using System;
using System.Runtime.InteropServices;
namespace MIROZO.OpenNURBS
{
	// ON_COMPONENT_INDEX
	//
	// DESCRIPTION:
	//   Holds the type and index of a subobject.
	//   This information can uniquely identify a point, mesh, curve,
	//   surface, face, edge, vertex, etc. in a model. Be sure
	//   to reference the type field to determine if the index
	//   applies to an ON_MeshComponent, an ON_BrepComponent, etc.
	public class OnCOMPONENT_INDEX : IOnCOMPONENT_INDEX,  IDisposable 
	{
		#region members
		/// <summary>
		/// Writable pointer; null marks a read-only view.
		/// </summary>
		internal unsafe ON_COMPONENT_INDEX* m_ptr;
		internal unsafe ON_COMPONENT_INDEX* m_cptr;
		/// <summary>
		/// Stored only as a reference, so the object it names stays reachable while this wrapper
		/// is.
		/// </summary>
		internal object m_pOwnerObject;
		/// <summary>
		/// When true, DisposeNative deletes the block that m_ptr points to.
		/// </summary>
		internal bool m_bDoDelete;
		#endregion

		public unsafe OnCOMPONENT_INDEX(IOnCOMPONENT_INDEX.TYPE type, int index)
		{
			m_bDoDelete = true;
			ON_COMPONENT_INDEX* ptr;
			// 8 bytes fits the two 4-byte fields that m_type reads at offset 0 and m_index reads
			// at offset 4.
			ON_COMPONENT_INDEX*  ptr2 = (ON_COMPONENT_INDEX*) Module1.@new(8u);
			// flag ends true on both branches, so the finally block deletes ptr2 only when
			// ON_COMPONENT_INDEX_New throws, and the raw allocation does not leak.
			bool flag = false;
			try
			{
				if (ptr2 != null)
				{
					ptr = Module1.ON_COMPONENT_INDEX_New(ptr2, (ON_COMPONENT_INDEX.TYPE) type, index);
					flag = true;
				}
				else
				{
					// An allocation that returned null leaves both pointers null instead of
					// throwing.
					ptr = null;
					flag = true;
				}
			}
			finally
			{
				if (!flag)
				{
					Module1.delete((void*) ptr2);
				}
			}
			this.m_ptr = ptr;
			this.m_cptr = ptr;
		}
		
		public unsafe OnCOMPONENT_INDEX()
		{
			m_bDoDelete = true;
			ON_COMPONENT_INDEX* ptr;
			ON_COMPONENT_INDEX* ptr2 = (ON_COMPONENT_INDEX*) Module1.@new(8u);
			bool flag = false;
			try
			{
				if (ptr2 != null)
				{
					ptr = Module1.ON_COMPONENT_INDEX_New(ptr2);
					flag = true;
				}
				else
				{
					ptr = null;
					flag = true;
				}
			}
			finally
			{
				if (!flag)
				{
					Module1.delete((void*) ptr2);
				}
			}
			this.m_ptr = ptr;
			this.m_cptr = ptr;
		}
		
		/// <summary>
		/// Leaves both pointers null and m_bDoDelete false, so a derived class can attach memory
		/// later through SetNativePointers.
		/// </summary>
		protected unsafe OnCOMPONENT_INDEX(ValueType s)
		{
			this.m_ptr = null;
			this.m_cptr = null;
		}
		
		/// <summary>
		/// Read-only view: m_ptr stays null so every write throws, and this wrapper never frees the
		/// block.
		/// </summary>
		internal unsafe OnCOMPONENT_INDEX(ON_COMPONENT_INDEX* ptr, object owner)
		{
			this.m_cptr = ptr;
			this.m_ptr = null;
			this.m_bDoDelete = false;
			this.m_pOwnerObject = owner;
		}
		
		internal unsafe OnCOMPONENT_INDEX(ON_COMPONENT_INDEX* ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool handleDelete)
		{
			this.m_bDoDelete = handleDelete;
			this.m_ptr = ptr;
			this.m_cptr = ptr;
			this.m_pOwnerObject = null;
		}
		
		internal unsafe OnCOMPONENT_INDEX(ON_COMPONENT_INDEX* ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool handleDelete, object owner)
		{
			this.m_bDoDelete = handleDelete;
			this.m_ptr = ptr;
			this.m_cptr = ptr;
			this.m_pOwnerObject = owner;
		}
		
		internal virtual void ReleaseOwnership()
		{
			this.m_bDoDelete = false;
		}
		
		internal unsafe void SetPointers(ON_COMPONENT_INDEX* cptr, ON_COMPONENT_INDEX* ptr)
		{
			this.m_cptr = cptr;
			this.m_ptr = ptr;
		}
		
		protected void SetDoDeleteFlag([MarshalAsAttribute(UnmanagedType.U1)] bool on)
		{
			this.m_bDoDelete = on;
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool bConstOnly)
		{
			// Succeeds only on an empty wrapper given a non-zero pointer. For example, an instance
			// built with the ValueType constructor and given bConstOnly true gets m_cptr only and
			// stays read-only, while a second call returns false and changes nothing.
			if (null == this.m_cptr && null == this.m_ptr && !(ptr == System.IntPtr.Zero))
			{
				this.m_cptr = (ON_COMPONENT_INDEX*) ptr.ToPointer();
				if (!bConstOnly)
				{
					this.m_ptr = (ON_COMPONENT_INDEX*) ptr.ToPointer();
				}
				return true;
			}
			return false;
		}
		
		protected void SetOwnerReference(object owner)
		{
			this.m_pOwnerObject = owner;
		}
		
		/// <summary>
		/// Returns the const pointer, so it is non-zero even for a read-only view.
		/// </summary>
		public unsafe nint InternalPointer
		{
			get
			{
				System.IntPtr intPtr = new System.IntPtr((void*) this.m_cptr);
				return intPtr;
			}
		}
		
		private unsafe void DisposeNative()
		{
			ON_COMPONENT_INDEX* ptr = this.m_ptr;
			// Memory is released only when a writable pointer exists, this wrapper owns it and
			// Module1.g_InShutDown is not set.
			if (ptr != null && this.m_bDoDelete && !Module1.g_InShutDown)
			{
				Module1.delete((void*) ptr);
			}
			// Clearing both pointers and the flag makes a repeated Dispose a no-op.
			this.m_bDoDelete = false;
			this.m_ptr = null;
			this.m_cptr = null;
			System.GC.SuppressFinalize(this);
		}
		
		private unsafe void FinalizeNative()
		{
			ON_COMPONENT_INDEX* ptr = this.m_ptr;
			if (ptr != null && this.m_bDoDelete && !Module1.g_InShutDown)
			{
				Module1.delete((void*) ptr);
			}
			this.m_bDoDelete = false;
			this.m_ptr = null;
			this.m_cptr = null;
		}
		
		/// <summary>
		/// A null pointer yields null rather than an empty wrapper. With isConst true, doDelete is
		/// ignored, owner is still held, and the result never frees the memory.
		/// </summary>
		public static unsafe OnCOMPONENT_INDEX WrapNativePointer(System.IntPtr ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool isConst, [MarshalAsAttribute(UnmanagedType.U1)] bool doDelete, object owner)
		{
			if (ptr == System.IntPtr.Zero)
			{
				return null;
			}
			if (isConst)
			{
				return new OnCOMPONENT_INDEX((ON_COMPONENT_INDEX*) ptr.ToPointer(), owner);
			}
			return new OnCOMPONENT_INDEX((ON_COMPONENT_INDEX*) ptr.ToPointer(), doDelete, owner);
		}
		
		public static unsafe OnCOMPONENT_INDEX WrapNativePointer(System.IntPtr ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool isConst, [MarshalAsAttribute(UnmanagedType.U1)] bool doDelete)
		{
			if (ptr == System.IntPtr.Zero)
			{
				return null;
			}
			if (isConst)
			{
				return new OnCOMPONENT_INDEX((ON_COMPONENT_INDEX*) ptr.ToPointer(), null);
			}
			return new OnCOMPONENT_INDEX((ON_COMPONENT_INDEX*) ptr.ToPointer(), doDelete, null);
		}
		
		public unsafe IOnCOMPONENT_INDEX.TYPE m_type
		{
			get
			{
				// The type code is the first 4 bytes of the block, read as an int and cast to the
				// enum.
				return (IOnCOMPONENT_INDEX.TYPE) (*((int*) this.m_cptr));
			}
			set
			{
				ON_COMPONENT_INDEX* ptr = this.m_ptr;
				if (null == ptr)
				{
					throw new ConstException("OnCOMPONENT_INDEX", "property_m_type");
				}
				*((int*) ptr) = (int) value;
			}
		}
		
		public unsafe int m_index
		{
			get
			{
				// The index is the int stored 4 bytes past the start, right after the type code.
				return *((int*) ((nint) this.m_cptr + 4));
			}
			set
			{
				ON_COMPONENT_INDEX* ptr = this.m_ptr;
				if (null == ptr)
				{
					throw new ConstException("OnCOMPONENT_INDEX", "property_m_index");
				}
				*((int*) ((nint) ((void*) ptr) + (nint) 4)) = value;
			}
		}
		
		public static IOnCOMPONENT_INDEX.TYPE Type(int i)
		{
			return (IOnCOMPONENT_INDEX.TYPE) Module1.ON_COMPONENT_INDEX_Type(i);
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		public static unsafe bool operator ==(OnCOMPONENT_INDEX arg1, IOnCOMPONENT_INDEX arg2)
		{
			// Casting to object forces a reference check instead of calling this operator again.
			// Both null gives true, one null gives false, and otherwise the native equality test
			// decides.
			if ((object) arg1 == null)
			{
				return arg2 == null;
			}
			if (arg2 != null)
			{
				// The cast requires arg2 to be an OnCOMPONENT_INDEX; any other IOnCOMPONENT_INDEX
				// implementation throws InvalidCastException.
				ON_COMPONENT_INDEX* ptr = ((OnCOMPONENT_INDEX)arg2).m_cptr;
				return Module1.ON_COMPONENT_INDEX_op_Eq(arg1.m_cptr, ptr);
			}
			return false;
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		public static bool operator !=(OnCOMPONENT_INDEX arg1, IOnCOMPONENT_INDEX arg2)
		{
			// Simply the negation of the == result.
			return (byte)(((arg1 == arg2) ? 0 : 1)) != 0;
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		public static unsafe bool operator <(OnCOMPONENT_INDEX arg1, IOnCOMPONENT_INDEX arg2)
		{
			// Unlike ==, the ordering operators make no null checks, so both operands must be
			// non-null OnCOMPONENT_INDEX instances.
			ON_COMPONENT_INDEX* ptr = ((OnCOMPONENT_INDEX)arg2).m_cptr;
			return Module1.ON_COMPONENT_INDEX_op_Lt(arg1.m_cptr, ptr);
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		public static unsafe bool operator <=(OnCOMPONENT_INDEX arg1, IOnCOMPONENT_INDEX arg2)
		{
			ON_COMPONENT_INDEX* ptr = ((OnCOMPONENT_INDEX)arg2).m_cptr;
			return Module1.ON_COMPONENT_INDEX_op_Le(arg1.m_cptr, ptr);
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		public static unsafe bool operator >(OnCOMPONENT_INDEX arg1, IOnCOMPONENT_INDEX arg2)
		{
			ON_COMPONENT_INDEX* ptr = ((OnCOMPONENT_INDEX)arg2).m_cptr;
			return Module1.ON_COMPONENT_INDEX_op_Gt(arg1.m_cptr, ptr);
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		public static unsafe bool operator >=(OnCOMPONENT_INDEX arg1, IOnCOMPONENT_INDEX arg2)
		{
			ON_COMPONENT_INDEX* ptr = ((OnCOMPONENT_INDEX)arg2).m_cptr;
			return Module1.ON_COMPONENT_INDEX_op_Ge(arg1.m_cptr, ptr);
		}
		
		public unsafe void Set(IOnCOMPONENT_INDEX.TYPE type, int index)
		{
			ON_COMPONENT_INDEX* ptr = this.m_ptr;
			if (null == ptr)
			{
				throw new ConstException("OnCOMPONENT_INDEX", "Set");
			}
			// The managed enum value is cast straight to the native type, so the two enums must
			// use the same numbering.
			Module1.ON_COMPONENT_INDEX_Set(ptr, (ON_COMPONENT_INDEX.TYPE) type, index);
		}
		
		public unsafe void UnSet()
		{
			ON_COMPONENT_INDEX* ptr = this.m_ptr;
			if (null == ptr)
			{
				throw new ConstException("OnCOMPONENT_INDEX", "UnSet");
			}
			Module1.ON_COMPONENT_INDEX_UnSet(ptr);
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		public unsafe bool IsSet()
		{
			return Module1.ON_COMPONENT_INDEX_IsSet(this.m_cptr);
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		public unsafe bool IsMeshComponentIndex()
		{
			return Module1.ON_COMPONENT_INDEX_IsMeshComponentIndex(this.m_cptr);
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		public unsafe bool IsBrepComponentIndex()
		{
			return Module1.ON_COMPONENT_INDEX_IsBrepComponentIndex(this.m_cptr);
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		public unsafe bool IsIDefComponentIndex()
		{
			return Module1.ON_COMPONENT_INDEX_IsIDefComponentIndex(this.m_cptr);
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		public unsafe bool IsPolyCurveComponentIndex()
		{
			return Module1.ON_COMPONENT_INDEX_IsPolyCurveComponentIndex(this.m_cptr);
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		public unsafe bool IsGroupMemberComponentIndex()
		{
			return Module1.ON_COMPONENT_INDEX_IsGroupMemberComponentIndex(this.m_cptr);
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		public unsafe bool IsPointCloudComponentIndex()
		{
			return Module1.ON_COMPONENT_INDEX_IsPointCloudComponentIndex(this.m_cptr);
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		public unsafe bool IsAnnotationComponentIndex()
		{
			return Module1.ON_COMPONENT_INDEX_IsAnnotationComponentIndex(this.m_cptr);
		}
		
		#region IDisposable implementation
		/// <summary>
		/// A true disposing value comes from Dispose(), which also suppresses finalization; false
		/// runs FinalizeNative, which skips that call.
		/// </summary>
		protected virtual void Dispose([MarshalAsAttribute(UnmanagedType.U1)] bool disposing)
		{
			if (disposing)
			{
				this.DisposeNative();
				return;
			}
			this.FinalizeNative();
		}
		public void Dispose()
		{
			Dispose(true);
			System.GC.SuppressFinalize(this);
		}
		#endregion
	}
}
