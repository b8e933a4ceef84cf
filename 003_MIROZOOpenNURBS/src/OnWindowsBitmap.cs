/*
 * Wrapper for a native Windows-style bitmap that adds creation, palette queries and archive I/O to
 * OnBitmap. Like its siblings, it keeps typed const and writable pointers that hide the base
 * fields, and SetPointers keeps all levels in step. Members that only read, including both Write
 * methods, go through the const pointer and work on read-only wrappers. Create and both Read
 * methods need the writable pointer and throw ConstException without it. Each archive call unwraps
 * the OnBinaryArchive's native pointer and returns the native success flag.
 */
using System;
using System.Runtime.InteropServices;
using System.Security.Permissions;
using NurbsArrayEnumerators;

namespace MIROZO.OpenNURBS
{
  public class OnWindowsBitmap : OnBitmap, IOnWindowsBitmap
  {
    /// <summary>
    /// These hide OnBitmap's pointer fields, and both sets must agree. The constructors and
    /// SetPointers are where that agreement is kept.
    /// </summary>
    internal unsafe ON_WindowsBitmap* m_ptr;
    internal unsafe ON_WindowsBitmap* ConstNativePointer;

    /// <summary>
    /// No native object is attached. SetNativePointers must be called before use.
    /// </summary>
    protected OnWindowsBitmap(ValueType s) : base(s) { }
    /// <summary>
    /// Allocates and constructs a native object in place, and wraps it as owned.
    /// </summary>
    public unsafe OnWindowsBitmap() : this(Module1.ON_WindowsBitmap_New((ON_WindowsBitmap*)Module1.@new((uint)sizeof(ON_WindowsBitmap))), true, null) { }
    internal unsafe OnWindowsBitmap(ON_WindowsBitmap* ptr, object owner)
    : base((ON_Bitmap*)ptr, owner)
    {
      // Set last, so an exception during the assignments disposes the base that was already
      // constructed.
      bool fail_mode = false;
      try
      {
        ConstNativePointer = ptr;
        m_ptr = null;

        fail_mode = true;
      }
      finally
      {
        if( !fail_mode ) base.Dispose(true);
      }
    }

