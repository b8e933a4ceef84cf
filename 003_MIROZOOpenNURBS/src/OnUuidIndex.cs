/*
 * Wraps a native ON_UuidIndex, a 16-byte UUID followed by an int, with the same two-pointer scheme
 * as the other wrappers. m_cptr serves reads and m_ptr serves writes, and a null m_ptr makes Index
 * read-only. There is no public constructor, so instances come from WrapNativePointer, the
 * internal constructors, or a derived class that attaches memory through SetNativePointers. Id can
 * only be read, as a System.Guid value, and Dispose deletes the block only when this wrapper owns
 * a writable pointer.
 */
using System;
using System.Runtime.InteropServices;
namespace MIROZO.OpenNURBS
{
	// ON_UuidIndex
	//
	// DESCRIPTION:
	//   Holds a UUID and an int
	public class OnUuidIndex : IOnUuidIndex, IDisposable 
	{
		#region members
		internal unsafe ON_UuidIndex* m_ptr;
		internal unsafe ON_UuidIndex* m_cptr;
		internal object m_pOwnerObject;
		internal bool m_bDoDelete;
		#endregion

		/// <summary>
		/// Leaves both pointers null and m_bDoDelete false, for a derived class to fill in later
		/// through SetNativePointers.
		/// </summary>
		protected unsafe OnUuidIndex(ValueType s)
		{
			this.m_ptr = null;
			this.m_cptr = null;
		}
		
		/// <summary>
		/// Read-only view: the Index setter throws and the wrapper never frees the block.
		/// </summary>
		internal unsafe OnUuidIndex(ON_UuidIndex* ptr, object owner)
		{
			this.m_cptr = ptr;
			this.m_ptr = null;
			this.m_bDoDelete = false;
			this.m_pOwnerObject = owner;
		}
		
		internal unsafe OnUuidIndex(ON_UuidIndex* ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool handleDelete)
		{
			this.m_bDoDelete = handleDelete;
			this.m_ptr = ptr;
			this.m_cptr = ptr;
			this.m_pOwnerObject = null;
		}
		
		internal unsafe OnUuidIndex(ON_UuidIndex* ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool handleDelete, object owner)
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
		
		internal unsafe void SetPointers(ON_UuidIndex* cptr, ON_UuidIndex* ptr)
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
			// Attaches only when both pointers are still null and ptr is non-zero; with bConstOnly
			// true, only m_cptr is set.
			if (null == this.m_cptr && null == this.m_ptr && !(ptr == System.IntPtr.Zero))
			{
				this.m_cptr = (ON_UuidIndex*) ptr.ToPointer();
				if (!bConstOnly)
				{
					this.m_ptr = (ON_UuidIndex*) ptr.ToPointer();
				}
				return true;
			}
			return false;
		}
		
		protected void SetOwnerReference(object owner)
		{
			this.m_pOwnerObject = owner;
		}
		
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
			ON_UuidIndex* ptr = this.m_ptr;
			// Nothing is freed for a read-only view, for an unowned block, or while
			// Module1.g_InShutDown is set.
			if (ptr != null && this.m_bDoDelete && !Module1.g_InShutDown)
			{
				Module1.delete((void*) ptr);
			}
			this.m_bDoDelete = false;
			this.m_ptr = null;
			this.m_cptr = null;
			System.GC.SuppressFinalize(this);
		}
		
		private unsafe void FinalizeNative()
		{
			ON_UuidIndex* ptr = this.m_ptr;
			if (ptr != null && this.m_bDoDelete && !Module1.g_InShutDown)
			{
				Module1.delete((void*) ptr);
			}
			this.m_bDoDelete = false;
			this.m_ptr = null;
			this.m_cptr = null;
		}
		
		public static unsafe OnUuidIndex WrapNativePointer(System.IntPtr ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool isConst, [MarshalAsAttribute(UnmanagedType.U1)] bool doDelete, object owner)
		{
			if (ptr == System.IntPtr.Zero)
			{
				return null;
			}
			if (isConst)
			{
				return new OnUuidIndex((ON_UuidIndex*) ptr.ToPointer(), owner);
			}
			return new OnUuidIndex((ON_UuidIndex*) ptr.ToPointer(), doDelete, owner);
		}
		
		public static unsafe OnUuidIndex WrapNativePointer(System.IntPtr ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool isConst, [MarshalAsAttribute(UnmanagedType.U1)] bool doDelete)
		{
			if (ptr == System.IntPtr.Zero)
			{
				return null;
			}
			if (isConst)
			{
				return new OnUuidIndex((ON_UuidIndex*) ptr.ToPointer(), null);
			}
			return new OnUuidIndex((ON_UuidIndex*) ptr.ToPointer(), doDelete, null);
		}
		
		public unsafe System.Guid Id
		{
			get
			{
				// Converts the UUID at the start of the block into a managed Guid; the property
				// has no setter.
				return Module1.CopyFromON_UUID((_GUID*) (this.m_cptr + 0));
			}
		}
		
		public unsafe int Index
		{
			get
			{
				// Reads the int just past the 16-byte UUID.
				return *((int*) ((nint) this.m_cptr + 16));
			}
			set
			{
				ON_UuidIndex* ptr = this.m_ptr;
				if (null == ptr)
				{
					// The exception text names the field m_i, not Index.
					throw new ConstException("OnUuidIndex", "property_m_i");
				}
				*((int*) ((nint) ((void*) ptr) + (nint) 16)) = value;
			}
		}
		
		#region IDisposable implementation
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
