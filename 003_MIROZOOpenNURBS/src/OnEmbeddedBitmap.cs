/*
 * Wrapper for a native embedded bitmap, layered on OnBitmap with its own typed pointer pair that
 * hides the base fields of the same names. Constructors hand the pointer to the base first and
 * then set the typed copies, so every level refers to one native object. Buffer fields are read
 * and written at fixed byte offsets, where reads use the const pointer and writes require the
 * writable one. Create, Destroy and EmergencyDestroy forward to Module1 and throw ConstException
 * on read-only wrappers.
 */
using System;
using System.Runtime.InteropServices;
using System.Security.Permissions;
using NurbsArrayEnumerators;

namespace MIROZO.OpenNURBS
{
  public class OnEmbeddedBitmap : OnBitmap, IOnEmbeddedBitmap
  {
    /// <summary>
    /// These fields hide OnBitmap's fields of the same names. Code holding an OnBitmap reference
    /// reads the base copies, which is why SetPointers updates every level.
    /// </summary>
    internal unsafe ON_EmbeddedBitmap* m_ptr;
    internal unsafe ON_EmbeddedBitmap* ConstNativePointer;
    /// <summary>
    /// Same allocate-then-construct pattern as the base default constructor, so the wrapper owns
    /// the new native object.
    /// </summary>
    public unsafe OnEmbeddedBitmap() : this(Module1.ON_EmbeddedBitmap_New((ON_EmbeddedBitmap*)Module1.@new((uint)sizeof(ON_EmbeddedBitmap))), true, null) { }
    internal unsafe OnEmbeddedBitmap(ON_EmbeddedBitmap* ptr, object owner)
    : base((ON_Bitmap*)ptr, owner)
    {
      // The flag becomes true only after both assignments finish. If anything throws first,
      // finally disposes the partly built base.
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

    internal unsafe OnEmbeddedBitmap(ON_EmbeddedBitmap* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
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
    /// Writes the typed pointers at all three levels (this class, OnBitmap, OnObject) so that casts
    /// to any base see the same native object.
    /// </summary>
    internal unsafe void SetPointers( ON_EmbeddedBitmap* cptr, ON_EmbeddedBitmap* ptr )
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
      // The check is made on this level's fields only. A success then fills the base levels
      // through the chained call with the same handle and const flag.
      if( (null==ConstNativePointer) && (null==m_ptr) && (ptr!=IntPtr.Zero) )
      {
        ConstNativePointer = (ON_EmbeddedBitmap*)ptr.ToPointer();
        if( !bConstOnly )
          m_ptr = (ON_EmbeddedBitmap*)ptr.ToPointer();
        base.SetNativePointers( ptr, bConstOnly );
        return true;
      }
      return false;
    }

    public new unsafe static OnEmbeddedBitmap WrapNativePointer( IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner )
    {
      if( ptr==IntPtr.Zero )
        return null;
      // When isConst is set, doDelete is ignored and the wrapper never deletes the native object.
      if( isConst )
        return new OnEmbeddedBitmap((ON_EmbeddedBitmap*)ptr.ToPointer(), owner);
      return new OnEmbeddedBitmap((ON_EmbeddedBitmap*)ptr.ToPointer(), doDelete, owner);
    }

    public new unsafe static OnEmbeddedBitmap WrapNativePointer( IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete )
    {
      if( ptr==IntPtr.Zero )
        return null;
      if( isConst )
        return new OnEmbeddedBitmap((ON_EmbeddedBitmap*)ptr.ToPointer(), null);
      return new OnEmbeddedBitmap((ON_EmbeddedBitmap*)ptr.ToPointer(), doDelete, null);
    }

    private unsafe void ConstructNullPointers()
    {
      m_ptr = null;
      ConstNativePointer = null;
    }

#region public unsafe uint m_sizeof_buffer {get; set; }

    public unsafe uint m_sizeof_buffer
    {
      // Stored as a signed int and reinterpreted as uint. A stored -1, for example, reads back as
      // 4294967295.
      get { return (uint)(*(int*)((byte*)ConstNativePointer + 44)); }
      set { ON_EmbeddedBitmap* p = m_ptr; if( null==p ) throw new ConstException("OnEmbeddedBitmap", "property_m_sizeof_buffer"); *(int*)((byte*)p + 44) = (int)value; }
    }
#endregion

#region public unsafe int m_free_buffer {get; set; }

    public unsafe int m_free_buffer
    {
      get { return *(int*)((byte*)ConstNativePointer + 48); }
      // Like every setter here, it throws ConstException on a read-only wrapper instead of
      // writing.
      set { ON_EmbeddedBitmap* p = m_ptr; if( null==p ) throw new ConstException("OnEmbeddedBitmap", "property_m_free_buffer"); *(int*)((byte*)p + 48) = value; }
    }
#endregion

#region public unsafe uint m_biffer_crc32 {get; set; }

    public unsafe uint m_biffer_crc32
    {
      get { return (uint)(*(int*)((byte*)ConstNativePointer + 52)); }
      // The uint is stored as its int bit pattern, so 4294967295 is written as -1 and read back
      // unchanged.
      set { ON_EmbeddedBitmap* p = m_ptr; if( null==p ) throw new ConstException("OnEmbeddedBitmap", "property_m_biffer_crc32"); *(int*)((byte*)p + 52) = (int)value; }
    }
#endregion

#region public unsafe void EmergencyDestroy();

    public unsafe void EmergencyDestroy()
    {
      ON_EmbeddedBitmap* ptr = m_ptr; if( null==ptr ) throw new ConstException("OnEmbeddedBitmap", "EmergencyDestroy");
      Module1.ON_EmbeddedBitmap_EmergencyDestroy(ptr);
    }
#endregion

#region public unsafe void Destroy();

    public unsafe void Destroy()
    {
      ON_EmbeddedBitmap* ptr = m_ptr; if( null==ptr ) throw new ConstException("OnEmbeddedBitmap", "Destroy");
      Module1.ON_EmbeddedBitmap_Destroy(ptr);
    }
#endregion

#region public unsafe void Create(int sizeof_buffer);

    public unsafe void Create(int sizeof_buffer)
    {
      ON_EmbeddedBitmap* ptr = m_ptr; if( null==ptr ) throw new ConstException("OnEmbeddedBitmap", "Create");
      // Sizing is left entirely to the native Create; this wrapper only enforces that the object
      // is writable.
      Module1.ON_EmbeddedBitmap_Create(ptr, sizeof_buffer);
    }
#endregion

#region public unsafe OnEmbeddedBitmap Duplicate();

    public unsafe OnEmbeddedBitmap Duplicate()
    {
      // Returns a new owning wrapper around the native copy, or null if duplication fails.
      ON_EmbeddedBitmap* rc_ptr = Module1.ON_EmbeddedBitmap_Duplicate(ConstNativePointer);
      if( null==rc_ptr ) return null;
      return new OnEmbeddedBitmap(rc_ptr, true, null);
    }
#endregion

#region public unsafe static OnEmbeddedBitmap Cast( OnObject from )

    public unsafe new static OnEmbeddedBitmap Cast( OnObject from )
    {
      // Non-owning writable view tied to the source object through the owner argument.
      ON_EmbeddedBitmap* rc_ptr = Module1.ON_EmbeddedBitmap_Cast(from.m_ptr);
      if( null==rc_ptr ) return null;
      return new OnEmbeddedBitmap(rc_ptr, false, from);
    }
#endregion

#region public static unsafe IOnEmbeddedBitmap ConstCast( IOnObject from )

    public new static unsafe IOnEmbeddedBitmap ConstCast( IOnObject from )
    {
      // Read-only view built from the source's const pointer. The source is kept as owner.
      ON_EmbeddedBitmap* rc_ptr = Module1.ON_EmbeddedBitmap_ConstCast(((OnObject)@from).m_cptr);
      if( null==rc_ptr ) return null;
      return new OnEmbeddedBitmap(rc_ptr, from);
    }
#endregion

    protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
    {
      // Only this level's pointers are cleared here; OnBitmap's Dispose clears its own pointers in
      // turn.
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
