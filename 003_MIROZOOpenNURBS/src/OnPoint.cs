using System;
using System.Runtime.InteropServices;
namespace MIROZO.OpenNURBS
{
 /// <summary>
 /// Defines a 3d point class used for geometry and display attributes.
 /// </summary>
#pragma warning disable 1591
 public class OnPoint : OnGeometry, IOnPoint
#pragma warning restore 1591
 {
  /// <summary>
  /// Mutable pointer to the native point; null when this wrapper was built read-only, and every
  /// setter and mutating call checks it first.
  /// </summary>
  internal unsafe ON_Point* m_ptr;
  /// <summary>
  /// Read-only pointer used by all getters; it is set in every constructor, so reads work on both
  /// const and writable wrappers.
  /// </summary>
  internal unsafe ON_Point* PointConstPtr;

  protected OnPoint(ValueType s) : base(s) { }

  #region constructors
  /// <summary>
  /// Builds a read-only wrapper: only the const pointer is kept and m_ptr stays null, so mutating
  /// calls throw ConstException.
  /// </summary>
  internal unsafe OnPoint( ON_Point* ptr, object owner)
   : base( (ON_Geometry*)ptr, owner)
  {
   // If anything in the try block throws, the finally block hands the half-built object back to
   // the base Dispose so the base state is released.
   bool success = false;
   try
   {
    PointConstPtr = ptr;
    m_ptr = null;
#region selfinit

#endregion
    success = true;
   }
   finally
   {
    if( !success )
    {
     base.Dispose(true);
    }
   }
  }
  /// <summary>
  /// Builds a writable wrapper that shares one native pointer for both reads and writes;
  /// handleDelete is passed to the base, which decides whether the native object is freed.
  /// </summary>
  internal unsafe OnPoint( ON_Point* ptr
                           , [MarshalAs(UnmanagedType.U1)] bool handleDelete
                           , object owner)
   : base( (ON_Geometry*)ptr, handleDelete, owner)
  {
   bool success = false;
   try
   {
    m_ptr = ptr;
    PointConstPtr = ptr;
#region selfinit

#endregion
    success = true;
   }
   finally
   {
    if( !success )
    {
     base.Dispose(true);
    }
   }
  }
  /// <summary>
  /// Both pointers are replaced here and passed down as ON_Geometry pointers, so this level and the
  /// base always refer to the same native object.
  /// </summary>
  internal unsafe void SetPointers( ON_Point* cptr, ON_Point* ptr)
  {
   PointConstPtr = cptr;
   m_ptr = ptr;
   base.SetPointers((ON_Geometry*)cptr, (ON_Geometry*)ptr);
  }
  #endregion

  [return: MarshalAs(UnmanagedType.U1)]
  protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
  {
   // Pointers are only attached once: a wrapper that already holds either pointer, or a zero
   // IntPtr, leaves everything unchanged and returns false.
   if( PointConstPtr==null && m_ptr==null && ptr!=System.IntPtr.Zero )
   {
    PointConstPtr = (ON_Point*)ptr.ToPointer();
    // With bConstOnly set, m_ptr stays null, so the wrapper stays read-only.
    if( !bConstOnly ) m_ptr = (ON_Point*)ptr.ToPointer();
    base.SetNativePointers( ptr, bConstOnly);
    return true;
   }
   return false;
  }

  /// <summary>
  /// WrapNativePointer is the only function whose use could allow construction of
  /// valid non-const OnPoint objects from an IntPtr to a const object.
  /// DO NOT USE THIS FUNCTION unless you are completely sure you know what you are doing.
  /// </summary>
  /// <returns>
  /// valid OnPoint</returns>
  /// <param name="ptr"></param>
  /// <param name="isConst"></param>
  /// <param name="doDelete"></param>
  /// <param name="owner"></param>
  public new static unsafe OnPoint WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
  {
   // A zero IntPtr gives null instead of a wrapper. A const wrapper ignores doDelete, so
   // it never frees the native object.
   if( ptr==System.IntPtr.Zero )
    return null;
   else if( isConst )
    return new OnPoint((ON_Point*) ptr.ToPointer(), owner );
   else
    return new OnPoint((ON_Point*) ptr.ToPointer(), doDelete, owner);
  }
  /// <summary>
  /// WrapNativePointer is the only function whose use could allow construction of
  /// valid non-const OnPoint objects from an IntPtr to a const object.
  /// DO NOT USE THIS FUNCTION unless you are completely sure you know what you are doing.
  /// </summary>
  /// <returns>
  /// valid OnPoint</returns>
  /// <param name="ptr"></param>
  /// <param name="isConst"></param>
  /// <param name="doDelete"></param>
  public new static unsafe OnPoint WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
  {
   // Same as the overload above, but the writable wrapper always gets a null owner.
   if( ptr==System.IntPtr.Zero )
    return null;
   else if( isConst )
    return new OnPoint((ON_Point*) ptr.ToPointer(), (object)null);
   else
    return new OnPoint((ON_Point*) ptr.ToPointer(), doDelete, (object)null );
  }

  #region methods
#region selfimp

  /// <summary>
  /// RemoveRef will do pointer manipulation.
  /// </summary>
  private unsafe void RemoveRef()
  {
    // Only the managed references are cleared here; freeing the native object, if it happens at
    // all, is left to the base Dispose.
    m_ptr = null;
    PointConstPtr = null;
  }
#endregion
  #endregion

  #region IOnPoint specific
  /// <summary>The location of the point.</summary>
  unsafe IOn3dPoint IOnPoint.point
  {
   get
   {
    // The point is read at byte offset 16 inside the native ON_Point, so this offset must match
    // the native class layout. The returned On3dPoint refers into this object and is not a copy.
    return new On3dPoint((ON_3dPoint*)((byte*)PointConstPtr + 16),this);
   }
  }
  /// <summary>The location of the point.</summary>
  public unsafe On3dPoint point
  {
   get
   {
    // A writable wrapper gives a writable view of the point; a const wrapper gives a read-only
    // one.
    if( m_ptr == null )
    return new On3dPoint((ON_3dPoint*)((byte*)PointConstPtr + 16),this);
    else
    return new On3dPoint((ON_3dPoint*)((byte*)m_ptr + 16),false,this);
   }
  }
  #endregion


  #region methods specific
  /// <summary>
  /// \brief Duplicates an existing point.
  /// 
  /// \return the duplicate point.
  /// 
  /// \remarks Calling code responsible for destroying duplicate point.
  /// </summary>
  public unsafe OnPoint Duplicate()
  {
   // The duplicate is wrapped with handleDelete set to true and no owner, so the new wrapper is
   // responsible for the native copy.
   ON_Point* revalue = NativeMethods.ON_Point_Duplicate(PointConstPtr);
   if( revalue==null) return null;
   return new OnPoint(revalue, true, (object)null );
  }

  #endregion

  #region casting, not abstract
  /// <summary>
  /// Casts a <see cref="MIROZO.OpenNURBS.OnObject"/> to an OnPoint
  /// </summary>
  /// <returns>
  /// The OnPoint which points to the same native object as the left, or null if the
  /// cast failed because the native object is not an ON_Point
  /// </returns>
  /// <param name="from">an OnObject</param>
  public static unsafe OnPoint Cast( OnObject from )
  {
   // The writable pointer of from is used, so casting a const wrapper passes a null pointer to the
   // native cast. The result keeps from as owner and never deletes the native object.
   ON_Point* ptr = NativeMethods.ON_Point_Cast(from.m_ptr);
   if( ptr==null ) return null;
   return new OnPoint(ptr, false, (object)from);
  }

  /// <summary>
  /// Casts an <see cref="MIROZO.OpenNURBS.IOnObject"/> to an IOnPoint
  /// </summary>
  /// <returns>
  /// The const OnPoint or null if the
  /// cast failed because the native object is not an ON_Point
  /// </returns>
  /// <param name="from">an IOnObject</param>
  public static unsafe IOnPoint ConstCast( IOnObject from )
  {
   // The read-only pointer is used here, and the cast to OnObject throws if from is some other
   // IOnObject implementation.
   ON_Point* ptr = NativeMethods.ON_Point_ConstCast(((OnObject)from).m_cptr);
   if( ptr==null ) return null;
   return new OnPoint(ptr,(object)from);
  }
  #endregion

  /// <summary>
  /// Call Dispose to free unmanaged resources.
  /// </summary>
  /// <remarks>
  /// If called from Dispose(true) we will dispose the unmanaged memory
  /// If called from the finalizer we will not dispose the unmanaged memory
  /// because the finalizer order is undefined.
  /// </remarks>
  /// <param name="a"></param>
  protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool a)
  {
   // When called from a finalizer (a is false), this class clears nothing and only the base is
   // called.
   if( a ) // only delete managed memory if called explicitly
   {
    try {
#region selfdestruct

     // Keeping RemoveRef inside the try means base.Dispose(true) still runs even if clearing the
     // references fails.
     RemoveRef();
#endregion
    }
    finally {
     base.Dispose(true);
    }
   }
   else
     base.Dispose(false); // let the base destructor take a crack at freeing memory.
  }
 }
}
