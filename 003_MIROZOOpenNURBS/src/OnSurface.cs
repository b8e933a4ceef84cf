using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public partial class OnSurface : OnGeometry, IOnSurface
  {
    internal unsafe MIROZO.OpenNURBS.ON_Surface* m_ptr;
    internal unsafe MIROZO.OpenNURBS.ON_Surface* m_cptr;

    internal unsafe OnSurface(MIROZO.OpenNURBS.ON_Surface* ptr, object owner) : base((MIROZO.OpenNURBS.ON_Geometry*)ptr, owner)
    {
      bool thrown = false;
      try
      {
        // The const constructor leaves m_ptr null, so mutating members that read m_ptr see zero
        // and throw ConstException instead of writing through a pointer meant to be read-only.
        this.m_cptr = ptr;
        this.m_ptr = null;
        // The flag is set only after every assignment has run, so if anything above throws, the
        // finally block sees false and disposes the partly built base object.
        thrown = true;
      }
      finally
      {
        // The check is inverted: the flag set to true means construction completed, so base
        // disposal runs only on the failure path.
        if (false == thrown)
        {
          base.Dispose(true);
        }
      }
    }

    internal unsafe OnSurface(MIROZO.OpenNURBS.ON_Surface* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner) : base((MIROZO.OpenNURBS.ON_Geometry*)ptr, handleDelete, owner)
    {
      bool thrown = false;
      try
      {
        // A writable wrapper sets both pointers to the same native object; m_cptr serves reads and
        // m_ptr serves writes.
        this.m_ptr = ptr;
        this.m_cptr = ptr;
        thrown = true;
      }
      finally
      {
        if (false == thrown)
        {
          base.Dispose(true);
        }
      }
    }

    /// <summary>
    /// All three levels of the hierarchy keep their own pair of pointers, so each pair must be set
    /// here; updating only this class would leave OnGeometry and OnObject members using the old
    /// native object.
    /// </summary>
    internal unsafe void SetPointers(MIROZO.OpenNURBS.ON_Surface* cptr, MIROZO.OpenNURBS.ON_Surface* ptr)
    {
      this.m_cptr = cptr;
      this.m_ptr = ptr;
      base.m_cptr = (MIROZO.OpenNURBS.ON_Geometry*)cptr;
      base.m_ptr = (MIROZO.OpenNURBS.ON_Geometry*)ptr;
      ((OnObject)this).m_cptr = (MIROZO.OpenNURBS.ON_Object*)cptr;
      ((OnObject)this).m_ptr = (MIROZO.OpenNURBS.ON_Object*)ptr;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
    {
      // Binding happens only once, on a wrapper with no native object yet and a non-null pointer;
      // a second call or a zero pointer returns false and changes nothing.
      if ((0 == (nint)this.m_cptr) && (0 == (nint)this.m_ptr) && (ptr != IntPtr.Zero))
      {
        this.m_cptr = (MIROZO.OpenNURBS.ON_Surface*)ptr.ToPointer();
        // With bConstOnly the wrapper stays read-only: m_ptr stays null and mutating members throw
        // ConstException.
        if (false == bConstOnly)
        {
          this.m_ptr = (MIROZO.OpenNURBS.ON_Surface*)ptr.ToPointer();
        }
        // The base classes also need the pointer, otherwise inherited members would still see no
        // native object.
        base.SetNativePointers(ptr, bConstOnly);
        return true;
      }
      return false;
    }

    public static unsafe OnSurface WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
    {
      // A zero pointer gives null instead of a wrapper around nothing.
      if (ptr == IntPtr.Zero)
      {
        return null;
      }
      else
      {
        // A const wrap uses the two-argument constructor: only m_cptr is set, mutating members
        // such as SetDomain throw ConstException, and doDelete is ignored because that base
        // constructor takes no delete flag.
        if (isConst)
        {
          return new OnSurface((MIROZO.OpenNURBS.ON_Surface*)ptr.ToPointer(), null);
        }
        else
        {
          return new OnSurface((MIROZO.OpenNURBS.ON_Surface*)ptr.ToPointer(), doDelete, owner);
        }
      }
    }
    public static unsafe OnSurface WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
    {
      if (ptr == IntPtr.Zero)
      {
        return null;
      }
      else
      {
        if (isConst)
        {
          return new OnSurface((MIROZO.OpenNURBS.ON_Surface*)ptr.ToPointer(), null);
        }
        else
        {
          // Same as the overload with an owner, but no owner object is recorded to keep alive.
          return new OnSurface((MIROZO.OpenNURBS.ON_Surface*)ptr.ToPointer(), doDelete, null);
        }
      }
    }
    /// <summary>
    /// Only this class's pointers are cleared; the base classes clear their own during
    /// base.Dispose.
    /// </summary>
    private unsafe void ClearPointers()
    {
      this.m_ptr = null;
      this.m_cptr = null;
    }
    #region IOnSurface Members

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool SetDomain(int dir, IOnInterval domain)
    {
      MIROZO.OpenNURBS.ON_Surface* lhs = this.m_ptr;
      // A null m_ptr means this wrapper is const, so changing the domain is refused.
      if (0 == (nint)lhs) throw new ConstException("OnSurface", "SetDomain");
      // The interface argument is cast to OnInterval, so any other IOnInterval implementation
      // throws InvalidCastException here; a null domain fails on the dereference below.
      MIROZO.OpenNURBS.ON_Interval* pDomain = ((OnInterval)domain).m_cptr;
      return (bool)MIROZO.OpenNURBS.Module1.hwb(lhs, dir, *pDomain);
    }

    #region delegated method OnSurface.IsSphere;
    /// <summary>
    /// The parameterless shape tests use a tolerance of 1E-12.
    /// </summary>
    public OnSphere IsSphere()
    {
      return this.IsSphere(1E-12);
    }

    #endregion

    #region delegated method OnSurface.IsCylinder;
    public OnCylinder IsCylinder()
    {
      return this.IsCylinder(1E-12);
    }

    #endregion

    #region delegated method OnSurface.IsCone;
    public OnCone IsCone()
    {
      return this.IsCone(1E-12);
    }

    #endregion

    #region delegated method OnSurface.IsTorus;
    public OnTorus IsTorus()
    {
      return this.IsTorus(1E-12);
    }

    #endregion

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool IsAtSingularity(double s, double t)
    {
      // This overload always passes true for bExact.
      return (bool)MIROZO.OpenNURBS.Module1.hwg(this.m_cptr, s, t, true);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool IsAtSingularity(double s, double t, [MarshalAs(UnmanagedType.U1)] bool bExact)
    {
      return (bool)MIROZO.OpenNURBS.Module1.hwg(this.m_cptr, s, t, bExact);
    }

    public unsafe int IsAtSeam(double s, double t)
    {
      return MIROZO.OpenNURBS.Module1.hwh(this.m_cptr, s, t);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool FrameAt(double u, double v, ref OnPlane frame)
    {
      MIROZO.OpenNURBS.ON_Plane* pPlane = frame.m_ptr;
      // The native call counts as success only when it returns exactly 1; any other value gives
      // false.
      return (1 == MIROZO.OpenNURBS.Module1.hwk(this.m_cptr, u, v, pPlane));
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool EvPoint(double u, double v, ref On3dPoint point)
    {
      MIROZO.OpenNURBS.ON_3dPoint* pPoint = point.m_ptr;
      int returnValue;
      {
        // A zero native result gives false and any non-zero result gives true; the 0 passed as
        // quadrant evaluates with the default side.
        if (0 == MIROZO.OpenNURBS.Module1.hwl(this.m_cptr, u, v, pPoint, 0, 0))
        {
          returnValue = 0;
        }
        else
        {
          returnValue = 1;
        }
      }
      return returnValue != 0;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool EvPoint(double u, double v, ref On3dPoint point, int quadrant)
    {
      MIROZO.OpenNURBS.ON_3dPoint* pPoint = point.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.hwl(this.m_cptr, u, v, pPoint, quadrant, 0))
        {
          returnValue = 0;
        }
        else
        {
          returnValue = 1;
        }
      }
      return returnValue != 0;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Ev1Der(double u, double v, ref On3dPoint point, ref On3dVector du, ref On3dVector dv)
    {
      MIROZO.OpenNURBS.ON_3dVector* pdv, pdu;
      MIROZO.OpenNURBS.ON_3dPoint* pPoint = point.m_ptr;
      pdu = du.m_ptr;
      pdv = dv.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.hwm(this.m_cptr, u, v, pPoint, pdu, pdv, 0, 0))
        {
          returnValue = 0;
        }
        else
        {
          returnValue = 1;
        }
      }
      return returnValue != 0;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Ev1Der(double u, double v, ref On3dPoint point, ref On3dVector du, ref On3dVector dv, int quadrant)
    {
      MIROZO.OpenNURBS.ON_3dVector* pdv, pdu;
      MIROZO.OpenNURBS.ON_3dPoint* pPoint = point.m_ptr;
      pdu = du.m_ptr;
      pdv = dv.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.hwm(this.m_cptr, u, v, pPoint, pdu, pdv, quadrant, 0))
        {
          returnValue = 0;
        }
        else
        {
          returnValue = 1;
        }
      }
      return returnValue != 0;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Ev2Der(double u, double v, ref On3dPoint point, ref On3dVector du, ref On3dVector dv, ref On3dVector duu, ref On3dVector duv, ref On3dVector dvv)
    {
      MIROZO.OpenNURBS.ON_3dVector* pdvv, pduv, pduu, pdv, pdu;
      MIROZO.OpenNURBS.ON_3dPoint* pPoint = point.m_ptr;
      pdu = du.m_ptr;
      pdv = dv.m_ptr;
      pduu = duu.m_ptr;
      pduv = duv.m_ptr;
      pdvv = dvv.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.hwn(this.m_cptr, u, v, pPoint, pdu, pdv, pduu, pduv, pdvv, 0, 0))
        {
          returnValue = 0;
        }
        else
        {
          returnValue = 1;
        }
      }
      return returnValue != 0;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Ev2Der(double u, double v, ref On3dPoint point, ref On3dVector du, ref On3dVector dv, ref On3dVector duu, ref On3dVector duv, ref On3dVector dvv, int quadrant)
    {
      MIROZO.OpenNURBS.ON_3dVector* pdvv, pduv, pduu, pdv, pdu;
      MIROZO.OpenNURBS.ON_3dPoint* pPoint = point.m_ptr;
      pdu = du.m_ptr;
      pdv = dv.m_ptr;
      pduu = duu.m_ptr;
      pduv = duv.m_ptr;
      pdvv = dvv.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.hwn(this.m_cptr, u, v, pPoint, pdu, pdv, pduu, pduv, pdvv, quadrant, 0))
        {
          returnValue = 0;
        }
        else
        {
          returnValue = 1;
        }
      }
      return returnValue != 0;
    }

    #region delegated method OnSurface.Evaluate1stDerivative;
    /// <summary>
    /// NE_quadrant is used as the default evaluation side for the out-parameter overloads.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public bool Evaluate1stDerivative(double u, double v, out MIROZO.OpenNURBS.ValueTypes.Point3d point, out MIROZO.OpenNURBS.ValueTypes.Vector3d du, out MIROZO.OpenNURBS.ValueTypes.Vector3d dv)
    {
      return this.Evaluate1stDerivative(u, v, out point, out du, out dv, MIROZO.OpenNURBS.IOnSurface.EvaluateQuadrant.NE_quadrant);
    }

    #endregion

    #region delegated method OnSurface.Evaluate2ndDerivative;
    [return: MarshalAs(UnmanagedType.U1)]
    public bool Evaluate2ndDerivative(double u, double v, out MIROZO.OpenNURBS.ValueTypes.Point3d point, out MIROZO.OpenNURBS.ValueTypes.Vector3d du, out MIROZO.OpenNURBS.ValueTypes.Vector3d dv, out MIROZO.OpenNURBS.ValueTypes.Vector3d duu, out MIROZO.OpenNURBS.ValueTypes.Vector3d duv, out MIROZO.OpenNURBS.ValueTypes.Vector3d dvv)
    {
      return this.Evaluate2ndDerivative(u, v, out point, out du, out dv, out duu, out duv, out dvv, MIROZO.OpenNURBS.IOnSurface.EvaluateQuadrant.NE_quadrant);
    }

    #endregion

    #region delegated method OnSurface.Evaluate3rdDerivative;
    [return: MarshalAs(UnmanagedType.U1)]
    public bool Evaluate3rdDerivative(double u, double v, out MIROZO.OpenNURBS.ValueTypes.Point3d point, out MIROZO.OpenNURBS.ValueTypes.Vector3d du, out MIROZO.OpenNURBS.ValueTypes.Vector3d dv, out MIROZO.OpenNURBS.ValueTypes.Vector3d duu, out MIROZO.OpenNURBS.ValueTypes.Vector3d duv, out MIROZO.OpenNURBS.ValueTypes.Vector3d dvv, out MIROZO.OpenNURBS.ValueTypes.Vector3d duuu, out MIROZO.OpenNURBS.ValueTypes.Vector3d duuv, out MIROZO.OpenNURBS.ValueTypes.Vector3d duvv, out MIROZO.OpenNURBS.ValueTypes.Vector3d dvvv)
    {
      return this.Evaluate3rdDerivative(u, v, out point, out du, out dv, out duu, out duv, out dvv, out duuu, out duuv, out duvv, out dvvv, MIROZO.OpenNURBS.IOnSurface.EvaluateQuadrant.NE_quadrant);
    }

    #endregion

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool EvNormal(double u, double v, ref On3dPoint point, ref On3dVector du, ref On3dVector dv, ref On3dVector normal)
    {
      MIROZO.OpenNURBS.ON_3dVector* pnormal, pdv, pdu;
      MIROZO.OpenNURBS.ON_3dPoint* pPoint = point.m_ptr;
      pdu = du.m_ptr;
      pdv = dv.m_ptr;
      pnormal = normal.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.hwo(this.m_cptr, u, v, pPoint, pdu, pdv, pnormal, 0, 0))
        {
          returnValue = 0;
        }
        else
        {
          returnValue = 1;
        }
      }
      return returnValue != 0;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool EvNormal(double u, double v, ref On3dPoint point, ref On3dVector du, ref On3dVector dv, ref On3dVector normal, int quadrant)
    {
      MIROZO.OpenNURBS.ON_3dVector* pnormal, pdv, pdu;
      MIROZO.OpenNURBS.ON_3dPoint* pPoint = point.m_ptr;
      pdu = du.m_ptr;
      pdv = dv.m_ptr;
      pnormal = normal.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.hwo(this.m_cptr, u, v, pPoint, pdu, pdv, pnormal, quadrant, 0))
        {
          returnValue = 0;
        }
        else
        {
          returnValue = 1;
        }
      }
      return returnValue != 0;
    }

    /// <summary>
    /// Overload filling only the normal; the point and partial derivatives are not requested.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool EvNormal(double u, double v, ref On3dVector normal)
    {
      MIROZO.OpenNURBS.ON_3dVector* pNormal = normal.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.hwo(this.m_cptr, u, v, pNormal, 0, 0))
        {
          returnValue = 0;
        }
        else
        {
          returnValue = 1;
        }
      }
      return returnValue != 0;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool EvNormal(double u, double v, ref On3dVector normal, int quadrant)
    {
      MIROZO.OpenNURBS.ON_3dVector* pNormal = normal.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.hwo(this.m_cptr, u, v, pNormal, quadrant, 0))
        {
          returnValue = 0;
        }
        else
        {
          returnValue = 1;
        }
      }
      return returnValue != 0;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool EvNormal(double u, double v, ref On3dPoint point, ref On3dVector normal)
    {
      MIROZO.OpenNURBS.ON_3dVector* pNormal;
      MIROZO.OpenNURBS.ON_3dPoint* pPoint = point.m_ptr;
      pNormal = normal.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.hwo(this.m_cptr, u, v, pPoint, pNormal, 0, 0))
        {
          returnValue = 0;
        }
        else
        {
          returnValue = 1;
        }
      }
      return returnValue != 0;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool EvNormal(double u, double v, ref On3dPoint point, ref On3dVector normal, int quadrant)
    {
      MIROZO.OpenNURBS.ON_3dVector* pNormal;
      MIROZO.OpenNURBS.ON_3dPoint* pPoint = point.m_ptr;
      pNormal = normal.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.hwo(this.m_cptr, u, v, pPoint, pNormal, quadrant, 0))
        {
          returnValue = 0;
        }
        else
        {
          returnValue = 1;
        }
      }
      return returnValue != 0;
    }

    public unsafe OnNurbsSurface NurbsSurface()
    {
      // Null target asks the native side to allocate a new NURBS surface; a tolerance of 0.0 and
      // null subdomains convert over the whole domain.
      MIROZO.OpenNURBS.ON_NurbsSurface* ret = MIROZO.OpenNURBS.Module1.hwp(this.m_cptr, null, 0.0, null, null);
      if (0 == (nint)ret)
      {
        return null;
      }
      else
      {
        // The new native surface is owned by this wrapper (handleDelete true) because nothing else
        // holds it.
        return new OnNurbsSurface(ret, true, null);
      }
    }

    public unsafe OnNurbsSurface NurbsSurface(OnNurbsSurface pNurbsSurface)
    {
      MIROZO.OpenNURBS.ON_NurbsSurface* ret, target = null;
      // A null argument means no target; the native side then allocates a new surface.
      if (null != pNurbsSurface)
      {
        target = pNurbsSurface.m_ptr;
      }
      ret = MIROZO.OpenNURBS.Module1.hwp(this.m_cptr, target, 0.0, null, null);
      if (0 == (nint)ret)
      {
        return null;
      }
      else
      {
        // When the native side filled the caller's surface, the caller's wrapper is returned
        // instead of a second wrapper that would also delete the same object.
        if (ret == target)
        {
          return pNurbsSurface;
        }
        else
        {
          return new OnNurbsSurface(ret, true, null);
        }
      }
    }

    public unsafe OnNurbsSurface NurbsSurface(OnNurbsSurface pNurbsSurface, double tolerance)
    {
      MIROZO.OpenNURBS.ON_NurbsSurface* ret, target = null;
      if (null != pNurbsSurface)
      {
        target = pNurbsSurface.m_ptr;
      }
      ret = MIROZO.OpenNURBS.Module1.hwp(this.m_cptr, target, tolerance, null, null);
      if (0 == (nint)ret)
      {
        return null;
      }
      else
      {
        if (ret == target)
        {
          return pNurbsSurface;
        }
        else
        {
          return new OnNurbsSurface(ret, true, null);
        }
      }
    }

    public unsafe OnNurbsSurface NurbsSurface(OnNurbsSurface pNurbsSurface, double tolerance, IOnInterval s_subdomain)
    {
      MIROZO.OpenNURBS.ON_NurbsSurface* ret, target = null;
      if (null != pNurbsSurface)
      {
        target = pNurbsSurface.m_ptr;
      }
      MIROZO.OpenNURBS.ON_Interval* pSDomain = null;
      // A null subdomain passes a null pointer, which leaves that direction unrestricted; a
      // non-OnInterval argument throws InvalidCastException.
      OnInterval sInterval = (OnInterval)s_subdomain;
      if (null != sInterval)
      {
        pSDomain = sInterval.m_cptr;
      }
      ret = MIROZO.OpenNURBS.Module1.hwp(this.m_cptr, target, tolerance, pSDomain, null);
      if (0 == (nint)ret)
      {
        return null;
      }
      else
      {
        if (ret == target)
        {
          return pNurbsSurface;
        }
        else
        {
          return new OnNurbsSurface(ret, true, null);
        }
      }
    }

    public unsafe OnNurbsSurface NurbsSurface(OnNurbsSurface pNurbsSurface, double tolerance, IOnInterval s_subdomain, IOnInterval t_subdomain)
    {
      MIROZO.OpenNURBS.ON_NurbsSurface* ret, target = null;
      if (null != pNurbsSurface)
      {
        target = pNurbsSurface.m_ptr;
      }
      MIROZO.OpenNURBS.ON_Interval* pSDomain = null;
      OnInterval sInterval = (OnInterval)s_subdomain;
      if (null != sInterval)
      {
        pSDomain = sInterval.m_cptr;
      }
      MIROZO.OpenNURBS.ON_Interval* pTDomain = null;
      OnInterval tInterval = (OnInterval)t_subdomain;
      if (null != tInterval)
      {
        pTDomain = tInterval.m_cptr;
      }
      ret = MIROZO.OpenNURBS.Module1.hwp(this.m_cptr, target, tolerance, pSDomain, pTDomain);
      if (0 == (nint)ret)
      {
        return null;
      }
      else
      {
        if (ret == target)
        {
          return pNurbsSurface;
        }
        else
        {
          return new OnNurbsSurface(ret, true, null);
        }
      }
    }
    public unsafe void DestroySurfaceTree()
    {
      MIROZO.OpenNURBS.ON_Surface* lhs = this.m_ptr;
      // Destroying the tree modifies the native object, so a const wrapper is refused.
      if (0 == (nint)lhs) throw new ConstException("OnSurface", "DestroySurfaceTree");
      MIROZO.OpenNURBS.Module1.hwq(lhs);
    }

    #region delegated method OnSurface.AreaMassProperties;
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool AreaMassProperties(ref OnMassProperties mp)
    {
      MIROZO.OpenNURBS.ON_MassProperties* pMP = mp.m_ptr;
      // Defaults for the shorter overloads: every moment kind is computed and both tolerances are
      // 1E-06.
      return (bool)MIROZO.OpenNURBS.Module1.hwr(this.m_cptr, pMP, true, true, true, true, 1E-06, 1E-06);
    }

    #endregion

    #region delegated method OnSurface.AreaMassProperties;
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea)
    {
      MIROZO.OpenNURBS.ON_MassProperties* pMP = mp.m_ptr;
      return (bool)MIROZO.OpenNURBS.Module1.hwr(this.m_cptr, pMP, bArea, true, true, true, 1E-06, 1E-06);
    }

    #endregion

    #region delegated method OnSurface.AreaMassProperties;
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments)
    {
      MIROZO.OpenNURBS.ON_MassProperties* pMP = mp.m_ptr;
      return (bool)MIROZO.OpenNURBS.Module1.hwr(this.m_cptr, pMP, bArea, bFirstMoments, true, true, 1E-06, 1E-06);
    }

    #endregion

    #region delegated method OnSurface.AreaMassProperties;
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments)
    {
      MIROZO.OpenNURBS.ON_MassProperties* pMP = mp.m_ptr;
      return (bool)MIROZO.OpenNURBS.Module1.hwr(this.m_cptr, pMP, bArea, bFirstMoments, bSecondMoments, true, 1E-06, 1E-06);
    }

    #endregion

    #region delegated method OnSurface.AreaMassProperties;
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments)
    {
      MIROZO.OpenNURBS.ON_MassProperties* pMP = mp.m_ptr;
      return (bool)MIROZO.OpenNURBS.Module1.hwr(this.m_cptr, pMP, bArea, bFirstMoments, bSecondMoments, bProductMoments, 1E-06, 1E-06);
    }

    #endregion

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, double rel_tol)
    {
      MIROZO.OpenNURBS.ON_MassProperties* pMP = mp.m_ptr;
      return (bool)MIROZO.OpenNURBS.Module1.hwr(this.m_cptr, pMP, bArea, bFirstMoments, bSecondMoments, bProductMoments, rel_tol, 1E-06);
    }

    #region delegated method OnSurface.AreaMassProperties;
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, double rel_tol, double abs_tol)
    {
      MIROZO.OpenNURBS.ON_MassProperties* pMP = mp.m_ptr;
      return (bool)MIROZO.OpenNURBS.Module1.hwr(this.m_cptr, pMP, bArea, bFirstMoments, bSecondMoments, bProductMoments, rel_tol, abs_tol);
    }

    #endregion

    #region delegated method OnSurface.VolumeMassProperties;
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool VolumeMassProperties(ref OnMassProperties mp)
    {
      MIROZO.OpenNURBS.ON_MassProperties* pMP = mp.m_ptr;
      // ON_UNSET_POINT is passed as the base point when the caller gives none.
      return (bool)MIROZO.OpenNURBS.Module1.hws(this.m_cptr, pMP, true, true, true, true, MIROZO.OpenNURBS.Module1.ON_UNSET_POINT, 1E-06, 1E-06);
    }

    #endregion

    #region delegated method OnSurface.VolumeMassProperties;
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume)
    {
      MIROZO.OpenNURBS.ON_MassProperties* pMP = mp.m_ptr;
      return (bool)MIROZO.OpenNURBS.Module1.hws(this.m_cptr, pMP, bVolume, true, true, true, MIROZO.OpenNURBS.Module1.ON_UNSET_POINT, 1E-06, 1E-06);
    }

    #endregion

    #region delegated method OnSurface.VolumeMassProperties;
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments)
    {
      MIROZO.OpenNURBS.ON_MassProperties* pMP = mp.m_ptr;
      return (bool)MIROZO.OpenNURBS.Module1.hws(this.m_cptr, pMP, bVolume, bFirstMoments, true, true, MIROZO.OpenNURBS.Module1.ON_UNSET_POINT, 1E-06, 1E-06);
    }

    #endregion

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments)
    {
      MIROZO.OpenNURBS.ON_MassProperties* pMP = mp.m_ptr;
      return (bool)MIROZO.OpenNURBS.Module1.hws(this.m_cptr, pMP, bVolume, bFirstMoments, bSecondMoments, true, MIROZO.OpenNURBS.Module1.ON_UNSET_POINT, 1E-06, 1E-06);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments)
    {
      MIROZO.OpenNURBS.ON_MassProperties* pMP = mp.m_ptr;
      return (bool)MIROZO.OpenNURBS.Module1.hws(this.m_cptr, pMP, bVolume, bFirstMoments, bSecondMoments, bProductMoments, MIROZO.OpenNURBS.Module1.ON_UNSET_POINT, 1E-06, 1E-06);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, IOn3dPoint base_point)
    {
      MIROZO.OpenNURBS.ON_3dPoint* pbase_point;
      MIROZO.OpenNURBS.ON_MassProperties* pMP = mp.m_ptr;
      // The base point is dereferenced and copied to the native call; a null or non-On3dPoint
      // argument throws before the call.
      pbase_point = ((On3dPoint)base_point).constPointer;
      return (bool)MIROZO.OpenNURBS.Module1.hws(this.m_cptr, pMP, bVolume, bFirstMoments, bSecondMoments, bProductMoments, *pbase_point, 1E-06, 1E-06);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, IOn3dPoint base_point, double rel_tol)
    {
      MIROZO.OpenNURBS.ON_3dPoint* pbase_point;
      MIROZO.OpenNURBS.ON_MassProperties* pMP = mp.m_ptr;
      pbase_point = ((On3dPoint)base_point).constPointer;
      return (bool)MIROZO.OpenNURBS.Module1.hws(this.m_cptr, pMP, bVolume, bFirstMoments, bSecondMoments, bProductMoments, *pbase_point, rel_tol, 1E-06);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, IOn3dPoint base_point, double rel_tol, double abs_tol)
    {
      MIROZO.OpenNURBS.ON_3dPoint* pbase_point;
      MIROZO.OpenNURBS.ON_MassProperties* pMP = mp.m_ptr;
      pbase_point = ((On3dPoint)base_point).constPointer;
      return (bool)MIROZO.OpenNURBS.Module1.hws(this.m_cptr, pMP, bVolume, bFirstMoments, bSecondMoments, bProductMoments, *pbase_point, rel_tol, abs_tol);
    }

    #endregion

    public unsafe OnSurface Duplicate()
    {
      // The duplicate is a new native object, so the wrapper below owns and deletes it.
      MIROZO.OpenNURBS.ON_Surface* ret = MIROZO.OpenNURBS.Module1.hvz(this.m_cptr);
      if (0 == (nint)ret)
      {
        return null;
      }
      else
      {
        return new OnSurface(ret, true, null);
      }
    }

    public static unsafe OnSurface Cast(OnObject from)
    {
      // A writable cast uses from.m_ptr; for a const source that pointer is null.
      MIROZO.OpenNURBS.ON_Surface* ret = MIROZO.OpenNURBS.Module1.ksu(from.m_ptr);
      if (0 == (nint)ret)
      {
        return null;
      }
      else
      {
        // The result does not delete the native object, since it belongs to from; from is passed
        // as owner to keep it alive while the cast wrapper is used.
        return new OnSurface(ret, false, from);
      }
    }

    public static unsafe IOnSurface ConstCast(IOnObject from)
    {
      // The const cast reads m_cptr, so it also works on read-only sources; the result is
      // read-only as well.
      MIROZO.OpenNURBS.ON_Surface* ret = MIROZO.OpenNURBS.Module1.hvy(((OnObject)from).m_cptr);
      if (0 == (nint)ret)
      {
        return null;
      }
      else
      {
        return new OnSurface(ret, from);
      }
    }

    protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
    {
      if (disposing)
      {
        // Pointers are cleared before base disposal, and the finally block ensures base.Dispose
        // still runs if clearing throws.
        try
        {
          this.ClearPointers();
        }
        finally
        {
          base.Dispose(true);
        }
      }
      else
      {
        // On the finalizer path managed state is left alone and only the base releases native
        // resources.
        base.Dispose(false);
      }
    }
  }
}
