/*
 * Managed wrapper over a native bitmap object, reached through raw pointers and the Module1 entry
 * points. Every pointer constructor sets ConstNativePointer, while m_ptr is set only for writable
 * wrappers. Reads and queries go through the const pointer, and each mutating member first checks
 * m_ptr and throws ConstException when it is null. Ownership travels with the handleDelete and
 * owner arguments passed to the base OnObject. Dispose clears this level's pointers before the
 * base class runs its own cleanup.
 */
using System;
using System.Runtime.InteropServices;
using System.Security.Permissions;
using NurbsArrayEnumerators;

namespace MIROZO.OpenNURBS
{
  public partial class OnBitmap : OnObject, IOnBitmap
  {
    /// <summary>
    /// Writable view of the native object. It is null for read-only wrappers, which is what makes
    /// the setters and Destroy-style calls throw ConstException.
    /// </summary>
    internal unsafe ON_Bitmap* m_ptr;
    /// <summary>
    /// Read view used by every getter and query. It is set for every wrapper built from a pointer,
    /// whether const or writable.
    /// </summary>
    internal unsafe ON_Bitmap* ConstNativePointer;

    /// <summary>
    /// Leaves both pointers null. SetNativePointers or SetPointers must fill them before any member
    /// that dereferences them is used.
    /// </summary>
    protected OnBitmap(ValueType s) : base(s) { }

    /// <summary>
    /// Allocates raw native memory of the struct's size, constructs the object in place, and wraps
    /// it with handleDelete true so this wrapper owns the result.
    /// </summary>
    public unsafe OnBitmap() : this(Module1.ON_Bitmap_New((ON_Bitmap*)Module1.@new((uint)sizeof(ON_Bitmap))), true, null) { }
    /// <summary>
    /// Read-only wrapper. The owner object is passed to the base, and m_ptr stays null so mutators
    /// refuse to run.
    /// </summary>
    internal unsafe OnBitmap(ON_Bitmap* ptr, object owner) : base((ON_Object*)ptr, owner)
    {
      ConstNativePointer = ptr;
      m_ptr = null;
    }

