using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// OnBinaryFile usage, using derived classes ON_BinaryFile as internal member
  /// </summary>
  public partial class OnBinaryFile : OnBinaryArchive, IOnBinaryFile
  {
    internal unsafe ON_BinaryFile* m_ptr;
    internal unsafe ON_BinaryFile* m_cptr;

    public enum archive_mode { unknown_archive_mode = 0, read = 1, write = 2, readwrite = 3, read3dm = 5, write3dm = 6 }

    public unsafe OnBinaryFile(OnEnumerations.archive_mode mode, OnFileHandle fp)
      : base((ON_BinaryArchive*)Module1.ON_BinaryFile_New((ON_BinaryFile*)Module1.@new(64u), mode, fp.m_ptr), true)
    {
      m_ptr = (ON_BinaryFile*)base.m_ptr;
      m_cptr = m_ptr;
    }

    internal unsafe OnBinaryFile(ON_BinaryFile* ptr, object owner) : base((ON_BinaryArchive*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    internal unsafe OnBinaryFile(ON_BinaryFile* ptr, bool handleDelete, object owner) : base((ON_BinaryArchive*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }

    /// <summary>
    /// Used by internal code to set the native pointers
    /// </summary>
    /// <param name="cptr">Const native pointer</param>
    /// <param name="ptr">Non const pointer</param>
    internal unsafe void SetPointers(ON_BinaryFile* cptr, ON_BinaryFile* ptr) { m_cptr = cptr; m_ptr = ptr; base.m_cptr = (ON_BinaryArchive*)(cptr); base.m_ptr = (ON_BinaryArchive*)(ptr);  }
    /// <summary>
    /// Hides the base method so the typed pointers and the base archive pointers are set together
    /// and agree on the same address.
    /// </summary>
    protected unsafe new bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      if( (null==m_cptr && null==m_ptr) && ptr!=IntPtr.Zero )
      {
        m_cptr = (ON_BinaryFile*) ptr.ToPointer();
        if( !bConstOnly )
          m_ptr  = (ON_BinaryFile*) ptr.ToPointer();
        // Run only after this level accepted the pointer; if the base already held pointers, its
        // call returns false while this level still reports true.
        base.SetNativePointers(ptr, bConstOnly);
        return true;
      }
      return false;
    }

    public static unsafe OnBinaryFile WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if(ptr==IntPtr.Zero)
        return null;
      if( isConst )
        return new OnBinaryFile((ON_BinaryFile*) ptr.ToPointer(), owner);
      return new OnBinaryFile((ON_BinaryFile*)ptr.ToPointer(), doDelete, owner);
    }

    public static unsafe OnBinaryFile WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if(ptr==IntPtr.Zero)
        return null;
      if( isConst )
        return new OnBinaryFile((ON_BinaryFile*) ptr.ToPointer(), null);
      return new OnBinaryFile((ON_BinaryFile*)ptr.ToPointer(), doDelete, null);
    }

    #region skiping

    /// <summary>
    /// Clears only the typed pointers; whether the native archive is freed is left to the base
    /// class, which is disposed after this.
    /// </summary>
    private unsafe void DisposeUnmanagedNoSupressGC()
    {
      m_ptr = null;
      m_cptr = null;
    }

    [return: MarshalAsAttribute(UnmanagedType.U1)]
    public unsafe bool SeekFromEnd(int offset)
    {
      ON_BinaryFile* ptr_this = m_ptr;
      // Seeking changes archive state, so a read-only wrapper is rejected before any native call.
      if( null==ptr_this )
        throw new ConstException("OnBinaryFile","SeekFromEnd");
      return UnsafeNativeMethods.ON_BinaryFile_SeekFromEnd(ptr_this, offset);
    }
    /// <summary>
    /// Enables a memory-buffered file mode with the default internal buffer
    /// size.
    /// </summary>
    public unsafe void EnableMemoryBuffer()
    {
      ON_BinaryFile* ptr_this = m_ptr;
      if( null==ptr_this )
        throw new ConstException("OnBinaryFile","EnableMemoryBuffer");
      // The default capacity is 16384 bytes.
      UnsafeNativeMethods.ON_BinaryFile_EnableMemoryBuffer(ptr_this, 16384);
    }

    /// <summary>
    /// Enables a memory-buffered file mode with an internal buffer that can
    /// hold the specified number of bytes.
    /// </summary>
    /// <param name="buffer_capacity">
    /// Size of internal user mode buffer in bytes.
    /// </param>
    public unsafe void EnableMemoryBuffer(int buffer_capacity)
    {
      ON_BinaryFile* ptr_this = m_ptr;
      if( null==ptr_this )
        throw new ConstException("OnBinaryFile","EnableMemoryBuffer");
      // buffer_capacity goes to the native side unchecked; zero or negative values are not
      // rejected here.
      UnsafeNativeMethods.ON_BinaryFile_EnableMemoryBuffer(ptr_this, buffer_capacity);
    }

    #endregion

    /// <summary>
    /// The finally makes sure the base class releases native memory even if clearing this level's
    /// pointers throws.
    /// </summary>
    protected override void Dispose(bool bDisposing)
    {
      if( bDisposing )
      {
        try
        {
          // Dispose was called explicitly, clean up everything
          DisposeUnmanagedNoSupressGC();
        }
        finally
        {
          base.Dispose(true);
        }
      }
      else
        base.Dispose(false);
    }
  }
}
