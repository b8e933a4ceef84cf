/*
 * Extends the Windows bitmap wrapper with one more typed pointer level for the native extended
 * bitmap. Each constructor passes the pointer down through OnWindowsBitmap, OnBitmap and OnObject
 * before setting its own fields. SetPointers is the one place that assigns all four levels at
 * once, so that each hidden pointer field agrees. Duplicate, Cast and ConstCast follow the same
 * ownership rules as the base wrappers: copies are owned, casts borrow from the source.
 */
using System;
using System.Runtime.InteropServices;
using System.Security.Permissions;
using NurbsArrayEnumerators;

namespace MIROZO.OpenNURBS
{
  public partial class OnWindowsBitmapEx : OnWindowsBitmap, IOnWindowsBitmapEx
  {
    /// <summary>
    /// These hide the pointer fields of three base levels, so code using a base reference reads the
    /// base copies.
    /// </summary>
    internal unsafe ON_WindowsBitmapEx* m_ptr;
    internal unsafe ON_WindowsBitmapEx* ConstNativePointer;

    /// <summary>
    /// Read-only wrapper, so m_ptr stays null. Unlike its base, this constructor has no cleanup
    /// guard around the assignments.
    /// </summary>
    internal unsafe OnWindowsBitmapEx(ON_WindowsBitmapEx* ptr, object owner) : base((ON_WindowsBitmap*)ptr, owner)
    {
      ConstNativePointer = ptr;
      m_ptr = null;
    }

    internal unsafe OnWindowsBitmapEx(ON_WindowsBitmapEx* ptr, bool handleDelete, object owner) : base((ON_WindowsBitmap*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      ConstNativePointer = ptr;
    }
    /// <summary>
    /// Nulls this level's pointers after the base ValueType constructor. If that step throws,
    /// finally disposes the base.
    /// </summary>
    protected unsafe OnWindowsBitmapEx(System.ValueType s): base(s)
    {
      bool fail_mode = false;
      try
      {ConstructNullPointers();
        
        fail_mode = true;
      }
      finally
      {
        if( !fail_mode ) base.Dispose(true);
      }
    }
    /// <summary>
    /// Writes four levels of pointers (this class, OnWindowsBitmap, OnBitmap, OnObject), keeping
    /// each typed view consistent.
    /// </summary>
    internal unsafe void SetPointers( ON_WindowsBitmapEx* cptr, ON_WindowsBitmapEx* ptr )
    {
      ConstNativePointer = cptr;
      m_ptr = ptr;
      
      base.ConstNativePointer = (ON_WindowsBitmap*)cptr;
      base.m_ptr = (ON_WindowsBitmap*)ptr;
      
      ((OnBitmap)this).ConstNativePointer = (ON_Bitmap*)cptr;
      ((OnBitmap)this).m_ptr = (ON_Bitmap*)ptr;
      
      ((OnObject)this).m_cptr = (ON_Object*)cptr;
      ((OnObject)this).m_ptr = (ON_Object*)ptr;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    protected unsafe new bool SetNativePointers( IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
    {
      // Succeeds only on a zero-pointer wrapper with a nonzero handle, then chains the same handle
      // down to the bases.
      if( (null==ConstNativePointer) && (null==m_ptr) && (ptr!=IntPtr.Zero) )
      {
        ConstNativePointer = (ON_WindowsBitmapEx*)ptr.ToPointer();
        if( !bConstOnly )
          m_ptr = (ON_WindowsBitmapEx*)ptr.ToPointer();
        base.SetNativePointers( ptr, bConstOnly );
        return true;
      }
      return false;
    }

    public new unsafe static OnWindowsBitmapEx WrapNativePointer( IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner )
    {
      if( ptr==IntPtr.Zero )
        return null;
      if( isConst )
        return new OnWindowsBitmapEx((ON_WindowsBitmapEx*)ptr.ToPointer(), owner);
      return new OnWindowsBitmapEx((ON_WindowsBitmapEx*)ptr.ToPointer(), doDelete, owner);
    }

    public new unsafe static OnWindowsBitmapEx WrapNativePointer( IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete )
    {
      if( ptr==IntPtr.Zero )
        return null;
      if( isConst )
        return new OnWindowsBitmapEx((ON_WindowsBitmapEx*)ptr.ToPointer(), null);
      return new OnWindowsBitmapEx((ON_WindowsBitmapEx*)ptr.ToPointer(), doDelete, null);
    }

    private unsafe void ConstructNullPointers()
    {
      m_ptr = null;
      ConstNativePointer = null;
    }

#region public unsafe OnWindowsBitmapEx Duplicate();

    public unsafe OnWindowsBitmapEx Duplicate()
    {
      // The native copy is wrapped with handleDelete true, so the new wrapper owns it.
      ON_WindowsBitmapEx* rc_ptr = Module1.ON_WindowsBitmapEx_Duplicate(ConstNativePointer);
      if( null==rc_ptr ) return null;
      return new OnWindowsBitmapEx(rc_ptr, true, null);
    }
#endregion

#region public unsafe static OnWindowsBitmapEx Cast( OnObject from )

    public unsafe new static OnWindowsBitmapEx Cast( OnObject from )
    {
      // A failed native cast returns null. On success the wrapper borrows the source's object and
      // keeps the source as owner.
      ON_WindowsBitmapEx* rc_ptr = Module1.ON_WindowsBitmapEx_Cast(from.m_ptr);
      if( null==rc_ptr ) return null;
      return new OnWindowsBitmapEx(rc_ptr, false, from);
    }
#endregion

#region public static unsafe IOnWindowsBitmapEx ConstCast( IOnObject from )

    public new static unsafe IOnWindowsBitmapEx ConstCast( IOnObject from )
    {
      ON_WindowsBitmapEx* rc_ptr = Module1.ON_WindowsBitmapEx_ConstCast(((OnObject)@from).m_cptr);
      if( null==rc_ptr ) return null;
      return new OnWindowsBitmapEx(rc_ptr, from);
    }
#endregion

    protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
    {
      // Clears this level, then always runs the base disposal chain.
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
