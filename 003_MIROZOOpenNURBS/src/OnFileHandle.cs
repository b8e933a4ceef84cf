/*
 * Owns a native C file handle and closes it through Module1.ON_CloseFile when disposed; OnCheckSum
 * passes its m_ptr to native file operations.
 */
using System;
using System.Runtime.InteropServices;
namespace MIROZO.OpenNURBS
{
	// FileHandle Class.
	public class OnFileHandle : IDisposable 
	{
		#region members
		/// <summary>
		/// The wrapper owns the handle; disposing it closes the handle through Module1.ON_CloseFile.
		/// </summary>
		internal unsafe _iobuf* m_ptr;
		#endregion

		/// <summary>
		/// Takes ownership of ptr as given; a null pointer yields a wrapper that never closes
		/// anything.
		/// </summary>
		public unsafe OnFileHandle(_iobuf* ptr)
		{
			this.m_ptr = ptr;
		}
		
		private unsafe void DisposeNative()
		{
			_iobuf* ptr = this.m_ptr;
			if (null != ptr)
			{
				Module1.ON_CloseFile(ptr);
				this.m_ptr = null;
				System.GC.SuppressFinalize(this);
			}
		}
		
		private unsafe void FinalizeNative()
		{
			_iobuf* ptr = this.m_ptr;
			if (null != ptr)
			{
				Module1.ON_CloseFile(ptr);
				this.m_ptr = null;
			}
		}

		#region IDisposable implementation
		protected unsafe virtual void Dispose([MarshalAsAttribute(UnmanagedType.U1)] bool disposing)
		{
			if (disposing)
			{
				_iobuf* ptr = this.m_ptr;
				// Works the same as DisposeNative; setting m_ptr to null after closing makes a
				// repeated Dispose skip the close.
				if (null != ptr)
				{
					Module1.ON_CloseFile(ptr);
					this.m_ptr = null;
					System.GC.SuppressFinalize(this);
				}
			}
			else
			{
				this.FinalizeNative();
			}
		}
		public void Dispose()
		{
			Dispose(true);
			System.GC.SuppressFinalize(this);
		}
		#endregion
	}
}
