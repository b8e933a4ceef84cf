using System;
using System.Runtime.InteropServices;
using System.Reflection;
namespace MIROZO.OpenNURBS
{
 /// <summary>
 /// The ON_CurveProxy class publicly distributes the ON_Curve 
 /// virtual member functions.  For each member function such as call such as
 /// "P=ProxyCurve.PointAt(curve_t)"  = the result of the ProxyCurve's member 
 /// function call "Pcs=ProxyCurve.ProxyCurve().PointAt(t)".
 /// </summary>
#pragma warning disable 1591
 public partial class OnCurveProxy : OnCurve, IOnCurveProxy
#pragma warning restore 1591
 {
  /// <summary>
  /// Mutable pointer to the native proxy; null for read-only wrappers.
  /// </summary>
  internal unsafe ON_CurveProxy* m_ptr;
  /// <summary>
  /// Read-only pointer used by the query methods. The ValueType constructor leaves it null until
  /// SetPointers or SetNativePointers attaches a native object.
  /// </summary>
  internal unsafe ON_CurveProxy* CurveProxyConstPtr;

  internal unsafe OnCurveProxy(ON_CurveProxy* ptr, object owner) : base((ON_Curve*)ptr, owner)
  {
    CurveProxyConstPtr = ptr;
    m_ptr = null;
  }

  internal unsafe OnCurveProxy(ON_CurveProxy* ptr, bool handleDelete, object owner) : base((ON_Curve*)ptr, handleDelete, owner)
  {
    m_ptr = ptr;
    CurveProxyConstPtr = ptr;
  }
  #region virtual overrides
  #endregion

  /// <summary>
  /// Both pointers start null, so the wrapper is not usable until SetPointers or SetNativePointers
  /// is called.
  /// </summary>
  protected unsafe OnCurveProxy(System.ValueType s) : base(s)
  {
   bool success = false;
   try
   {
    m_ptr = null;
    CurveProxyConstPtr = null;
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
  /// Passes the same pointers down as ON_Curve pointers so that all levels stay consistent.
  /// </summary>
  internal unsafe void SetPointers( ON_CurveProxy* cptr, ON_CurveProxy* ptr )
  {
   CurveProxyConstPtr = cptr;
   m_ptr = ptr;
   base.SetPointers( (ON_Curve*)cptr, (ON_Curve*)ptr );
  }

  [return: MarshalAs(UnmanagedType.U1)]
  protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
  {
   // Pointers are attached only once, only for a non-zero IntPtr and only while both pointers are
   // still null.
   if( CurveProxyConstPtr==null && m_ptr==null && ptr!=System.IntPtr.Zero )
   {
    CurveProxyConstPtr = (ON_CurveProxy*)ptr.ToPointer();
    if( !bConstOnly ) m_ptr = (ON_CurveProxy*)ptr.ToPointer();
    base.SetNativePointers( ptr, bConstOnly);
    return true;
   }
   return false;
  }

  /// <summary>
  /// WrapNativePointer is the only function whose use could allow construction of
  /// valid non-const OnCurveProxy objects from an IntPtr to a const object.
  /// DO NOT USE THIS FUNCTION unless you are completely sure you know what you are doing.
  /// </summary>
  /// <returns>
  /// valid OnCurveProxy</returns>
  /// <param name="ptr"></param>
  /// <param name="isConst"></param>
  /// <param name="doDelete"></param>
  /// <param name="owner"></param>
  public new static unsafe OnCurveProxy WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
  {
   // Returns null for a zero pointer. A const wrapper ignores doDelete.
   if( ptr==System.IntPtr.Zero )
    return null;
   else if( isConst )
    return new OnCurveProxy((ON_CurveProxy*) ptr.ToPointer(), owner );
   else
    return new OnCurveProxy((ON_CurveProxy*) ptr.ToPointer(), doDelete, owner);
  }
  /// <summary>
  /// WrapNativePointer is the only function whose use could allow construction of
  /// valid non-const OnCurveProxy objects from an IntPtr to a const object.
  /// DO NOT USE THIS FUNCTION unless you are completely sure you know what you are doing.
  /// </summary>
  /// <returns>
  /// valid OnCurveProxy</returns>
  /// <param name="ptr"></param>
  /// <param name="isConst"></param>
  /// <param name="doDelete"></param>
  public new static unsafe OnCurveProxy WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
  {
   // Same as the overload above, with a null owner for the writable case.
   if( ptr==System.IntPtr.Zero )
    return null;
   else if( isConst )
    return new OnCurveProxy((ON_CurveProxy*) ptr.ToPointer(), (object)null);
   else
    return new OnCurveProxy((ON_CurveProxy*) ptr.ToPointer(), doDelete, (object)null );
  }

  #region methods
#region selfimp

  /// <summary>
  /// RemoveRef will do pointer manipulation.
  /// </summary>
  private unsafe void RemoveRef()
  {
    // Clears only the managed references; the base Dispose handles the native side.
    m_ptr = null;
    CurveProxyConstPtr = null;
  }
#endregion
  #endregion



  /// <summary>
  /// Gets the curve being proxied.
  /// </summary>
  /// <remarks>
  /// This is NOT a wrapper for a C++ virtual function.
  /// </remarks>
  /// <returns>
  /// Pointer to the proxied curve.
  /// </returns>
  public unsafe IOnCurve ProxyCurve()
  {
   // The proxied curve is wrapped read-only with this proxy as owner, and the wrapper never frees
   // it. It returns null when nothing is proxied.
   ON_Curve* revalue = NativeMethods.ON_CurveProxy_ProxyCurve(CurveProxyConstPtr);
   if( revalue==null) return null;
   return new OnCurve(revalue, this);
  }

  /// <summary>
  /// The SetDomain() and SetProxyCurveDomain() functions
  /// and the IsReversed() function are only functions that
  /// are tool-dependent.
  /// SetProxyCurveDomain() sets the parameterization of the
  /// underyling curve to the specified interval.  Note that this 
  /// may override preference set earlier by SetDomain().
  /// </summary>
  /// <param name="proxy_curve_subdomain">
  /// If the proxy_curve_subdomain[0] is greater than the proxy
  /// curve_subdomain[1], then the proxy curve will be reversed
  /// (IsReversed() will be true and proxy_curve_subdomain will
  /// be increasing).
  /// </param>
  [return: MarshalAs(UnmanagedType.U1)]
  public unsafe bool SetProxyCurveDomain(IOnInterval proxy_curve_subdomain)
  {
   ON_CurveProxy* m_ptr0 = m_ptr;
   if( m_ptr0==null ) throw new ConstException("OnCurveProxy", "SetProxyCurveDomain");
   // The interval is copied by value into the native call, so later changes to the argument have
   // no effect on the proxy.
   OnInterval inp0 = (OnInterval)proxy_curve_subdomain;
   ON_Interval* arg1 = inp0 .m_cptr;
   bool revalue = NativeMethods.ON_CurveProxy_SetProxyCurveDomain(m_ptr0, *arg1);
   return revalue;
  }
  /// <summary>
  /// Gets whether the proxied curve runs in the reverse direction of this curve.
  /// </summary>
  [return: MarshalAs(UnmanagedType.U1)]
  public unsafe bool ProxyCurveIsReversed()
  {
   bool revalue = NativeMethods.ON_CurveProxy_ProxyCurveIsReversed(CurveProxyConstPtr);
   return revalue;
  }

  /// <summary>
  /// Converts a parameter of this curve to the corresponding
  /// parameter of the proxied curve.
  /// </summary>
  /// <param name="t">
  /// parameter of this curve
  /// </param>
  public unsafe double RealCurveParameter(double t)
  {
   // For example, if this curve is the proxied curve's parameter range restricted and/or reversed,
   // t is mapped into the proxied curve's own parameter range.
   double revalue = NativeMethods.ON_CurveProxy_RealCurveParameter(CurveProxyConstPtr, t);
   return revalue;
  }

  /// <summary>
  /// Converts a parameter of the proxied curve to the corresponding
  /// parameter of this curve.
  /// </summary>
  /// <param name="real_curve_parameter">
  /// parameter of the proxied curve
  /// </param>
  public unsafe double ThisCurveParameter(double real_curve_parameter)
  {
   double revalue = NativeMethods.ON_CurveProxy_ThisCurveParameter(CurveProxyConstPtr, real_curve_parameter);
   return revalue;
  }

  /// <summary>
  /// Restricts the domain of the curve.  This may or may not be 
  /// tool-dependent.  Use SetProxyCurveDomain() for tools that
  /// must have precise control.
  /// </summary>
  /// <param name="domain">
  /// If there are existing parameterization preferences
  /// and domain is an increasing interval, the 
  /// preferred curve will be restricted to 
  /// that domain.
  /// </param>
  [return: MarshalAs(UnmanagedType.U1)]
  public unsafe bool SetDomain(IOnInterval domain)
  {
   ON_CurveProxy* m_ptr0 = m_ptr;
   if( m_ptr0==null ) throw new ConstException("OnCurveProxy", "SetDomain");
   // domain must be an OnInterval, and it is passed by value.
   OnInterval inp0 = (OnInterval)domain;
   ON_Interval* arg1 = inp0 .m_cptr;
   bool revalue = NativeMethods.ON_CurveProxy_SetDomain(m_ptr0, *arg1);
   return revalue;
  }

  /// <summary>
  /// \brief Duplicates an existing curve proxy.
  /// 
  /// \return the duplicate curve proxy
  /// 
  /// \remarks Calling code responsible for destroying duplicate curve.
  /// </summary>
  public unsafe OnCurveProxy Duplicate()
  {
   // The duplicate owns its native copy.
   ON_CurveProxy* revalue = NativeMethods.ON_CurveProxy_Duplicate(CurveProxyConstPtr);
   if( revalue==null) return null;
   return new OnCurveProxy(revalue, true, (object)null );
  }

  #region casting, not abstract
  /// <summary>
  /// Casts a <see cref="MIROZO.OpenNURBS.OnObject"/> to an OnCurveProxy
  /// </summary>
  /// <returns>
  /// The OnCurveProxy which points to the same native object as the left, or null if the
  /// cast failed because the native object is not an ON_CurveProxy
  /// </returns>
  /// <param name="from">an OnObject</param>
  public static unsafe OnCurveProxy Cast( OnObject from )
  {
   // The writable pointer of from is used, so a const source passes null to the native cast. The
   // result keeps from as its owner.
   ON_CurveProxy* ptr = NativeMethods.ON_CurveProxy_Cast(from.m_ptr);
   if( ptr==null ) return null;
   return new OnCurveProxy(ptr, false, (object)from);
  }

  /// <summary>
  /// Casts an <see cref="MIROZO.OpenNURBS.IOnObject"/> to an IOnCurveProxy
  /// </summary>
  /// <returns>
  /// The const OnCurveProxy or null if the
  /// cast failed because the native object is not an ON_CurveProxy
  /// </returns>
  /// <param name="from">an IOnObject</param>
  public static unsafe IOnCurveProxy ConstCast( IOnObject from )
  {
   // The cast to OnObject throws if from is not an OnObject.
   ON_CurveProxy* ptr = NativeMethods.ON_CurveProxy_ConstCast(((OnObject)from).m_cptr);
   if( ptr==null ) return null;
   return new OnCurveProxy(ptr,(object)from);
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
   // Finalizer calls skip RemoveRef and go straight to the base.
   if( a ) // only delete managed memory if called explicitly
   {
    try {
#region selfdestruct

     // The try/finally ensures the base dispose always runs.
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

   public unsafe OnInterval ProxyCurveDomain()
   {
     OnInterval rc = new OnInterval();
     NativeMethods.ON_CurveProxy_ProxyCurveDomain(CurveProxyConstPtr, rc.m_ptr);
     return rc;
   }

   public unsafe int Dimension()
   {
     return NativeMethods.ON_CurveProxy_Dimension(CurveProxyConstPtr);
   }
 }
}
