/*
 * Wraps a native ON_Read3dmBufferArchive pointer, keeping typed const and writable pointers next
 * to the base archive's own pair so both levels point at the same instance. The WrapNativePointer
 * factories pick a read-only or writable wrapper, and Dispose clears the typed pointers before
 * handing cleanup to the base class.
 */
using System;

namespace MIROZO.OpenNURBS
{
  ///<summary>
  ///Use OnRead3dmBufferArchive to read an in-memory 3dm file.
  ///</summary>
  public partial class OnRead3dmBufferArchive : OnBinaryArchive
  {
    /// <summary>
    /// Stays null on const wrappers, so only m_cptr can be relied on for reads.
    /// </summary>
    internal unsafe ON_Read3dmBufferArchive* m_ptr;
    internal unsafe ON_Read3dmBufferArchive* m_cptr;

    /// <summary>
    /// Read-only wrapper: m_ptr stays null and the base is given the owner object instead of a
    /// delete flag.
    /// </summary>
    internal unsafe OnRead3dmBufferArchive(ON_Read3dmBufferArchive* ptr, object owner) : base((ON_BinaryArchive*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    internal unsafe OnRead3dmBufferArchive(ON_Read3dmBufferArchive* ptr, bool handleDelete, object owner) : base((ON_BinaryArchive*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }

    /// <summary>
    /// Used by internal code to set the native pointers
    /// </summary>
    /// <param name="cptr">Const native pointer</param>
    /// <param name="ptr">Non const pointer</param>
    internal unsafe void SetPointers(ON_Read3dmBufferArchive* cptr, ON_Read3dmBufferArchive* ptr) { m_cptr = cptr; m_ptr = ptr; base.m_cptr = (ON_BinaryArchive*)(cptr); base.m_ptr = (ON_BinaryArchive*)(ptr);  }
    /// <summary>
    /// Takes effect only while both typed pointers are null and ptr is nonzero, so a second call
    /// returns false without replacing anything.
    /// </summary>
    protected unsafe new bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      if( (null==m_cptr && null==m_ptr) && ptr!=IntPtr.Zero )
      {
        m_cptr = (ON_Read3dmBufferArchive*) ptr.ToPointer();
        if( !bConstOnly )
          m_ptr  = (ON_Read3dmBufferArchive*) ptr.ToPointer();
        base.SetNativePointers(ptr, bConstOnly);
        return true;
      }
      return false;
    }

    public static unsafe OnRead3dmBufferArchive WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if(ptr==IntPtr.Zero)
        return null;
      // When isConst is set, doDelete is ignored.
      if( isConst )
        return new OnRead3dmBufferArchive((ON_Read3dmBufferArchive*) ptr.ToPointer(), owner);
      return new OnRead3dmBufferArchive((ON_Read3dmBufferArchive*)ptr.ToPointer(), doDelete, owner);
    }

    public static unsafe OnRead3dmBufferArchive WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if(ptr==IntPtr.Zero)
        return null;
      if( isConst )
        return new OnRead3dmBufferArchive((ON_Read3dmBufferArchive*) ptr.ToPointer(), null);
      return new OnRead3dmBufferArchive((ON_Read3dmBufferArchive*)ptr.ToPointer(), doDelete, null);
    }

    #region skiping

    /// <summary>
    /// Only forgets the typed pointers; any freeing of the native instance is left to the base
    /// Dispose.
    /// </summary>
    private unsafe void DisposeUnmanagedNoSupressGC()
    {
      m_ptr = null;
      m_cptr = null;
    }

    #endregion

    protected override void Dispose(bool bDisposing)
    {
      if( bDisposing )
      {
        // The finally block makes base.Dispose(true) run even if clearing the pointers throws.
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
