/*
 * Wraps a native ON_CheckSum, a 48-byte block holding a size, a time and eight CRC values, with
 * the same two-pointer scheme as the other wrappers. m_cptr serves reads and m_ptr serves writes,
 * and a null m_ptr makes the object read-only, so Zero, Read, SetFileCheckSum and every setter
 * throw ConstException. The default constructor allocates and owns a fresh block, while the
 * internal constructors and WrapNativePointer adopt an existing one. File checks take either an
 * OnFileHandle, which keeps ownership of its handle, or a file name, and the checks and Write run
 * on the const pointer. A finalizer releases the block for wrappers that are never disposed.
 */
using System;
using System.Runtime.InteropServices;
namespace MIROZO.OpenNURBS
{
	// ON_CheckSum
	public class OnCheckSum : IOnCheckSum,  IDisposable 
	{
		#region members
		internal unsafe ON_CheckSum* m_ptr;
		internal unsafe ON_CheckSum* m_cptr;
		internal object m_pOwnerObject;
		internal bool m_bDoDelete;
		#endregion

		public unsafe OnCheckSum()
		{
			m_bDoDelete = true;
			ON_CheckSum* ptr;
			// 48 bytes matches the offsets used below: m_size at 0, m_time at 8, and the eight
			// 4-byte m_crc entries from 16 to 47.
			ON_CheckSum*  ptr2 = (ON_CheckSum*) Module1.@new(48u);
			// flag ends true on both branches, so the finally block frees ptr2 only if
			// ON_CheckSum_New throws.
			bool flag = false;
			try
			{
				if (ptr2 != null)
				{
					ptr = Module1.ON_CheckSum_New(ptr2);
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
		
		protected unsafe OnCheckSum(ValueType s)
		{
			this.m_ptr = null;
			this.m_cptr = null;
		}
		
		/// <summary>
		/// Read-only view that never frees the block; owner is kept only as a reference.
		/// </summary>
		internal unsafe OnCheckSum(ON_CheckSum* ptr, object owner)
		{
			this.m_cptr = ptr;
			this.m_ptr = null;
			this.m_bDoDelete = false;
			this.m_pOwnerObject = owner;
		}
		
		internal unsafe OnCheckSum(ON_CheckSum* ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool handleDelete)
		{
			this.m_bDoDelete = handleDelete;
			this.m_ptr = ptr;
			this.m_cptr = ptr;
			this.m_pOwnerObject = null;
		}
		
		internal unsafe OnCheckSum(ON_CheckSum* ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool handleDelete, object owner)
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
		
		internal unsafe void SetPointers(ON_CheckSum* cptr, ON_CheckSum* ptr)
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
			if (null == this.m_cptr && null == this.m_ptr && !(ptr == System.IntPtr.Zero))
			{
				this.m_cptr = (ON_CheckSum*) ptr.ToPointer();
				if (!bConstOnly)
				{
					this.m_ptr = (ON_CheckSum*) ptr.ToPointer();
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
			ON_CheckSum* ptr;
			ON_CheckSum* ptr2 = this.m_ptr;
			if (ptr2 != null && this.m_bDoDelete && !Module1.g_InShutDown)
			{
				ptr = ptr2;
				// ON_CheckSum_Destroy runs on the object before the raw delete; removing it would skip that step
				// and free the memory straight away.
				Module1.ON_CheckSum_Destroy(ptr);
				Module1.delete((void*) ptr);
			}
			this.m_bDoDelete = false;
			this.m_ptr = null;
			this.m_cptr = null;
			System.GC.SuppressFinalize(this);
		}
		
		private unsafe void FinalizeNative()
		{
			ON_CheckSum* ptr;
			ON_CheckSum* ptr2 = this.m_ptr;
			// Same conditions as DisposeNative, but without SuppressFinalize, since this runs from
			// the finalizer.
			if (ptr2 != null && this.m_bDoDelete && !Module1.g_InShutDown)
			{
				ptr = ptr2;
				Module1.ON_CheckSum_Destroy(ptr);
				Module1.delete((void*) ptr);
			}
			this.m_bDoDelete = false;
			this.m_ptr = null;
			this.m_cptr = null;
		}
		
		public static unsafe OnCheckSum WrapNativePointer(System.IntPtr ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool isConst, [MarshalAsAttribute(UnmanagedType.U1)] bool doDelete, object owner)
		{
			if (ptr == System.IntPtr.Zero)
			{
				return null;
			}
			if (isConst)
			{
				return new OnCheckSum((ON_CheckSum*) ptr.ToPointer(), owner);
			}
			return new OnCheckSum((ON_CheckSum*) ptr.ToPointer(), doDelete, owner);
		}
		
		public static unsafe OnCheckSum WrapNativePointer(System.IntPtr ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool isConst, [MarshalAsAttribute(UnmanagedType.U1)] bool doDelete)
		{
			if (ptr == System.IntPtr.Zero)
			{
				return null;
			}
			if (isConst)
			{
				return new OnCheckSum((ON_CheckSum*) ptr.ToPointer(), null);
			}
			return new OnCheckSum((ON_CheckSum*) ptr.ToPointer(), doDelete, null);
		}
		
		public unsafe uint m_size
		{
			get
			{
				// The size is stored as a 4-byte int at offset 0 and read back as unsigned, so a
				// stored -1 reads as 4294967295.
				return (uint) (*((int*) this.m_cptr));
			}
			set
			{
				ON_CheckSum* ptr = this.m_ptr;
				if (null == ptr)
				{
					throw new ConstException("OnCheckSum", "property_m_size");
				}
				*((int*) ptr) = (int) value;
			}
		}
		
		public unsafe long m_time
		{
			get
			{
				// An 8-byte value at offset 8; bytes 4 to 7, between m_size and m_time, are not
				// read by any property here.
				return *((long*) ((nint) this.m_cptr + 8));
			}
			set
			{
				ON_CheckSum* ptr = this.m_ptr;
				if (null == ptr)
				{
					throw new ConstException("OnCheckSum", "property_m_time");
				}
				*((long*) ((nint) ptr + 8)) = value;
			}
		}
		
		[System.Runtime.CompilerServices.IndexerName("m_crc")]
		public unsafe uint this[int index1]
		{
			get
			{
				uint result;
				// Casting to uint turns a negative index into a huge value, so one test rejects
				// both -1 and 8. Index 7 reads offset 16 + 7*4 = 44, the last entry.
				if ((uint) index1 <= 7u)
				{
					result = (uint) (*((int*) (index1 * 4 + (nint) this.m_cptr + 16)));
				}
				else
				{
					throw new IndexOutOfRangeException();
				}
				return result;
			}
			set
			{
				ON_CheckSum* ptr = this.m_ptr;
				if (null == ptr)
				{
					throw new ConstException("OnCheckSum", "property_m_crc");
				}
				// The bounds check comes after the writability check, so a read-only wrapper
				// throws ConstException even for a bad index.
				if ((uint) index1 <= 7u)
				{
					*((int*) (index1 * 4 + (nint) ptr + 16)) = (int) value;
					return;
				}
				throw new IndexOutOfRangeException();
			}
		}
		
		public unsafe void Zero()
		{
			ON_CheckSum* ptr = this.m_ptr;
			if (null == ptr)
			{
				throw new ConstException("OnCheckSum", "Zero");
			}
			Module1.ON_CheckSum_Zero(ptr);
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		public unsafe bool IsSet()
		{
			return Module1.ON_CheckSum_IsSet(this.m_cptr);
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		public unsafe bool SetFileCheckSum(OnFileHandle fp)
		{
			ON_CheckSum* ptr = this.m_ptr;
			if (null == ptr)
			{
				throw new ConstException("OnCheckSum", "SetFileCheckSum");
			}
			// Fills this checksum from the open file handle; fp keeps ownership of the handle.
			return Module1.ON_CheckSum_SetFileCheckSum(ptr, fp.m_ptr);
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		public unsafe bool CheckFile(OnFileHandle fp)
		{
			// Same as the two-argument overload with bSkipTimeCheck false.
			return Module1.ON_CheckSum_CheckFile(this.m_cptr, fp.m_ptr, false);
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		public unsafe bool CheckFile(OnFileHandle fp, [MarshalAsAttribute(UnmanagedType.U1)] bool bSkipTimeCheck)
		{
			return Module1.ON_CheckSum_CheckFile(this.m_cptr, fp.m_ptr, bSkipTimeCheck);
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		public unsafe bool Write(ref OnBinaryArchive arg1)
		{
			ON_BinaryArchive* ptr = arg1.m_ptr;
			// Only the const pointer is needed, so this works on a read-only wrapper; arg1 is
			// taken by ref but never reassigned.
			return Module1.ON_CheckSum_Write(this.m_cptr, ptr);
		}
		
		[return: MarshalAsAttribute(UnmanagedType.U1)]
		public unsafe bool Read(ref OnBinaryArchive arg1)
		{
			ON_CheckSum* ptr = this.m_ptr;
			if (null == ptr)
			{
				throw new ConstException("OnCheckSum", "Read");
			}
			ON_BinaryArchive* ptr2 = arg1.m_ptr;
			// Reading fills this checksum from the archive, so it needs the writable pointer.
			return Module1.ON_CheckSum_Read(ptr, ptr2);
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
		/// <summary>
		/// Runs only for wrappers that were never disposed, since Dispose suppresses finalization.
		/// </summary>
		~OnCheckSum()
		{
			Dispose(false);
		}
		#endregion

		/// <summary>
		/// Same as the handle overload, but the file name itself goes to the native side instead of
		/// an open handle.
		/// </summary>
		public unsafe bool CheckFile(string filename)
		{
			return Module1.ON_CheckSum_CheckFile(m_cptr, filename);
		}

		public unsafe bool CheckFile(string filename, bool bSkipTimeCheck)
		{
			return Module1.ON_CheckSum_CheckFile(m_cptr, filename, bSkipTimeCheck);
		}
	}
}
