using System;
using System.Runtime.InteropServices;
namespace MIROZO.OpenNURBS
{
 /// <summary>
 /// The ON_SurfaceProxy class publicly distributes the ON_Surface 
 /// virtual member functions.  For each member function such as call such as
 /// "P=ProxySurface.PointAt(s,t)" = 
 /// the result of the  ProxySurface's member function call 
 /// "Pcs=ProxySurface.ProxySurface().PointAt(a,b)"
 /// where a,b=ProxySurface.ConvertSurfaceParameter(s,t)
 /// </summary>
#pragma warning disable 1591
 public partial class OnSurfaceProxy : OnSurface, IOnSurfaceProxy
#pragma warning restore 1591
 {
  /// <summary>
  /// Mutable pointer to the native proxy; null for read-only wrappers.
  /// </summary>
  internal unsafe ON_SurfaceProxy* m_ptr;
  /// <summary>
  /// Read-only pointer used by the query methods. It stays null after the ValueType constructor
  /// until pointers are attached.
  /// </summary>
  internal unsafe ON_SurfaceProxy* SurfaceProxyConstPtr;

  internal unsafe OnSurfaceProxy(ON_SurfaceProxy* ptr, object owner) : base((ON_Surface*)ptr, owner)
  {
    SurfaceProxyConstPtr = ptr;
    m_ptr = null;
  }

  internal unsafe OnSurfaceProxy(ON_SurfaceProxy* ptr, bool handleDelete, object owner) : base((ON_Surface*)ptr, handleDelete, owner)
  {
    m_ptr = ptr;
    SurfaceProxyConstPtr = ptr;
  }
  #region virtual overrides
  #endregion

  /// <summary>
  /// Both pointers start null; they are set later by SetPointers or SetNativePointers.
  /// </summary>
  protected unsafe OnSurfaceProxy(System.ValueType s) : base(s)
  {
   bool success = false;
   try
   {
    m_ptr = null;
    SurfaceProxyConstPtr = null;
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
  /// Keeps this level and the ON_Surface base pointing at the same native object.
  /// </summary>
  internal unsafe void SetPointers( ON_SurfaceProxy* cptr, ON_SurfaceProxy* ptr )
  {
   SurfaceProxyConstPtr = cptr;
   m_ptr = ptr;
   base.SetPointers( (ON_Surface*)cptr, (ON_Surface*)ptr );
  }

  [return: MarshalAs(UnmanagedType.U1)]
  protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
  {
   // Pointers are attached only to an empty wrapper and only for a non-zero IntPtr; otherwise the
   // method returns false.
   if( SurfaceProxyConstPtr==null && m_ptr==null && ptr!=System.IntPtr.Zero )
   {
    SurfaceProxyConstPtr = (ON_SurfaceProxy*)ptr.ToPointer();
    if( !bConstOnly ) m_ptr = (ON_SurfaceProxy*)ptr.ToPointer();
    base.SetNativePointers( ptr, bConstOnly);
    return true;
   }
   return false;
  }

  /// <summary>
  /// WrapNativePointer is the only function whose use could allow construction of
  /// valid non-const OnSurfaceProxy objects from an IntPtr to a const object.
  /// DO NOT USE THIS FUNCTION unless you are completely sure you know what you are doing.
  /// </summary>
  /// <returns>
  /// valid OnSurfaceProxy</returns>
  /// <param name="ptr"></param>
  /// <param name="isConst"></param>
  /// <param name="doDelete"></param>
  /// <param name="owner"></param>
  public new static unsafe OnSurfaceProxy WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
  {
   // Returns null for a zero pointer. A const wrapper ignores doDelete.
   if( ptr==System.IntPtr.Zero )
    return null;
   else if( isConst )
    return new OnSurfaceProxy((ON_SurfaceProxy*) ptr.ToPointer(), owner );
   else
    return new OnSurfaceProxy((ON_SurfaceProxy*) ptr.ToPointer(), doDelete, owner);
  }
  /// <summary>
  /// WrapNativePointer is the only function whose use could allow construction of
  /// valid non-const OnSurfaceProxy objects from an IntPtr to a const object.
  /// DO NOT USE THIS FUNCTION unless you are completely sure you know what you are doing.
  /// </summary>
  /// <returns>
  /// valid OnSurfaceProxy</returns>
  /// <param name="ptr"></param>
  /// <param name="isConst"></param>
  /// <param name="doDelete"></param>
  public new static unsafe OnSurfaceProxy WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
  {
   // Same as the overload above, with a null owner for the writable case.
   if( ptr==System.IntPtr.Zero )
    return null;
   else if( isConst )
    return new OnSurfaceProxy((ON_SurfaceProxy*) ptr.ToPointer(), (object)null);
   else
    return new OnSurfaceProxy((ON_SurfaceProxy*) ptr.ToPointer(), doDelete, (object)null );
  }

  #region methods
#region selfimp

  /// <summary>
  /// RemoveRef will do pointer manipulation.
  /// </summary>
  private unsafe void RemoveRef()
  {
    // Clears only the managed pointers; the native side is left to the base Dispose.
    m_ptr = null;
    SurfaceProxyConstPtr = null;
  }
#endregion
  #endregion



  /// <summary>
  /// Gets the surface being proxied.
  /// </summary>
  /// <remarks>
  /// This is NOT a wrapper for a C++ virtual function.
  /// </remarks>
  public unsafe IOnSurface ProxySurface()
  {
   // The proxied surface is wrapped read-only, owned by this proxy and never freed by it. The
   // result is null when nothing is proxied.
   ON_Surface* revalue = NativeMethods.ON_SurfaceProxy_ProxySurface(SurfaceProxyConstPtr);
   if( revalue==null) return null;
   return new OnSurface(revalue, this);
  }

  /// <summary>
  /// If true, the proxy surface's u-v parameterization is transposed compared
  /// to the u-v parameterization of the proxy.  When
  /// ProxySurfaceIsTransposed()==true, any calls to Evaluate(u,v,...)
  /// compute the point P0=ProxySurface().Evaluate(v,u,...), then
  /// swap the iso-parameteric partials.
  /// Whether or not the proxy surface is transposed is tool-dependent.
  /// </summary>
  [return: MarshalAs(UnmanagedType.U1)]
  public unsafe bool ProxySurfaceIsTransposed()
  {
   bool revalue = NativeMethods.ON_SurfaceProxy_ProxySurfaceIsTransposed(SurfaceProxyConstPtr);
   return revalue;
  }

  /// <summary>
  /// \brief Duplicates an existing surface proxy.
  /// 
  /// \return the duplicate surface proxy.
  /// 
  /// \remarks Calling code responsible for destroying duplicate surface proxy.
  /// </summary>
  public unsafe OnSurfaceProxy Duplicate()
  {
   // The duplicate owns its native copy.
   ON_SurfaceProxy* revalue = NativeMethods.ON_SurfaceProxy_Duplicate(SurfaceProxyConstPtr);
   if( revalue==null) return null;
   return new OnSurfaceProxy(revalue, true, (object)null );
  }

  #region casting, not abstract
  /// <summary>
  /// Casts a <see cref="MIROZO.OpenNURBS.OnObject"/> to an OnSurfaceProxy
  /// </summary>
  /// <returns>
  /// The OnSurfaceProxy which points to the same native object as the left, or null if the
  /// cast failed because the native object is not an ON_SurfaceProxy
  /// </returns>
  /// <param name="from">an OnObject</param>
  public static unsafe OnSurfaceProxy Cast( OnObject from )
  {
   // The writable pointer of from is used, so a const source gives the native cast a null pointer.
   // The result keeps from as its owner.
   ON_SurfaceProxy* ptr = NativeMethods.ON_SurfaceProxy_Cast(from.m_ptr);
   if( ptr==null ) return null;
   return new OnSurfaceProxy(ptr, false, (object)from);
  }

  /// <summary>
  /// Casts an <see cref="MIROZO.OpenNURBS.IOnObject"/> to an IOnSurfaceProxy
  /// </summary>
  /// <returns>
  /// The const OnSurfaceProxy or null if the
  /// cast failed because the native object is not an ON_SurfaceProxy
  /// </returns>
  /// <param name="from">an IOnObject</param>
  public static unsafe IOnSurfaceProxy ConstCast( IOnObject from )
  {
   // The cast to OnObject throws if from is not an OnObject.
   ON_SurfaceProxy* ptr = NativeMethods.ON_SurfaceProxy_ConstCast(((OnObject)from).m_cptr);
   if( ptr==null ) return null;
   return new OnSurfaceProxy(ptr,(object)from);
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
   // Finalizer calls only reach the base.
   if( a ) // only delete managed memory if called explicitly
   {
    try {
#region selfdestruct

     // The try/finally ensures the base dispose runs even if RemoveRef throws.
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

   public unsafe int Dimension()
   {
     return NativeMethods.ON_SurfaceProxy_Dimension(SurfaceProxyConstPtr);
   }
 }
}