    internal unsafe OnWindowsBitmap(ON_WindowsBitmap* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
    : base((ON_Bitmap*)ptr, handleDelete, owner)
    {
      bool fail_mode = false;
      try
      {
        m_ptr = ptr;
        ConstNativePointer = ptr;

        fail_mode = true;
      }
      finally
      {
        if( !fail_mode ) base.Dispose(true);
      }
    }
    /// <summary>
    /// Updates this class, OnBitmap and OnObject together, so every view names the same native
    /// object.
    /// </summary>
    internal unsafe void SetPointers( ON_WindowsBitmap* cptr, ON_WindowsBitmap* ptr )
    {
      ConstNativePointer = cptr;
      m_ptr = ptr;
      
      base.ConstNativePointer = (ON_Bitmap*)cptr;
      base.m_ptr = (ON_Bitmap*)ptr;

      ((OnObject)this).m_cptr = (ON_Object*)cptr;
      ((OnObject)this).m_ptr = (ON_Object*)ptr;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    protected unsafe new bool SetNativePointers( IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
    {
      // This level's check guards the whole chain. A filled derived level never reaches the base
      // assignment a second time.
      if( (null==ConstNativePointer) && (null==m_ptr) && (ptr!=IntPtr.Zero) )
      {
        ConstNativePointer = (ON_WindowsBitmap*)ptr.ToPointer();
        if( !bConstOnly )
          m_ptr = (ON_WindowsBitmap*)ptr.ToPointer();
        base.SetNativePointers( ptr, bConstOnly );
        return true;
      }
      return false;
    }

    /// <summary>
    /// A zero handle gives null. isConst selects the read-only constructor and drops doDelete.
    /// </summary>
    public new unsafe static OnWindowsBitmap WrapNativePointer( IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner )
    {
      if( ptr==IntPtr.Zero )
        return null;
      if( isConst )
        return new OnWindowsBitmap((ON_WindowsBitmap*)ptr.ToPointer(), owner);
      return new OnWindowsBitmap((ON_WindowsBitmap*)ptr.ToPointer(), doDelete, owner);
    }

    public new unsafe static OnWindowsBitmap WrapNativePointer( IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete )
    {
      if( ptr==IntPtr.Zero )
        return null;
      if( isConst )
        return new OnWindowsBitmap((ON_WindowsBitmap*)ptr.ToPointer(), null);
      return new OnWindowsBitmap((ON_WindowsBitmap*)ptr.ToPointer(), doDelete, null);
    }

    private unsafe void ConstructNullPointers()
    {
      m_ptr = null;
      ConstNativePointer = null;
    }

#region public unsafe void EmergencyDestroy();

    public unsafe void EmergencyDestroy()
    {
      ON_WindowsBitmap* ptr = m_ptr; if( null==ptr ) throw new ConstException("OnWindowsBitmap", "EmergencyDestroy");
      Module1.ON_WindowsBitmap_EmergencyDestroy(ptr);
    }
#endregion

#region public unsafe void Destroy();

    public unsafe void Destroy()
    {
      ON_WindowsBitmap* ptr = m_ptr; if( null==ptr ) throw new ConstException("OnWindowsBitmap", "Destroy");
      Module1.ON_WindowsBitmap_Destroy(ptr);
    }
#endregion

#region public unsafe bool Create(int width, int height, int bpp);

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Create(int width,int height,int bpp)
    {
      // The native success result is returned as is. Width, height and bits per pixel are passed
      // through unchecked.
      ON_WindowsBitmap* ptr = m_ptr; if( null==ptr ) throw new ConstException("OnWindowsBitmap", "Create");
      return Module1.ON_WindowsBitmap_Create(ptr, width, height, bpp);
    }
#endregion

#region public unsafe bool WriteCompressed(ref OnBinaryArchive arg1);

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool WriteCompressed(ref OnBinaryArchive arg1)
    {
      // Only arg1's native pointer is read. The ref argument is never reassigned.
      ON_BinaryArchive* r_ptr1 = arg1.m_ptr; 
      return Module1.ON_WindowsBitmap_WriteCompressed(ConstNativePointer, r_ptr1);
    }
#endregion

#region public unsafe bool ReadCompressed(ref OnBinaryArchive arg1);

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool ReadCompressed(ref OnBinaryArchive arg1)
    {
      // Reading replaces the bitmap's contents, so a writable wrapper is required before the
      // archive pointer is taken.
      ON_WindowsBitmap* ptr = m_ptr; if( null==ptr ) throw new ConstException("OnWindowsBitmap", "ReadCompressed");
      ON_BinaryArchive* r_ptr1 = arg1.m_ptr; 
      return Module1.ON_WindowsBitmap_ReadCompressed(ptr, r_ptr1);
    }
#endregion

#region public unsafe bool WriteUncompressed(ref OnBinaryArchive arg1);

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool WriteUncompressed(ref OnBinaryArchive arg1)
    {
      // Uses the const pointer, so it is allowed on read-only wrappers.
      ON_BinaryArchive* r_ptr1 = arg1.m_ptr; 
      return Module1.ON_WindowsBitmap_WriteUncompressed(ConstNativePointer, r_ptr1);
    }
#endregion

#region public unsafe bool ReadUncompressed(ref OnBinaryArchive arg1);

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool ReadUncompressed(ref OnBinaryArchive arg1)
    {
      // Same writable-pointer requirement as ReadCompressed.
      ON_WindowsBitmap* ptr = m_ptr; if( null==ptr ) throw new ConstException("OnWindowsBitmap", "ReadUncompressed");
      ON_BinaryArchive* r_ptr1 = arg1.m_ptr; 
      return Module1.ON_WindowsBitmap_ReadUncompressed(ptr, r_ptr1);
    }
#endregion

#region public unsafe int PaletteColorCount();

    public unsafe int PaletteColorCount()
    {
      // A pure query forwarded through the const pointer.
      return Module1.ON_WindowsBitmap_PaletteColorCount(ConstNativePointer);
    }
#endregion

#region public unsafe int SizeofPalette();

    public unsafe int SizeofPalette()
    {
      return Module1.ON_WindowsBitmap_SizeofPalette(ConstNativePointer);
    }
#endregion

#region public unsafe bool IsContiguous();

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool IsContiguous()
    {
      // Result marshalled as a one-byte bool, matching the native return type.
      return Module1.ON_WindowsBitmap_IsContiguous(ConstNativePointer);
    }
#endregion

#region public unsafe OnWindowsBitmap Duplicate();

    public unsafe OnWindowsBitmap Duplicate()
    {
      // Wraps the native copy as an owning wrapper with no owner, or returns null if the copy
      // fails.
      ON_WindowsBitmap* rc_ptr = Module1.ON_WindowsBitmap_Duplicate(ConstNativePointer);
      if( null==rc_ptr ) return null;
      return new OnWindowsBitmap(rc_ptr, true, null);
    }
#endregion

#region public unsafe static OnWindowsBitmap Cast( OnObject from )

    public unsafe static OnWindowsBitmap Cast( OnObject from )
    {
      // Non-owning writable wrapper. The source is passed as owner.
      ON_WindowsBitmap* rc_ptr = Module1.ON_WindowsBitmap_Cast(from.m_ptr);
      if( null==rc_ptr ) return null;
      return new OnWindowsBitmap(rc_ptr, false, from);
    }
#endregion

#region public static unsafe IOnWindowsBitmap ConstCast( IOnObject from )

    public static unsafe IOnWindowsBitmap ConstCast( IOnObject from )
    {
      // Casts through OnObject to reach the const pointer, and wraps the result read-only.
      ON_WindowsBitmap* rc_ptr = Module1.ON_WindowsBitmap_ConstCast(((OnObject)@from).m_cptr);
      if( null==rc_ptr ) return null;
      return new OnWindowsBitmap(rc_ptr, from);
    }
#endregion

    protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
    {
      // Clears this level, then always runs base disposal through finally.
      if( disposing )
      {
        try
        {
          ConstructNullPointers();
        }
        finally
        {
          base.Dispose(true);
        }
      }
      else
      {
        base.Dispose(false);
      }
    }
  }
}
