/*
 * Wraps a native surface object behind two raw pointers and forwards each geometric query to a
 * matching native function in Module1. m_cptr is the read pointer that every query uses. m_ptr is
 * the write pointer; it stays null for const wrappers, and SetDomain and DestroySurfaceTree throw
 * ConstException when it is null. Methods that get a new native object back (duplicates, NURBS
 * forms, meshes, curves, splits, offsets) wrap it in a wrapper created with handleDelete set. When
 * the caller supplies a target object and the native call writes into that same object, the
 * caller's wrapper is returned instead. Dispose clears both pointers before the base class
 * disposes.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public partial class OnSurface : OnGeometry, IOnSurface
  {
    /// <summary>
    /// Writable native pointer. It is null for const wrappers, and the mutating methods test it to
    /// reject writes.
    /// </summary>
    internal unsafe ON_Surface* m_ptr;
    /// <summary>
    /// Read-only native pointer. Every query and evaluation in this class reads through it, so it
    /// must be set for any wrapper that is used.
    /// </summary>
    internal unsafe ON_Surface* m_cptr;

    /// <summary>
    /// Passes s to the base constructor without touching either pointer field. Both stay null,
    /// which is the state SetNativePointers requires before it will bind a pointer.
    /// </summary>
    protected OnSurface(ValueType s) : base(s) { }

    /// <summary>
    /// Const wrapper: sets only m_cptr, so mutating calls throw. The flag becomes true only after
    /// both assignments finish. If the body exits early by exception, the finally block sees false
    /// and disposes the base part, so the half-built object is not left holding the pointer.
    /// </summary>
    internal unsafe OnSurface(ON_Surface* ptr, object owner) : base((ON_Geometry*)ptr, owner)
    {
      bool thrown = false;
      try
      {
        this.m_cptr = ptr;
        this.m_ptr = null;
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
    /// Mutable wrapper: both pointers point at the same native surface, and handleDelete is handed
    /// to the base class. The guard works as in the const constructor, disposing the base part only
    /// if the assignments did not complete.
    /// </summary>
    internal unsafe OnSurface(ON_Surface* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner) : base((ON_Geometry*)ptr, handleDelete, owner)
    {
      bool thrown = false;
      try
      {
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
    /// Sets the pointer pair at each level of the hierarchy. This class, OnGeometry and OnObject
    /// each declare their own m_cptr and m_ptr, and each level reads its own copy. Setting only
    /// this level would leave the base-class calls using stale pointers.
    /// </summary>
    internal unsafe void SetPointers(ON_Surface* cptr, ON_Surface* ptr)
    {
      this.m_cptr = cptr;
      this.m_ptr = ptr;
      base.m_cptr = (ON_Geometry*)cptr;
      base.m_ptr = (ON_Geometry*)ptr;
      ((OnObject)this).m_cptr = (ON_Object*)cptr;
      ((OnObject)this).m_ptr = (ON_Object*)ptr;
    }

    /// <summary>
    /// Binds a pointer only to an unbound wrapper: both fields must be zero and ptr must be
    /// non-zero. For example, a wrapper that already holds a pointer, or a call with IntPtr.Zero,
    /// returns false and changes nothing.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
    {
      if ((0 == (nint)this.m_cptr) && (0 == (nint)this.m_ptr) && (ptr != IntPtr.Zero))
      {
        this.m_cptr = (ON_Surface*)ptr.ToPointer();
        // With bConstOnly set, m_ptr stays null and the wrapper becomes read-only.
        if (false == bConstOnly)
        {
          this.m_ptr = (ON_Surface*)ptr.ToPointer();
        }
        // Passes the same pointer and flag to the base so that the OnGeometry and OnObject fields
        // match this level.
        base.SetNativePointers(ptr, bConstOnly);
        return true;
      }
      return false;
    }

    /// <summary>
    /// Returns null for a zero pointer. With isConst set, it uses the const constructor and ignores
    /// doDelete. Otherwise it builds a mutable wrapper that passes doDelete on as handleDelete. The
    /// owner object is passed to the base constructor.
    /// </summary>
    public static unsafe OnSurface WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
      {
        return null;
      }
      else
      {
        if (isConst)
        {
          return new OnSurface((ON_Surface*)ptr.ToPointer(), owner);
        }
        else
        {
          return new OnSurface((ON_Surface*)ptr.ToPointer(), doDelete, owner);
        }
      }
    }
    /// <summary>
    /// Same as the overload above, but passes a null owner to both constructors.
    /// </summary>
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
          return new OnSurface((ON_Surface*)ptr.ToPointer(), null);
        }
        else
        {
          return new OnSurface((ON_Surface*)ptr.ToPointer(), doDelete, null);
        }
      }
    }
    /// <summary>
    /// Nulls only this level's pointers. The base-class copies are left for base.Dispose to handle.
    /// </summary>
    private unsafe void ClearPointers()
    {
      this.m_ptr = null;
      this.m_cptr = null;
    }
    #region IOnSurface Members

    /// <summary>
    /// Requires a writable wrapper and throws ConstException otherwise. domain must be a non-null
    /// OnInterval, because it is cast directly and its native interval is dereferenced and passed
    /// by value.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool SetDomain(int dir, IOnInterval domain)
    {
      ON_Surface* lhs = this.m_ptr;
      if (0 == (nint)lhs) throw new ConstException("OnSurface", "SetDomain");
      ON_Interval* pDomain = ((OnInterval)domain).m_cptr;
      return MIROZO.OpenNURBS.Module1.ON_Surface_SetDomain(lhs, dir, *pDomain);
    }

    #region delegated method OnSurface.IsSphere;
    /// <summary>
    /// Uses OnUtil.On_ZERO_TOLERANCE as the default tolerance.
    /// </summary>
    public OnSphere IsSphere()
    {
      return this.IsSphere(OnUtil.On_ZERO_TOLERANCE);
    }

    /// <summary>
    /// Allocates an empty sphere first so the native call has somewhere to write. The sphere is
    /// returned only when the native test succeeds; otherwise the allocation is discarded and null
    /// comes back.
    /// </summary>
    public unsafe OnSphere IsSphere(double tolerance)
    {
      OnSphere sphere = new OnSphere();
      return Module1.ON_Surface_IsSphere(this.m_cptr, sphere.m_ptr, tolerance) ? sphere : null;
    }

    #endregion

    #region delegated method OnSurface.IsCylinder;
    /// <summary>
    /// Uses OnUtil.On_ZERO_TOLERANCE as the default tolerance.
    /// </summary>
    public OnCylinder IsCylinder()
    {
      return this.IsCylinder(OnUtil.On_ZERO_TOLERANCE);
    }

    /// <summary>
    /// Same pattern as IsSphere: the native call fills a fresh cylinder, which is returned on
    /// success and replaced by null on failure.
    /// </summary>
    public unsafe OnCylinder IsCylinder(double tolerance)
    {
      OnCylinder cylinder = new OnCylinder();
      return Module1.ON_Surface_IsCylinder(this.m_cptr, cylinder.m_ptr, tolerance) ? cylinder : null;
    }

    #endregion

    #region delegated method OnSurface.IsCone;
    /// <summary>
    /// Uses OnUtil.On_ZERO_TOLERANCE as the default tolerance.
    /// </summary>
    public OnCone IsCone()
    {
      return this.IsCone(OnUtil.On_ZERO_TOLERANCE);
    }

    /// <summary>
    /// The native call fills a fresh cone, which is returned only when the surface matches within
    /// tolerance.
    /// </summary>
    public unsafe OnCone IsCone(double tolerance)
    {
      OnCone cone = new OnCone();
      return Module1.ON_Surface_IsCone(this.m_cptr, cone.m_ptr, tolerance) ? cone : null;
    }

    #endregion

    #region delegated method OnSurface.IsTorus;
    /// <summary>
    /// Uses OnUtil.On_ZERO_TOLERANCE as the default tolerance.
    /// </summary>
    public OnTorus IsTorus()
    {
      return this.IsTorus(OnUtil.On_ZERO_TOLERANCE);
    }

    /// <summary>
    /// The native call fills a fresh torus, which is returned only when the surface matches within
    /// tolerance.
    /// </summary>
    public unsafe OnTorus IsTorus(double tolerance)
    {
      OnTorus torus = new OnTorus();
      return Module1.ON_Surface_IsTorus(this.m_cptr, torus.m_ptr, tolerance) ? torus : null;
    }

    #endregion

    /// <summary>
    /// Fixes bExact to true. Use the three-argument overload to pass false.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool IsAtSingularity(double s, double t)
    {
      return MIROZO.OpenNURBS.Module1.ON_Surface_IsAtSingularity(this.m_cptr, s, t, true);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool IsAtSingularity(double s, double t, [MarshalAs(UnmanagedType.U1)] bool bExact)
    {
      return MIROZO.OpenNURBS.Module1.ON_Surface_IsAtSingularity(this.m_cptr, s, t, bExact);
    }

    /// <summary>
    /// Returns the native integer result unchanged.
    /// </summary>
    public unsafe int IsAtSeam(double s, double t)
    {
      return MIROZO.OpenNURBS.Module1.ON_Surface_IsAtSeam(this.m_cptr, s, t);
    }

    /// <summary>
    /// Writes the frame into the caller's existing OnPlane; the ref variable itself is never
    /// reassigned. Only a native result of exactly 1 counts as success.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool FrameAt(double u, double v, ref OnPlane frame)
    {
      ON_Plane* pPlane = frame.m_ptr;
      return (1 == MIROZO.OpenNURBS.Module1.ON_Surface_FrameAt(this.m_cptr, u, v, pPlane));
    }

    /// <summary>
    /// Writes the point through point.m_ptr, so point must be a non-null, writable wrapper. Passes
    /// 0 for the quadrant and 0 for the final argument. Any non-zero native result maps to true.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool EvPoint(double u, double v, ref On3dPoint point)
    {
      ON_3dPoint* pPoint = point.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.ON_Surface_EvPoint(this.m_cptr, u, v, pPoint, 0, 0))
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
    /// Same as above, but forwards quadrant in place of the default 0.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool EvPoint(double u, double v, ref On3dPoint point, int quadrant)
    {
      ON_3dPoint* pPoint = point.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.ON_Surface_EvPoint(this.m_cptr, u, v, pPoint, quadrant, 0))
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
    /// Fills the point and both first partials through the wrappers' write pointers, using quadrant
    /// 0. All three wrappers must be writable.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Ev1Der(double u, double v, ref On3dPoint point, ref On3dVector du, ref On3dVector dv)
    {
      ON_3dVector* pdv, pdu;
      ON_3dPoint* pPoint = point.m_ptr;
      pdu = du.m_ptr;
      pdv = dv.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.ON_Surface_Ev1Der(this.m_cptr, u, v, pPoint, pdu, pdv, 0, 0))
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
    /// Same as above, with the caller's quadrant.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Ev1Der(double u, double v, ref On3dPoint point, ref On3dVector du, ref On3dVector dv, int quadrant)
    {
      ON_3dVector* pdv, pdu;
      ON_3dPoint* pPoint = point.m_ptr;
      pdu = du.m_ptr;
      pdv = dv.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.ON_Surface_Ev1Der(this.m_cptr, u, v, pPoint, pdu, pdv, quadrant, 0))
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
    /// Fills the point and all five first and second partials in place, using quadrant 0. Every
    /// argument must be a writable wrapper, because its m_ptr is passed straight to native code.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Ev2Der(double u, double v, ref On3dPoint point, ref On3dVector du, ref On3dVector dv, ref On3dVector duu, ref On3dVector duv, ref On3dVector dvv)
    {
      ON_3dVector* pdvv, pduv, pduu, pdv, pdu;
      ON_3dPoint* pPoint = point.m_ptr;
      pdu = du.m_ptr;
      pdv = dv.m_ptr;
      pduu = duu.m_ptr;
      pduv = duv.m_ptr;
      pdvv = dvv.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.ON_Surface_Ev2Der(this.m_cptr, u, v, pPoint, pdu, pdv, pduu, pduv, pdvv, 0, 0))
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
    /// Same as above, with the caller's quadrant.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Ev2Der(double u, double v, ref On3dPoint point, ref On3dVector du, ref On3dVector dv, ref On3dVector duu, ref On3dVector duv, ref On3dVector dvv, int quadrant)
    {
      ON_3dVector* pdvv, pduv, pduu, pdv, pdu;
      ON_3dPoint* pPoint = point.m_ptr;
      pdu = du.m_ptr;
      pdv = dv.m_ptr;
      pduu = duu.m_ptr;
      pduv = duv.m_ptr;
      pdvv = dvv.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.ON_Surface_Ev2Der(this.m_cptr, u, v, pPoint, pdu, pdv, pduu, pduv, pdvv, quadrant, 0))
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
    /// Defaults the quadrant to NE_quadrant and forwards to the overload that takes a quadrant. The
    /// results come back as value types through out parameters.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public bool Evaluate1stDerivative(double u, double v, out MIROZO.OpenNURBS.ValueTypes.Point3d point, out MIROZO.OpenNURBS.ValueTypes.Vector3d du, out MIROZO.OpenNURBS.ValueTypes.Vector3d dv)
    {
      return this.Evaluate1stDerivative(u, v, out point, out du, out dv, MIROZO.OpenNURBS.IOnSurface.EvaluateQuadrant.NE_quadrant);
    }

    #endregion

    #region delegated method OnSurface.Evaluate2ndDerivative;
    /// <summary>
    /// Defaults the quadrant to NE_quadrant and forwards to the overload that takes a quadrant.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public bool Evaluate2ndDerivative(double u, double v, out MIROZO.OpenNURBS.ValueTypes.Point3d point, out MIROZO.OpenNURBS.ValueTypes.Vector3d du, out MIROZO.OpenNURBS.ValueTypes.Vector3d dv, out MIROZO.OpenNURBS.ValueTypes.Vector3d duu, out MIROZO.OpenNURBS.ValueTypes.Vector3d duv, out MIROZO.OpenNURBS.ValueTypes.Vector3d dvv)
    {
      return this.Evaluate2ndDerivative(u, v, out point, out du, out dv, out duu, out duv, out dvv, MIROZO.OpenNURBS.IOnSurface.EvaluateQuadrant.NE_quadrant);
    }

    #endregion

    #region delegated method OnSurface.Evaluate3rdDerivative;
    /// <summary>
    /// Defaults the quadrant to NE_quadrant and forwards to the overload that takes a quadrant.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public bool Evaluate3rdDerivative(double u, double v, out MIROZO.OpenNURBS.ValueTypes.Point3d point, out MIROZO.OpenNURBS.ValueTypes.Vector3d du, out MIROZO.OpenNURBS.ValueTypes.Vector3d dv, out MIROZO.OpenNURBS.ValueTypes.Vector3d duu, out MIROZO.OpenNURBS.ValueTypes.Vector3d duv, out MIROZO.OpenNURBS.ValueTypes.Vector3d dvv, out MIROZO.OpenNURBS.ValueTypes.Vector3d duuu, out MIROZO.OpenNURBS.ValueTypes.Vector3d duuv, out MIROZO.OpenNURBS.ValueTypes.Vector3d duvv, out MIROZO.OpenNURBS.ValueTypes.Vector3d dvvv)
    {
      return this.Evaluate3rdDerivative(u, v, out point, out du, out dv, out duu, out duv, out dvv, out duuu, out duuv, out duvv, out dvvv, MIROZO.OpenNURBS.IOnSurface.EvaluateQuadrant.NE_quadrant);
    }

    #endregion

    /// <summary>
    /// Fills the point, both first partials and the normal in place, using quadrant 0.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool EvNormal(double u, double v, ref On3dPoint point, ref On3dVector du, ref On3dVector dv, ref On3dVector normal)
    {
      ON_3dVector* pnormal, pdv, pdu;
      ON_3dPoint* pPoint = point.m_ptr;
      pdu = du.m_ptr;
      pdv = dv.m_ptr;
      pnormal = normal.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.ON_Surface_EvNormal(this.m_cptr, u, v, pPoint, pdu, pdv, pnormal, 0, 0))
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
    /// Same as above, with the caller's quadrant.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool EvNormal(double u, double v, ref On3dPoint point, ref On3dVector du, ref On3dVector dv, ref On3dVector normal, int quadrant)
    {
      ON_3dVector* pnormal, pdv, pdu;
      ON_3dPoint* pPoint = point.m_ptr;
      pdu = du.m_ptr;
      pdv = dv.m_ptr;
      pnormal = normal.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.ON_Surface_EvNormal(this.m_cptr, u, v, pPoint, pdu, pdv, pnormal, quadrant, 0))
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
    /// Normal-only form: only the normal is written, using quadrant 0.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool EvNormal(double u, double v, ref On3dVector normal)
    {
      ON_3dVector* pNormal = normal.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.ON_Surface_EvNormal(this.m_cptr, u, v, pNormal, 0, 0))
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
    /// Normal-only form with the caller's quadrant.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool EvNormal(double u, double v, ref On3dVector normal, int quadrant)
    {
      ON_3dVector* pNormal = normal.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.ON_Surface_EvNormal(this.m_cptr, u, v, pNormal, quadrant, 0))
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
    /// Fills the point and the normal, using quadrant 0.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool EvNormal(double u, double v, ref On3dPoint point, ref On3dVector normal)
    {
      ON_3dVector* pNormal;
      ON_3dPoint* pPoint = point.m_ptr;
      pNormal = normal.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.ON_Surface_EvNormal(this.m_cptr, u, v, pPoint, pNormal, 0, 0))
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
    /// Fills the point and the normal, with the caller's quadrant.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool EvNormal(double u, double v, ref On3dPoint point, ref On3dVector normal, int quadrant)
    {
      ON_3dVector* pNormal;
      ON_3dPoint* pPoint = point.m_ptr;
      pNormal = normal.m_ptr;
      int returnValue;
      {
        if (0 == MIROZO.OpenNURBS.Module1.ON_Surface_EvNormal(this.m_cptr, u, v, pPoint, pNormal, quadrant, 0))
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
    /// Passes no target, tolerance 0.0 and no subdomains, so any result is a new native object. It
    /// is wrapped with handleDelete set; a null native result gives null.
    /// </summary>
    public unsafe OnNurbsSurface NurbsSurface()
    {
      ON_NurbsSurface* ret = MIROZO.OpenNURBS.Module1.ON_Surface_NurbsSurface(this.m_cptr, null, 0.0, null, null);
      if (0 == (nint)ret)
      {
        return null;
      }
      else
      {
        return new OnNurbsSurface(ret, true, null);
      }
    }

    /// <summary>
    /// A null argument, or a const wrapper whose m_ptr is null, passes a null target, so the native
    /// side returns a new object.
    /// </summary>
    public unsafe OnNurbsSurface NurbsSurface(OnNurbsSurface pNurbsSurface)
    {
      ON_NurbsSurface* ret, target = null;
      if (null != pNurbsSurface)
      {
        target = pNurbsSurface.m_ptr;
      }
      ret = MIROZO.OpenNURBS.Module1.ON_Surface_NurbsSurface(this.m_cptr, target, 0.0, null, null);
      if (0 == (nint)ret)
      {
        return null;
      }
      else
      {
        // If the native call wrote into the supplied target, the caller's own wrapper is returned.
        // This avoids building a second wrapper, created with handleDelete set, around memory the
        // caller's object already wraps.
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

    /// <summary>
    /// Same target handling as the overload above, but forwards the caller's tolerance instead of
    /// 0.0.
    /// </summary>
    public unsafe OnNurbsSurface NurbsSurface(OnNurbsSurface pNurbsSurface, double tolerance)
    {
      ON_NurbsSurface* ret, target = null;
      if (null != pNurbsSurface)
      {
        target = pNurbsSurface.m_ptr;
      }
      ret = MIROZO.OpenNURBS.Module1.ON_Surface_NurbsSurface(this.m_cptr, target, tolerance, null, null);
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

    /// <summary>
    /// Adds an optional s subdomain. A null interval casts to null, so a null pointer is passed.
    /// </summary>
    public unsafe OnNurbsSurface NurbsSurface(OnNurbsSurface pNurbsSurface, double tolerance, IOnInterval s_subdomain)
    {
      ON_NurbsSurface* ret, target = null;
      if (null != pNurbsSurface)
      {
        target = pNurbsSurface.m_ptr;
      }
      ON_Interval* pSDomain = null;
      OnInterval sInterval = (OnInterval)s_subdomain;
      if (null != sInterval)
      {
        pSDomain = sInterval.m_cptr;
      }
      ret = MIROZO.OpenNURBS.Module1.ON_Surface_NurbsSurface(this.m_cptr, target, tolerance, pSDomain, null);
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

    /// <summary>
    /// Adds optional subdomains in both directions. Each null interval becomes a null pointer
    /// independently, and the target handling is the same as in the other overloads.
    /// </summary>
    public unsafe OnNurbsSurface NurbsSurface(OnNurbsSurface pNurbsSurface, double tolerance, IOnInterval s_subdomain, IOnInterval t_subdomain)
    {
      ON_NurbsSurface* ret, target = null;
      if (null != pNurbsSurface)
      {
        target = pNurbsSurface.m_ptr;
      }
      ON_Interval* pSDomain = null;
      OnInterval sInterval = (OnInterval)s_subdomain;
      if (null != sInterval)
      {
        pSDomain = sInterval.m_cptr;
      }
      ON_Interval* pTDomain = null;
      OnInterval tInterval = (OnInterval)t_subdomain;
      if (null != tInterval)
      {
        pTDomain = tInterval.m_cptr;
      }
      ret = MIROZO.OpenNURBS.Module1.ON_Surface_NurbsSurface(this.m_cptr, target, tolerance, pSDomain, pTDomain);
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
    /// <summary>
    /// Requires a writable wrapper and throws ConstException otherwise.
    /// </summary>
    public unsafe void DestroySurfaceTree()
    {
      ON_Surface* lhs = this.m_ptr;
      if (0 == (nint)lhs) throw new ConstException("OnSurface", "DestroySurfaceTree");
      MIROZO.OpenNURBS.Module1.ON_Surface_DestroySurfaceTree(lhs);
    }

    #region delegated method OnSurface.AreaMassProperties;
    /// <summary>
    /// All four moment flags default to true, and both tolerances default to 1E-06. Writes into the
    /// caller's OnMassProperties through its m_ptr.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool AreaMassProperties(ref OnMassProperties mp)
    {
      ON_MassProperties* pMP = mp.m_ptr;
      return MIROZO.OpenNURBS.Module1.ON_Surface_AreaMassProperties(this.m_cptr, pMP, true, true, true, true, 1E-06, 1E-06);
    }

    #endregion

    #region delegated method OnSurface.AreaMassProperties;
    /// <summary>
    /// As above, with the caller choosing bArea.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea)
    {
      ON_MassProperties* pMP = mp.m_ptr;
      return MIROZO.OpenNURBS.Module1.ON_Surface_AreaMassProperties(this.m_cptr, pMP, bArea, true, true, true, 1E-06, 1E-06);
    }

    #endregion

    #region delegated method OnSurface.AreaMassProperties;
    /// <summary>
    /// As above, with the caller choosing bArea and bFirstMoments.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments)
    {
      ON_MassProperties* pMP = mp.m_ptr;
      return MIROZO.OpenNURBS.Module1.ON_Surface_AreaMassProperties(this.m_cptr, pMP, bArea, bFirstMoments, true, true, 1E-06, 1E-06);
    }

    #endregion

    #region delegated method OnSurface.AreaMassProperties;
    /// <summary>
    /// The caller chooses three flags; bProductMoments stays true.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments)
    {
      ON_MassProperties* pMP = mp.m_ptr;
      return MIROZO.OpenNURBS.Module1.ON_Surface_AreaMassProperties(this.m_cptr, pMP, bArea, bFirstMoments, bSecondMoments, true, 1E-06, 1E-06);
    }

    #endregion

    #region delegated method OnSurface.AreaMassProperties;
    /// <summary>
    /// The caller chooses all four flags; both tolerances stay at 1E-06.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments)
    {
      ON_MassProperties* pMP = mp.m_ptr;
      return MIROZO.OpenNURBS.Module1.ON_Surface_AreaMassProperties(this.m_cptr, pMP, bArea, bFirstMoments, bSecondMoments, bProductMoments, 1E-06, 1E-06);
    }

    #endregion

    /// <summary>
    /// The caller sets the relative tolerance; the absolute tolerance stays at 1E-06.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, double rel_tol)
    {
      ON_MassProperties* pMP = mp.m_ptr;
      return MIROZO.OpenNURBS.Module1.ON_Surface_AreaMassProperties(this.m_cptr, pMP, bArea, bFirstMoments, bSecondMoments, bProductMoments, rel_tol, 1E-06);
    }

    #region delegated method OnSurface.AreaMassProperties;
    /// <summary>
    /// Every option comes from the caller.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, double rel_tol, double abs_tol)
    {
      ON_MassProperties* pMP = mp.m_ptr;
      return MIROZO.OpenNURBS.Module1.ON_Surface_AreaMassProperties(this.m_cptr, pMP, bArea, bFirstMoments, bSecondMoments, bProductMoments, rel_tol, abs_tol);
    }

    #endregion

    #region delegated method OnSurface.VolumeMassProperties;
    /// <summary>
    /// All flags default to true, the base point defaults to Module1.ON_UNSET_POINT, and both
    /// tolerances default to 1E-06.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool VolumeMassProperties(ref OnMassProperties mp)
    {
      ON_MassProperties* pMP = mp.m_ptr;
      return MIROZO.OpenNURBS.Module1.ON_Surface_VolumeMassProperties(this.m_cptr, pMP, true, true, true, true, MIROZO.OpenNURBS.Module1.ON_UNSET_POINT, 1E-06, 1E-06);
    }

    #endregion

    #region delegated method OnSurface.VolumeMassProperties;
    /// <summary>
    /// As above, with the caller choosing bVolume.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume)
    {
      ON_MassProperties* pMP = mp.m_ptr;
      return MIROZO.OpenNURBS.Module1.ON_Surface_VolumeMassProperties(this.m_cptr, pMP, bVolume, true, true, true, MIROZO.OpenNURBS.Module1.ON_UNSET_POINT, 1E-06, 1E-06);
    }

    #endregion

    #region delegated method OnSurface.VolumeMassProperties;
    /// <summary>
    /// As above, with the caller choosing bVolume and bFirstMoments.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments)
    {
      ON_MassProperties* pMP = mp.m_ptr;
      return MIROZO.OpenNURBS.Module1.ON_Surface_VolumeMassProperties(this.m_cptr, pMP, bVolume, bFirstMoments, true, true, MIROZO.OpenNURBS.Module1.ON_UNSET_POINT, 1E-06, 1E-06);
    }

    #endregion

    /// <summary>
    /// The caller chooses three flags; bProductMoments stays true.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments)
    {
      ON_MassProperties* pMP = mp.m_ptr;
      return MIROZO.OpenNURBS.Module1.ON_Surface_VolumeMassProperties(this.m_cptr, pMP, bVolume, bFirstMoments, bSecondMoments, true, MIROZO.OpenNURBS.Module1.ON_UNSET_POINT, 1E-06, 1E-06);
    }

    /// <summary>
    /// The caller chooses all four flags; the base point stays at ON_UNSET_POINT.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments)
    {
      ON_MassProperties* pMP = mp.m_ptr;
      return MIROZO.OpenNURBS.Module1.ON_Surface_VolumeMassProperties(this.m_cptr, pMP, bVolume, bFirstMoments, bSecondMoments, bProductMoments, MIROZO.OpenNURBS.Module1.ON_UNSET_POINT, 1E-06, 1E-06);
    }

    /// <summary>
    /// base_point must be a non-null On3dPoint. Its const pointer is dereferenced, so the point is
    /// passed by value.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, IOn3dPoint base_point)
    {
      ON_3dPoint* pbase_point;
      ON_MassProperties* pMP = mp.m_ptr;
      pbase_point = ((On3dPoint)base_point).constPointer;
      return MIROZO.OpenNURBS.Module1.ON_Surface_VolumeMassProperties(this.m_cptr, pMP, bVolume, bFirstMoments, bSecondMoments, bProductMoments, *pbase_point, 1E-06, 1E-06);
    }

    /// <summary>
    /// As above, adding a caller-set relative tolerance; the absolute tolerance stays at 1E-06.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, IOn3dPoint base_point, double rel_tol)
    {
      ON_3dPoint* pbase_point;
      ON_MassProperties* pMP = mp.m_ptr;
      pbase_point = ((On3dPoint)base_point).constPointer;
      return MIROZO.OpenNURBS.Module1.ON_Surface_VolumeMassProperties(this.m_cptr, pMP, bVolume, bFirstMoments, bSecondMoments, bProductMoments, *pbase_point, rel_tol, 1E-06);
    }

    /// <summary>
    /// Every option, including the base point and both tolerances, comes from the caller.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, IOn3dPoint base_point, double rel_tol, double abs_tol)
    {
      ON_3dPoint* pbase_point;
      ON_MassProperties* pMP = mp.m_ptr;
      pbase_point = ((On3dPoint)base_point).constPointer;
      return MIROZO.OpenNURBS.Module1.ON_Surface_VolumeMassProperties(this.m_cptr, pMP, bVolume, bFirstMoments, bSecondMoments, bProductMoments, *pbase_point, rel_tol, abs_tol);
    }

    #endregion

    /// <summary>
    /// Wraps the native duplicate with handleDelete set and returns null if the native call returns
    /// none.
    /// </summary>
    public unsafe OnSurface Duplicate()
    {
      ON_Surface* ret = MIROZO.OpenNURBS.Module1.ON_Surface_Duplicate(this.m_cptr);
      if (0 == (nint)ret)
      {
        return null;
      }
      else
      {
        return new OnSurface(ret, true, null);
      }
    }

    /// <summary>
    /// Reads from.m_ptr, the writable pointer. The result is created with handleDelete false and
    /// owner from, so it shares from's native object instead of holding its own. A null from throws
    /// on the field access.
    /// </summary>
    public static unsafe OnSurface Cast(OnObject from)
    {
      ON_Surface* ret = MIROZO.OpenNURBS.Module1.ON_Surface_Cast(from.m_ptr);
      if (0 == (nint)ret)
      {
        return null;
      }
      else
      {
        return new OnSurface(ret, false, from);
      }
    }

    /// <summary>
    /// Reads from's const pointer and returns a const wrapper with from as its owner, so mutating
    /// calls on the result throw ConstException.
    /// </summary>
    public static unsafe IOnSurface ConstCast(IOnObject from)
    {
      ON_Surface* ret = MIROZO.OpenNURBS.Module1.ON_Surface_ConstCast(((OnObject)from).m_cptr);
      if (0 == (nint)ret)
      {
        return null;
      }
      else
      {
        return new OnSurface(ret, from);
      }
    }

    /// <summary>
    /// When disposing is true, this level's pointers are cleared first, and the finally block makes
    /// base disposal run even if clearing throws. When false, only the base part is disposed and
    /// the pointers are left untouched.
    /// </summary>
    protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
    {
      if (disposing)
      {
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
        base.Dispose(false);
      }
    }

    /// <summary>
    /// Uses a native call separate from Duplicate. Any result is wrapped with handleDelete set.
    /// </summary>
    public unsafe OnSurface DuplicateSurface()
    {
      ON_Surface* p = Module1.ON_Surface_DuplicateSurface(m_cptr);
      return p == null ? null : new OnSurface(p, true, null);
    }

    /// <summary>
    /// A null mp passes a null parameter pointer. A returned mesh is wrapped with handleDelete set.
    /// </summary>
    public unsafe OnMesh CreateMesh(IOnMeshParameters mp)
    {
      ON_Mesh* p = Module1.ON_Surface_CreateMesh(m_cptr, mp == null ? null : ((OnMeshParameters)mp).m_cptr);
      return p == null ? null : new OnMesh(p, true, null);
    }

    /// <summary>
    /// If the native call wrote into the supplied mesh, the caller's wrapper is returned; otherwise
    /// a new mesh is wrapped with handleDelete set. A null or const mesh passes a null target.
    /// </summary>
    public unsafe OnMesh CreateMesh(IOnMeshParameters mp, OnMesh mesh)
    {
      ON_Mesh* p = Module1.ON_Surface_CreateMesh(m_cptr, mp == null ? null : ((OnMeshParameters)mp).m_cptr, mesh == null ? null : mesh.m_ptr);
      return p == null ? null : mesh != null && p == mesh.m_ptr ? mesh : new OnMesh(p, true, null);
    }

    /// <summary>
    /// The domain ends come back through t0 and t1.
    /// </summary>
    public unsafe bool GetDomain(int dir, ref double t0, ref double t1)
    {
      return Module1.ON_Surface_GetDomain(m_cptr, dir, ref t0, ref t1);
    }

    /// <summary>
    /// Always returns a new interval, filled by the native call; no success flag is checked.
    /// </summary>
    public unsafe OnInterval Domain(int dir)
    {
      OnInterval rc = new OnInterval();
      Module1.ON_Surface_Domain(m_cptr, dir, rc.m_ptr);
      return rc;
    }

    /// <summary>
    /// Width and height come back through the ref arguments.
    /// </summary>
    public unsafe bool GetSurfaceSize(ref double width, ref double height)
    {
      return Module1.ON_Surface_GetSurfaceSize(m_cptr, ref width, ref height);
    }

    public unsafe int SpanCount(int dir)
    {
      return Module1.ON_Surface_SpanCount(m_cptr, dir);
    }

    /// <summary>
    /// The span array is produced by the native binding and assigned to the out parameter.
    /// </summary>
    public unsafe bool GetSpanVector(int dir, out double[] span_vector)
    {
      return Module1.ON_Surface_GetSpanVector(m_cptr, dir, out span_vector);
    }

    /// <summary>
    /// span_interval is allocated before the call, so it is non-null even when the method returns
    /// false.
    /// </summary>
    public unsafe bool GetSpanVectorIndex(int dir, double t, int side, ref int span_vector_index, out OnInterval span_interval)
    {
      span_interval = new OnInterval();
      return Module1.ON_Surface_GetSpanVectorIndex(m_cptr, dir, t, side, ref span_vector_index, span_interval.m_ptr);
    }

    public unsafe int Degree(int dir)
    {
      return Module1.ON_Surface_Degree(m_cptr, dir);
    }

    public unsafe bool GetParameterTolerance(int dir, double t, ref double tminus, ref double tplus)
    {
      return Module1.ON_Surface_GetParameterTolerance(m_cptr, dir, t, ref tminus, ref tplus);
    }

    /// <summary>
    /// A null bbox passes a null pointer. The result is the ISO enum from the native call.
    /// </summary>
    public unsafe IOnSurface.ISO IsIsoparametric(IOnBoundingBox bbox)
    {
      return Module1.ON_Surface_IsIsoparametric(m_cptr, bbox == null ? null : ((OnBoundingBox)bbox).m_cptr);
    }

    /// <summary>
    /// A null curve passes a null pointer.
    /// </summary>
    public unsafe IOnSurface.ISO IsIsoparametric(IOnCurve curve)
    {
      return Module1.ON_Surface_IsIsoparametric(m_cptr, curve == null ? null : ((OnCurve)curve).m_cptr);
    }

    /// <summary>
    /// Either argument may be null; each becomes a null pointer independently.
    /// </summary>
    public unsafe IOnSurface.ISO IsIsoparametric(IOnCurve curve, IOnInterval curve_domain)
    {
      return Module1.ON_Surface_IsIsoparametric(m_cptr, curve == null ? null : ((OnCurve)curve).m_cptr, curve_domain == null ? null : ((OnInterval)curve_domain).m_cptr);
    }

    public unsafe bool IsPlanar()
    {
      return Module1.ON_Surface_IsPlanar(m_cptr);
    }

    /// <summary>
    /// The plane is written through plane.m_ptr, so passing null skips the output. A const plane
    /// also has a null m_ptr.
    /// </summary>
    public unsafe bool IsPlanar(OnPlane plane)
    {
      return Module1.ON_Surface_IsPlanar(m_cptr, plane == null ? null : plane.m_ptr);
    }

    /// <summary>
    /// As above, with a caller-set tolerance.
    /// </summary>
    public unsafe bool IsPlanar(OnPlane plane, double tolerance)
    {
      return Module1.ON_Surface_IsPlanar(m_cptr, plane == null ? null : plane.m_ptr, tolerance);
    }

    public unsafe bool IsClosed(int dir)
    {
      return Module1.ON_Surface_IsClosed(m_cptr, dir);
    }

    public unsafe bool IsPeriodic(int dir)
    {
      return Module1.ON_Surface_IsPeriodic(m_cptr, dir);
    }

    public unsafe bool IsSingular(int side)
    {
      return Module1.ON_Surface_IsSingular(m_cptr, side);
    }

    /// <summary>
    /// The next discontinuity parameter comes back through t. The overloads below add hint, dtype
    /// and two tolerances in order, each forwarded unchanged.
    /// </summary>
    public unsafe bool GetNextDiscontinuity(int dir, OnEnumerations.continuity c, double t0, double t1, ref double t)
    {
      return Module1.ON_Surface_GetNextDiscontinuity(m_cptr, dir, c, t0, t1, ref t);
    }

    public unsafe bool GetNextDiscontinuity(int dir, OnEnumerations.continuity c, double t0, double t1, ref double t, ref int hint)
    {
      return Module1.ON_Surface_GetNextDiscontinuity(m_cptr, dir, c, t0, t1, ref t, ref hint);
    }

    public unsafe bool GetNextDiscontinuity(int dir, OnEnumerations.continuity c, double t0, double t1, ref double t, ref int hint, ref int dtype)
    {
      return Module1.ON_Surface_GetNextDiscontinuity(m_cptr, dir, c, t0, t1, ref t, ref hint, ref dtype);
    }

    public unsafe bool GetNextDiscontinuity(int dir, OnEnumerations.continuity c, double t0, double t1, ref double t, ref int hint, ref int dtype, double cos_angle_tolerance)
    {
      return Module1.ON_Surface_GetNextDiscontinuity(m_cptr, dir, c, t0, t1, ref t, ref hint, ref dtype, cos_angle_tolerance);
    }

    public unsafe bool GetNextDiscontinuity(int dir, OnEnumerations.continuity c, double t0, double t1, ref double t, ref int hint, ref int dtype, double cos_angle_tolerance, double curvature_tolerance)
    {
      return Module1.ON_Surface_GetNextDiscontinuity(m_cptr, dir, c, t0, t1, ref t, ref hint, ref dtype, cos_angle_tolerance, curvature_tolerance);
    }

    /// <summary>
    /// Continuity test at (s, t). Each longer overload adds one more tolerance or the hint,
    /// forwarded unchanged.
    /// </summary>
    public unsafe bool IsContinuous(OnEnumerations.continuity c, double s, double t)
    {
      return Module1.ON_Surface_IsContinuous(m_cptr, c, s, t);
    }

    public unsafe bool IsContinuous(OnEnumerations.continuity c, double s, double t, ref int hint)
    {
      return Module1.ON_Surface_IsContinuous(m_cptr, c, s, t, ref hint);
    }

    public unsafe bool IsContinuous(OnEnumerations.continuity c, double s, double t, ref int hint, double point_tolerance)
    {
      return Module1.ON_Surface_IsContinuous(m_cptr, c, s, t, ref hint, point_tolerance);
    }

    public unsafe bool IsContinuous(OnEnumerations.continuity c, double s, double t, ref int hint, double point_tolerance, double d1_tolerance)
    {
      return Module1.ON_Surface_IsContinuous(m_cptr, c, s, t, ref hint, point_tolerance, d1_tolerance);
    }

    public unsafe bool IsContinuous(OnEnumerations.continuity c, double s, double t, ref int hint, double point_tolerance, double d1_tolerance, double d2_tolerance)
    {
      return Module1.ON_Surface_IsContinuous(m_cptr, c, s, t, ref hint, point_tolerance, d1_tolerance, d2_tolerance);
    }

    public unsafe bool IsContinuous(OnEnumerations.continuity c, double s, double t, ref int hint, double point_tolerance, double d1_tolerance, double d2_tolerance, double cos_angle_tolerance)
    {
      return Module1.ON_Surface_IsContinuous(m_cptr, c, s, t, ref hint, point_tolerance, d1_tolerance, d2_tolerance, cos_angle_tolerance);
    }

    public unsafe bool IsContinuous(OnEnumerations.continuity c, double s, double t, ref int hint, double point_tolerance, double d1_tolerance, double d2_tolerance, double cos_angle_tolerance, double curvature_tolerance)
    {
      return Module1.ON_Surface_IsContinuous(m_cptr, c, s, t, ref hint, point_tolerance, d1_tolerance, d2_tolerance, cos_angle_tolerance, curvature_tolerance);
    }

    /// <summary>
    /// Always returns a new point filled by the native call; there is no way to tell if evaluation
    /// failed.
    /// </summary>
    public unsafe On3dPoint PointAt(double arg1, double arg2)
    {
      On3dPoint rc = new On3dPoint();
      Module1.ON_Surface_PointAt(m_cptr, arg1, arg2, rc.m_ptr);
      return rc;
    }

    /// <summary>
    /// Always returns a new vector filled by the native call, with no failure indication.
    /// </summary>
    public unsafe On3dVector NormalAt(double arg1, double arg2)
    {
      On3dVector rc = new On3dVector();
      Module1.ON_Surface_NormalAt(m_cptr, arg1, arg2, rc.m_ptr);
      return rc;
    }

    /// <summary>
    /// Passes the out value types straight to the native binding.
    /// </summary>
    public unsafe bool Evaluate1stDerivative(double u, double v, out ValueTypes.Point3d point, out ValueTypes.Vector3d du, out ValueTypes.Vector3d dv, IOnSurface.EvaluateQuadrant quadrant)
    {
      return Module1.ON_Surface_Evaluate1stDerivative(m_cptr, u, v, out point, out du, out dv, quadrant);
    }

    public unsafe bool Evaluate2ndDerivative(double u, double v, out ValueTypes.Point3d point, out ValueTypes.Vector3d du, out ValueTypes.Vector3d dv, out ValueTypes.Vector3d duu, out ValueTypes.Vector3d duv, out ValueTypes.Vector3d dvv, IOnSurface.EvaluateQuadrant quadrant)
    {
      return Module1.ON_Surface_Evaluate2ndDerivative(m_cptr, u, v, out point, out du, out dv, out duu, out duv, out dvv, quadrant);
    }

    public unsafe bool Evaluate3rdDerivative(double u, double v, out ValueTypes.Point3d point, out ValueTypes.Vector3d du, out ValueTypes.Vector3d dv, out ValueTypes.Vector3d duu, out ValueTypes.Vector3d duv, out ValueTypes.Vector3d dvv, out ValueTypes.Vector3d duuu, out ValueTypes.Vector3d duuv, out ValueTypes.Vector3d duvv, out ValueTypes.Vector3d dvvv, IOnSurface.EvaluateQuadrant quadrant)
    {
      return Module1.ON_Surface_Evaluate3rdDerivative(m_cptr, u, v, out point, out du, out dv, out duu, out duv, out dvv, out duuu, out duuv, out duvv, out dvvv, quadrant);
    }

    /// <summary>
    /// The iso-curve is wrapped with handleDelete set, or null is returned if the native call gives
    /// none.
    /// </summary>
    public unsafe OnCurve IsoCurve(int dir, double c)
    {
      ON_Curve* p = Module1.ON_Surface_IsoCurve(m_cptr, dir, c);
      return p == null ? null : new OnCurve(p, true, null);
    }

    /// <summary>
    /// A null 2D curve passes a null pointer. A resulting 3D curve is wrapped with handleDelete
    /// set.
    /// </summary>
    public unsafe OnCurve Pushup(IOnCurve curve_2d, double tolerance)
    {
      ON_Curve* p = Module1.ON_Surface_Pushup(m_cptr, curve_2d == null ? null : ((OnCurve)curve_2d).m_cptr, tolerance);
      return p == null ? null : new OnCurve(p, true, null);
    }

    /// <summary>
    /// Adds an optional subdomain of the 2D curve; null becomes a null pointer.
    /// </summary>
    public unsafe OnCurve Pushup(IOnCurve curve_2d, double tolerance, IOnInterval curve_2d_subdomain)
    {
      ON_Curve* p = Module1.ON_Surface_Pushup(m_cptr, curve_2d == null ? null : ((OnCurve)curve_2d).m_cptr, tolerance, curve_2d_subdomain == null ? null : ((OnInterval)curve_2d_subdomain).m_cptr);
      return p == null ? null : new OnCurve(p, true, null);
    }

    /// <summary>
    /// A null 3D curve passes a null pointer. A resulting curve is wrapped with handleDelete set.
    /// </summary>
    public unsafe OnCurve Pullback(IOnCurve curve_3d, double tolerance)
    {
      ON_Curve* p = Module1.ON_Surface_Pullback(m_cptr, curve_3d == null ? null : ((OnCurve)curve_3d).m_cptr, tolerance);
      return p == null ? null : new OnCurve(p, true, null);
    }

    /// <summary>
    /// Adds an optional subdomain of the 3D curve.
    /// </summary>
    public unsafe OnCurve Pullback(IOnCurve curve_3d, double tolerance, IOnInterval curve_3d_subdomain)
    {
      ON_Curve* p = Module1.ON_Surface_Pullback(m_cptr, curve_3d == null ? null : ((OnCurve)curve_3d).m_cptr, tolerance, curve_3d_subdomain == null ? null : ((OnInterval)curve_3d_subdomain).m_cptr);
      return p == null ? null : new OnCurve(p, true, null);
    }

    /// <summary>
    /// Adds an optional start point in parameter space, passed by its const pointer.
    /// </summary>
    public unsafe OnCurve Pullback(IOnCurve curve_3d, double tolerance, IOnInterval curve_3d_subdomain, IOn3dPoint start_uv)
    {
      ON_Curve* p = Module1.ON_Surface_Pullback(m_cptr, curve_3d == null ? null : ((OnCurve)curve_3d).m_cptr, tolerance, curve_3d_subdomain == null ? null : ((OnInterval)curve_3d_subdomain).m_cptr, start_uv == null ? null : ((On3dPoint)start_uv).constPointer);
      return p == null ? null : new OnCurve(p, true, null);
    }

    /// <summary>
    /// Adds an optional end point in parameter space as well; each optional argument becomes a null
    /// pointer independently.
    /// </summary>
    public unsafe OnCurve Pullback(IOnCurve curve_3d, double tolerance, IOnInterval curve_3d_subdomain, IOn3dPoint start_uv, IOn3dPoint end_uv)
    {
      ON_Curve* p = Module1.ON_Surface_Pullback(m_cptr, curve_3d == null ? null : ((OnCurve)curve_3d).m_cptr, tolerance, curve_3d_subdomain == null ? null : ((OnInterval)curve_3d_subdomain).m_cptr, start_uv == null ? null : ((On3dPoint)start_uv).constPointer, end_uv == null ? null : ((On3dPoint)end_uv).constPointer);
      return p == null ? null : new OnCurve(p, true, null);
    }

    /// <summary>
    /// Each side starts from the caller wrapper's m_ptr, or null, and the native call may write
    /// back a pointer. A new wrapper with handleDelete set is created only for a side the caller
    /// passed as null. When the caller supplied a wrapper, that wrapper is left in place whatever
    /// pointer comes back.
    /// </summary>
    public unsafe bool Split(int dir, double c, ref OnSurface west_or_south_side, ref OnSurface east_or_north_side)
    {
      ON_Surface* p_west_or_south_side = west_or_south_side == null ? null : west_or_south_side.m_ptr;
      ON_Surface* p_east_or_north_side = east_or_north_side == null ? null : east_or_north_side.m_ptr;
      bool rc = Module1.ON_Surface_Split(m_cptr, dir, c, ref p_west_or_south_side, ref p_east_or_north_side);
      if (west_or_south_side == null && p_west_or_south_side != null) west_or_south_side = new OnSurface(p_west_or_south_side, true, null);
      if (east_or_north_side == null && p_east_or_north_side != null) east_or_north_side = new OnSurface(p_east_or_north_side, true, null);
      return rc;
    }

    /// <summary>
    /// The closest parameters come back through s and t. A null P passes a null pointer.
    /// </summary>
    public unsafe bool GetClosestPoint(IOn3dPoint P, ref double s, ref double t)
    {
      return Module1.ON_Surface_GetClosestPoint(m_cptr, P == null ? null : ((On3dPoint)P).constPointer, ref s, ref t);
    }

    /// <summary>
    /// Adds a maximum distance, forwarded unchanged.
    /// </summary>
    public unsafe bool GetClosestPoint(IOn3dPoint P, ref double s, ref double t, double maximum_distance)
    {
      return Module1.ON_Surface_GetClosestPoint(m_cptr, P == null ? null : ((On3dPoint)P).constPointer, ref s, ref t, maximum_distance);
    }

    /// <summary>
    /// Adds an optional s domain; null becomes a null pointer.
    /// </summary>
    public unsafe bool GetClosestPoint(IOn3dPoint P, ref double s, ref double t, double maximum_distance, IOnInterval sdomain)
    {
      return Module1.ON_Surface_GetClosestPoint(m_cptr, P == null ? null : ((On3dPoint)P).constPointer, ref s, ref t, maximum_distance, sdomain == null ? null : ((OnInterval)sdomain).m_cptr);
    }

    /// <summary>
    /// Adds an optional t domain too; each domain becomes a null pointer independently.
    /// </summary>
    public unsafe bool GetClosestPoint(IOn3dPoint P, ref double s, ref double t, double maximum_distance, IOnInterval sdomain, IOnInterval tdomain)
    {
      return Module1.ON_Surface_GetClosestPoint(m_cptr, P == null ? null : ((On3dPoint)P).constPointer, ref s, ref t, maximum_distance, sdomain == null ? null : ((OnInterval)sdomain).m_cptr, tdomain == null ? null : ((OnInterval)tdomain).m_cptr);
    }

    /// <summary>
    /// Starts the search from the seed parameters, and the result comes back through s and t.
    /// </summary>
    public unsafe bool GetLocalClosestPoint(IOn3dPoint test_point, double seed_parameter_s, double seed_parameter_t, ref double s, ref double t)
    {
      return Module1.ON_Surface_GetLocalClosestPoint(m_cptr, test_point == null ? null : ((On3dPoint)test_point).constPointer, seed_parameter_s, seed_parameter_t, ref s, ref t);
    }

    /// <summary>
    /// Adds an optional s domain.
    /// </summary>
    public unsafe bool GetLocalClosestPoint(IOn3dPoint test_point, double seed_parameter_s, double seed_parameter_t, ref double s, ref double t, IOnInterval sdomain)
    {
      return Module1.ON_Surface_GetLocalClosestPoint(m_cptr, test_point == null ? null : ((On3dPoint)test_point).constPointer, seed_parameter_s, seed_parameter_t, ref s, ref t, sdomain == null ? null : ((OnInterval)sdomain).m_cptr);
    }

    /// <summary>
    /// Adds optional domains in both directions.
    /// </summary>
    public unsafe bool GetLocalClosestPoint(IOn3dPoint test_point, double seed_parameter_s, double seed_parameter_t, ref double s, ref double t, IOnInterval sdomain, IOnInterval tdomain)
    {
      return Module1.ON_Surface_GetLocalClosestPoint(m_cptr, test_point == null ? null : ((On3dPoint)test_point).constPointer, seed_parameter_s, seed_parameter_t, ref s, ref t, sdomain == null ? null : ((OnInterval)sdomain).m_cptr, tdomain == null ? null : ((OnInterval)tdomain).m_cptr);
    }

    /// <summary>
    /// The offset surface is wrapped with handleDelete set, or null is returned if the native call
    /// gives none.
    /// </summary>
    public unsafe OnSurface Offset(double offset_distance, double tolerance)
    {
      ON_Surface* p = Module1.ON_Surface_Offset(m_cptr, offset_distance, tolerance);
      return p == null ? null : new OnSurface(p, true, null);
    }

    /// <summary>
    /// As above, and the deviation also comes back through max_deviation.
    /// </summary>
    public unsafe OnSurface Offset(double offset_distance, double tolerance, ref double max_deviation)
    {
      ON_Surface* p = Module1.ON_Surface_Offset(m_cptr, offset_distance, tolerance, ref max_deviation);
      return p == null ? null : new OnSurface(p, true, null);
    }

    /// <summary>
    /// Writes through nurbs_surface.m_ptr, so the argument must be non-null and writable. The ref
    /// variable is never reassigned. Returns the native integer result.
    /// </summary>
    public unsafe int GetNurbForm(ref OnNurbsSurface nurbs_surface)
    {
      return Module1.ON_Surface_GetNurbForm(m_cptr, nurbs_surface.m_ptr);
    }

    /// <summary>
    /// As above, with a caller-set tolerance.
    /// </summary>
    public unsafe int GetNurbForm(ref OnNurbsSurface nurbs_surface, double tolerance)
    {
      return Module1.ON_Surface_GetNurbForm(m_cptr, nurbs_surface.m_ptr, tolerance);
    }

    /// <summary>
    /// Returns the native integer result unchanged.
    /// </summary>
    public unsafe int HasNurbForm()
    {
      return Module1.ON_Surface_HasNurbForm(m_cptr);
    }

    /// <summary>
    /// Converts NURBS-form parameters to surface parameters through the ref arguments.
    /// </summary>
    public unsafe bool GetSurfaceParameterFromNurbFormParameter(double nurbs_s, double nurbs_t, ref double surface_s, ref double surface_t)
    {
      return Module1.ON_Surface_GetSurfaceParameterFromNurbFormParameter(m_cptr, nurbs_s, nurbs_t, ref surface_s, ref surface_t);
    }

    /// <summary>
    /// The reverse conversion: surface parameters to NURBS-form parameters.
    /// </summary>
    public unsafe bool GetNurbFormParameterFromSurfaceParameter(double surface_s, double surface_t, ref double nurbs_s, ref double nurbs_t)
    {
      return Module1.ON_Surface_GetNurbFormParameterFromSurfaceParameter(m_cptr, surface_s, surface_t, ref nurbs_s, ref nurbs_t);
    }
  }
}