    internal unsafe OnBitmap(ON_Bitmap* ptr, bool handleDelete, object owner) : base((ON_Object*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      ConstNativePointer = ptr;
    }
    /// <summary>
    /// Sets this level and the OnObject level together so the typed and untyped pointers always
    /// name the same native object.
    /// </summary>
    internal unsafe void SetPointers( ON_Bitmap* cptr, ON_Bitmap* ptr )
    {
      ConstNativePointer = cptr;
      m_ptr = ptr;
      base.m_cptr = (ON_Object*) cptr;
      base.m_ptr = (ON_Object*) ptr;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    protected unsafe new bool SetNativePointers( IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
    {
      // Fills the pointers once only. If either is already set, or the handle is zero, it returns
      // false and changes nothing; otherwise it passes the same handle on to the base.
      if( (null==ConstNativePointer) && (null==m_ptr) && (ptr!=IntPtr.Zero) )
      {
        ConstNativePointer = (ON_Bitmap*)ptr.ToPointer();
        if( !bConstOnly )
          m_ptr = (ON_Bitmap*)ptr.ToPointer();
        base.SetNativePointers( ptr, bConstOnly );
        return true;
      }
      return false;
    }

    /// <summary>
    /// A zero handle gives null rather than a wrapper. When isConst is set, doDelete is
    /// ignored and the wrapper never deletes the native object.
    /// </summary>
    public new unsafe static OnBitmap WrapNativePointer( IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner )
    {
      // For example, isConst true with doDelete true still yields a read-only, non-owning wrapper.
      if( ptr==IntPtr.Zero )
        return null;
      if( isConst )
        return new OnBitmap((ON_Bitmap*)ptr.ToPointer(), owner);
      return new OnBitmap((ON_Bitmap*)ptr.ToPointer(), doDelete, owner);
    }

    public new unsafe static OnBitmap WrapNativePointer( IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete )
    {
      if( ptr==IntPtr.Zero )
        return null;
      if( isConst )
        return new OnBitmap((ON_Bitmap*)ptr.ToPointer(), null);
      return new OnBitmap((ON_Bitmap*)ptr.ToPointer(), doDelete, null);
    }

    private unsafe void ConstructNullPointers()
    {
      m_ptr = null;
      ConstNativePointer = null;
    }

#region public unsafe System.Guid m_bitmap_id {get; }

    public unsafe Guid m_bitmap_id
    {
      // Reads at a fixed byte offset into the native struct, so these offsets must match the
      // native layout exactly.
      get { return Module1.CopyFromON_UUID((_GUID*)((byte*)ConstNativePointer + 12)); }
    }
#endregion

#region public unsafe int m_bitmap_index {get; set; }

    public unsafe int m_bitmap_index
    {
      get { return *(int*)((byte*)ConstNativePointer + 28); }
      // Writes straight into native memory, and only through the writable pointer.
      set { ON_Bitmap* p = m_ptr; if( null==p ) throw new ConstException("OnBitmap", "property_m_bitmap_index"); *(int*)((byte*)p + 28) = value; }
    }
#endregion

#region public unsafe string m_bitmap_name {get; }

    public unsafe string m_bitmap_name
    {
      // Copies the native wide-character buffer into a new managed string, so later native changes
      // are not reflected in it.
      get { return new string(Module1.ON_wString_Array((ON_wString*)((byte*)ConstNativePointer + 32))); }
    }
#endregion

#region public unsafe string m_bitmap_filename {get; }

    public unsafe string m_bitmap_filename
    {
      get { return new string(Module1.ON_wString_Array((ON_wString*)((byte*)ConstNativePointer + 36))); }
    }
#endregion

#region public unsafe void EmergencyDestroy();

    public unsafe void EmergencyDestroy()
    {
      ON_Bitmap* ptr = m_ptr; if( null==ptr ) throw new ConstException("OnBitmap", "EmergencyDestroy");
      Module1.ON_Bitmap_EmergencyDestroy(ptr);
    }
#endregion

#region public unsafe void Destroy();

    public unsafe void Destroy()
    {
      ON_Bitmap* ptr = m_ptr; if( null==ptr ) throw new ConstException("OnBitmap", "Destroy");
      Module1.ON_Bitmap_Destroy(ptr);
    }
#endregion

#region public unsafe void Defaults();

    public unsafe void Defaults()
    {
      ON_Bitmap* ptr = m_ptr; if( null==ptr ) throw new ConstException("OnBitmap", "Defaults");
      Module1.ON_Bitmap_Defaults(ptr);
    }
#endregion

#region public unsafe OnBitmap Duplicate();

    public unsafe OnBitmap Duplicate()
    {
      // The copy is a new native object, wrapped with handleDelete true and no owner, so the
      // returned wrapper alone is responsible for it.
      ON_Bitmap* rc_ptr = Module1.ON_Bitmap_Duplicate(ConstNativePointer);
      if( null==rc_ptr ) return null;
      return new OnBitmap(rc_ptr, true, null);
    }
#endregion

#region public unsafe static OnBitmap Cast( OnObject from )

    public unsafe static OnBitmap Cast( OnObject from )
    {
      // Uses the source's writable pointer and passes the source as owner with handleDelete false,
      // so the result shares the native object without deleting it.
      ON_Bitmap* rc_ptr = Module1.ON_Bitmap_Cast(from.m_ptr);
      if( null==rc_ptr ) return null;
      return new OnBitmap(rc_ptr, false, from);
    }
#endregion

#region public static unsafe IOnBitmap ConstCast( IOnObject from )

    public static unsafe IOnBitmap ConstCast( IOnObject from )
    {
      // The C# cast to OnObject throws InvalidCastException for other IOnObject implementations; a
      // failed native cast returns null.
      ON_Bitmap* rc_ptr = Module1.ON_Bitmap_ConstCast(((OnObject)@from).m_cptr);
      if( null==rc_ptr ) return null;
      return new OnBitmap(rc_ptr, from);
    }
#endregion

    protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
    {
      // Clears this level's pointers, then always reaches base.Dispose through finally. The
      // finalizer path skips the clearing and only calls the base.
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

    public unsafe int Width()
    {
      return Module1.ON_Bitmap_Width(ConstNativePointer);
    }

    public unsafe int Height()
    {
      return Module1.ON_Bitmap_Height(ConstNativePointer);
    }

    public unsafe int BitsPerPixel()
    {
      return Module1.ON_Bitmap_BitsPerPixel(ConstNativePointer);
    }

    public unsafe int SizeofScan()
    {
      return Module1.ON_Bitmap_SizeofScan(ConstNativePointer);
    }

    public unsafe int SizeofImage()
    {
      return Module1.ON_Bitmap_SizeofImage(ConstNativePointer);
    }
  }
}
