/*
 * Wraps a native arc so managed code can build, query and edit it through calls into native
 * functions. Each wrapper holds two native pointers: m_cptr for reads and m_ptr for writes. A
 * const wrap leaves m_ptr null, so the Create overloads, the angle setters, Trim and Reverse check
 * m_ptr and throw ConstException, while queries go through m_cptr. Pointers are set by a
 * constructor, by SetPointers or once by SetNativePointers, and each of these also sets the
 * OnCircle base pointers from the same address so both layers address the same native object. Most
 * query results come back by handing the native side the pointer of a fresh managed object to
 * fill.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  [CLSCompliant(false)]
  public partial class OnArc : OnCircle, IOnArc
  {
    #region Opaque Pointers

    /// <summary>
    /// Writable native pointer. It is null for a const wrap, which makes every method that checks
    /// it throw ConstException.
    /// </summary>
    internal unsafe ON_Arc* m_ptr;
    /// <summary>
    /// Read pointer used by the queries. It is set for both const and writable wraps.
    /// </summary>
    internal unsafe ON_Arc* m_cptr;

    /// <summary>
    /// Allocates sizeof(ON_Arc) bytes with the native allocator and initializes them with
    /// ON_Arc_New. The result goes to the writable constructor with handleDelete true and no owner.
    /// </summary>
    public unsafe OnArc() : this(Module1.ON_Arc_New((ON_Arc*)Module1.@new((uint)sizeof(ON_Arc))), true, null) { }
    /// <summary>
    /// Const wrap: only m_cptr is set, so reads work and writes throw ConstException. The base
    /// receives the same address cast to ON_Circle through its constructor without a delete flag.
    /// </summary>
    internal unsafe OnArc(ON_Arc* ptr, object owner) : base((ON_Circle*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    /// <summary>
    /// Writable wrap: both pointers name the same native arc. handleDelete is passed on to the base
    /// constructor and not kept here.
    /// </summary>
    internal unsafe OnArc(ON_Arc* ptr, bool handleDelete, object owner) : base((ON_Circle*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }

    /// <summary>
    /// Replaces both pointer pairs at once. The base fields are updated too, so the OnCircle layer
    /// and this class keep addressing the same native object. A null ptr with a non-null cptr turns
    /// the wrapper const.
    /// </summary>
    internal unsafe void SetPointers(ON_Arc* cptr, ON_Arc* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
      base.m_cptr = (ON_Circle*)cptr;
      base.m_ptr = (ON_Circle*)ptr;
    }

    /// <summary>
    /// Binds a native arc only once: it returns false when either pointer is already set or ptr is
    /// zero. With bConstOnly true only m_cptr is filled. The base receives the same address and
    /// flag so both layers match.
    /// </summary>
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      if (m_cptr!=null || m_ptr!=null)
        return false;
      if (ptr == IntPtr.Zero)
        return false;
      m_cptr = (ON_Arc*)ptr.ToPointer();
      if( !bConstOnly )
        m_ptr = (ON_Arc*)ptr.ToPointer();
      base.SetNativePointers(ptr, bConstOnly);
      return true;
    }

    /// <summary>
    /// Returns null for a zero pointer. A const wrap ignores doDelete, so the managed
    /// object never deletes a const native arc but holds a reference to its owner.
    /// </summary>
    public static unsafe OnArc WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)]bool isConst, [MarshalAs(UnmanagedType.U1)]bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnArc((ON_Arc*)ptr.ToPointer(), owner);
      else
        return new OnArc((ON_Arc*)ptr.ToPointer(), doDelete, owner);
    }

    /// <summary>
    /// Same as the overload above, but the wrapper keeps no owner reference.
    /// </summary>
    public static unsafe OnArc WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)]bool isConst, [MarshalAs(UnmanagedType.U1)]bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnArc((ON_Arc*)ptr.ToPointer(), null);
      else
        return new OnArc((ON_Arc*)ptr.ToPointer(), doDelete, null);
    }

    #endregion
    
    #region Cleanup
    /// <summary>
    /// Forgets only this class's pointers; the base fields are left for base.Dispose.
    /// </summary>
    private unsafe void ClearPointers()
    {
      m_ptr = null;
      m_cptr = null;
    }
    #endregion

    #region methods
    /// <summary>
    /// Every Create overload needs a writable arc and returns the native result. Arguments are cast
    /// to their concrete wrapper types. An argument that implements the interface some other way
    /// throws InvalidCastException, and a null argument throws NullReferenceException before the
    /// native call.
    /// </summary>
    public unsafe bool Create(IOn3dPoint P, IOn3dVector direction_at_P, IOn3dPoint R)
    {
      ON_Arc* constThis = m_ptr;
      if( constThis==null )
        throw new ConstException("OnArc", "Create");
      ON_3dPoint* pon3dpointP = ((On3dPoint)P).constPointer;
      ON_3dVector* pon3dvector = ((On3dVector)direction_at_P).m_cptr;
      ON_3dPoint* pon3dpointR = ((On3dPoint)R).constPointer;
      return UnsafeNativeMethods.ON_Arc_Create(constThis, pon3dpointP, pon3dvector, pon3dpointR);
    }
    public unsafe bool Create(IOn2dPoint P, IOn2dVector direction_at_P, IOn2dPoint R)
    {
      ON_Arc* constThis = m_ptr;
      if( constThis==null )
        throw new ConstException("OnArc", "Create");
      ON_2dPoint* pon2dpointP = ((On2dPoint)P).m_cptr;
      ON_2dVector* pon2dvector = ((On2dVector)direction_at_P).m_cptr;
      ON_2dPoint* pon2dpointR = ((On2dPoint)R).m_cptr;
      return UnsafeNativeMethods.ON_Arc_Create2(constThis, pon2dpointP, pon2dvector, pon2dpointR);
    }
    public unsafe bool Create(IOn3dPoint P, IOn3dPoint Q, IOn3dPoint R)
    {
      ON_Arc* constThis = m_ptr;
      if( constThis==null )
        throw new ConstException("OnArc", "Create");
      ON_3dPoint* pon3dpointP = ((On3dPoint)P).constPointer;
      ON_3dPoint* pon3dpointQ = ((On3dPoint)Q).constPointer;
      ON_3dPoint* pon3dpointR = ((On3dPoint)R).constPointer;
      return UnsafeNativeMethods.ON_Arc_Create3(constThis, pon3dpointP, pon3dpointQ, pon3dpointR);
    }
    public unsafe bool Create(IOn2dPoint P, IOn2dPoint Q, IOn2dPoint R)
    {
      ON_Arc* constThis = m_ptr;
      if( constThis==null )
        throw new ConstException("OnArc", "Create");
      ON_2dPoint* pon2dpointP = ((On2dPoint)P).m_cptr;
      ON_2dPoint* pon2dpointQ = ((On2dPoint)Q).m_cptr;
      ON_2dPoint* pon2dpointR = ((On2dPoint)R).m_cptr;
      return UnsafeNativeMethods.ON_Arc_Create4(constThis, pon2dpointP, pon2dpointQ, pon2dpointR);
    }
    public unsafe bool Create(IOnPlane plane, IOn3dPoint center, double radius, double angle_radians)
    {
      ON_Arc* constThis = m_ptr;
      if( constThis==null )
        throw new ConstException("OnArc", "Create");
      ON_Plane* ponplane = ((OnPlane)plane).m_cptr;
      ON_3dPoint* pon3dpointcenter = ((On3dPoint)center).constPointer;
      return UnsafeNativeMethods.ON_Arc_Create5(constThis, ponplane, pon3dpointcenter, radius, angle_radians);
    }
    public unsafe bool Create(IOn3dPoint center, double radius, double angle_radians)
    {
      ON_Arc* constThis = m_ptr;
      if( constThis==null )
        throw new ConstException("OnArc", "Create");
      ON_3dPoint* pon3dpointcenter = ((On3dPoint)center).constPointer;
      return UnsafeNativeMethods.ON_Arc_Create6(constThis, pon3dpointcenter, radius, angle_radians);
    }
    public unsafe bool Create(IOnPlane plane, double radius, double angle_radians)
    {
      ON_Arc* constThis = m_ptr;
      if( constThis==null )
        throw new ConstException("OnArc", "Create");
      ON_Plane* ponplane = ((OnPlane)plane).m_cptr;
      return UnsafeNativeMethods.ON_Arc_Create7(constThis, ponplane, radius, angle_radians);
    }
    public unsafe bool Create(IOnCircle circle, IOnInterval angle_interval_in_radians)
    {
      ON_Arc* constThis = m_ptr;
      if( constThis==null )
        throw new ConstException("OnArc", "Create");
      ON_Circle* ponCircle = ((OnCircle)circle).m_cptr;
      ON_Interval* pinterval = ((OnInterval)angle_interval_in_radians).m_cptr;
      // The interval is passed by reference to the memory behind its native pointer, so the native
      // call works on that interval's storage rather than on a managed copy.
      return UnsafeNativeMethods.ON_Arc_Create8(constThis, ponCircle, ref *pinterval);
    }
    public unsafe bool Create(IOnCircle circle, double angle_radians)
    {
      ON_Arc* constThis = m_ptr;
      if( constThis==null )
        throw new ConstException("OnArc", "Create");
      ON_Circle* ponCircle = ((OnCircle)circle).m_cptr;
      return UnsafeNativeMethods.ON_Arc_Create9(constThis, ponCircle, angle_radians);
    }
    public unsafe void Dump(ref OnTextLog dump)
    {
      ON_Arc* constThis = m_cptr;
      ON_TextLog* ponTextLog = dump.m_ptr;
      UnsafeNativeMethods.ON_Arc_Dump(constThis, ponTextLog);
    }
    public override unsafe bool IsValid()
    {
      ON_Arc* constThis = m_cptr;
      bool rc = UnsafeNativeMethods.ON_Arc_IsValid(constThis);
      return rc;
    }
    public unsafe bool GetBoundingBox(ref OnBoundingBox bbox)
    {
      ON_Arc* constThis = m_cptr;
      ON_BoundingBox* ponBB = bbox.m_ptr;
      // Passes 0 for the grow flag; the next overload forwards the caller's value instead.
      return UnsafeNativeMethods.ON_Arc_GetBoundingBox(constThis, ponBB, 0);
    }
    public unsafe bool GetBoundingBox(ref OnBoundingBox bbox, int bGrowBox)
    {
      ON_Arc* constThis = m_cptr;
      ON_BoundingBox* ponBB = bbox.m_ptr;
      return UnsafeNativeMethods.ON_Arc_GetBoundingBox(constThis, ponBB, bGrowBox);
    }
    public override unsafe bool GetTightBoundingBox(ref OnBoundingBox tight_bbox)
    {
      ON_Arc* constThis = m_cptr;
      ON_BoundingBox* pontight_bbox = tight_bbox.m_ptr;
      return UnsafeNativeMethods.ON_Arc_GetTightBoundingBox(constThis, pontight_bbox, 0, null);
    }
    public override unsafe bool GetTightBoundingBox(ref OnBoundingBox tight_bbox, int bGrowBox)
    {
      ON_Arc* constThis = m_cptr;
      ON_BoundingBox* pontight_bbox = tight_bbox.m_ptr;
      return UnsafeNativeMethods.ON_Arc_GetTightBoundingBox(constThis, pontight_bbox, bGrowBox, null);
    }
    public override unsafe bool GetTightBoundingBox(ref OnBoundingBox tight_bbox, int bGrowBox, IOnXform xform)
    {
      ON_Arc* constThis = m_cptr;
      ON_BoundingBox* pontight_bbox = tight_bbox.m_ptr;
      ON_Xform* ponXform;
      { OnXform tmpObj = (OnXform)xform; ponXform = (tmpObj==null)?(null):(tmpObj.m_cptr); }
      return UnsafeNativeMethods.ON_Arc_GetTightBoundingBox(constThis, pontight_bbox, bGrowBox, ponXform);
    }
    public unsafe bool IsCircle()
    {
      ON_Arc* constThis = m_cptr;
      bool rc = UnsafeNativeMethods.ON_Arc_IsCircle(constThis);
      return rc;
    }
    public unsafe double AngleRadians()
    {
      ON_Arc* constThis = m_cptr;
      double rc = UnsafeNativeMethods.ON_Arc_AngleRadians(constThis);
      return rc;
    }
    public unsafe double AngleDegrees()
    {
      ON_Arc* constThis = m_cptr;
      double rc = UnsafeNativeMethods.ON_Arc_AngleDegrees(constThis);
      return rc;
    }
    /// <summary>
    /// The setters, Trim and Reverse write through m_ptr and throw ConstException on a const wrap.
    /// </summary>
    public unsafe bool SetAngleRadians(double angle_in_radians)
    {
      ON_Arc* constThis = m_ptr;
      if( constThis==null )
        throw new ConstException("OnArc", "SetAngleRadians");
      bool rc = UnsafeNativeMethods.ON_Arc_SetAngleRadians(constThis, angle_in_radians);
      return rc;
    }
    public unsafe bool SetAngleIntervalRadians(IOnInterval angle_in_radians)
    {
      ON_Arc* constThis = m_ptr;
      if( constThis==null )
        throw new ConstException("OnArc", "SetAngleIntervalRadians");
      ON_Interval* pinterval = ((OnInterval)angle_in_radians).m_cptr;
      return UnsafeNativeMethods.ON_Arc_SetAngleIntervalRadians(constThis, ref *pinterval);
    }
    public unsafe bool Trim(IOnInterval domain_radian)
    {
      ON_Arc* constThis = m_ptr;
      if( constThis==null )
        throw new ConstException("OnArc", "Trim");
      ON_Interval* pinterval = ((OnInterval)domain_radian).m_cptr;
      // As with SetAngleIntervalRadians, the native call gets a reference to the interval's own
      // native storage.
      return UnsafeNativeMethods.ON_Arc_Trim(constThis, ref *pinterval);
    }
    public unsafe bool SetAngleDegrees(double angle_in_degrees)
    {
      ON_Arc* constThis = m_ptr;
      if( constThis==null )
        throw new ConstException("OnArc", "SetAngleDegrees");
      bool rc = UnsafeNativeMethods.ON_Arc_SetAngleDegrees(constThis, angle_in_degrees);
      return rc;
    }
    public unsafe double Length()
    {
      ON_Arc* constThis = m_cptr;
      double rc = UnsafeNativeMethods.ON_Arc_Length(constThis);
      return rc;
    }
    public unsafe bool Reverse()
    {
      ON_Arc* constThis = m_ptr;
      if( constThis==null )
        throw new ConstException("OnArc", "Reverse");
      bool rc = UnsafeNativeMethods.ON_Arc_Reverse(constThis);
      return rc;
    }
    /// <summary>
    /// Reads the arc through m_cptr and writes the NURBS result into the caller's curve through its
    /// m_ptr. The int result is forwarded unchanged.
    /// </summary>
    public override unsafe int GetNurbForm(ref OnNurbsCurve nurbs_curve)
    {
      ON_Arc* constThis = m_cptr;
      ON_NurbsCurve* ponNurbsCurve = nurbs_curve.m_ptr;
      int rc = UnsafeNativeMethods.ON_Arc_GetNurbForm(constThis, ponNurbsCurve);
      return rc;
    }
    #endregion
#region virtual methods
    /// <summary>
    /// Only an explicit dispose clears the arc pointers. The finally block makes base.Dispose run
    /// for both disposing and finalizing, even if clearing throws.
    /// </summary>
    protected override void Dispose(bool bDisposing)
    {
      try
      {
        if (bDisposing)
          ClearPointers();
      }
      finally
      {
        base.Dispose(bDisposing);
      }
    }
    #endregion

    /// <summary>
    /// Each query from here on allocates a new managed result and lets the native function fill it
    /// through rc.m_ptr. The arc is read through m_cptr, so these also work on const wraps.
    /// </summary>
    public unsafe OnBoundingBox BoundingBox()
    {
      OnBoundingBox rc = new OnBoundingBox();
      UnsafeNativeMethods.ON_Arc_BoundingBox(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe OnInterval Domain()
    {
      OnInterval rc = new OnInterval();
      UnsafeNativeMethods.ON_Arc_Domain(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe OnInterval DomainRadians()
    {
      OnInterval rc = new OnInterval();
      UnsafeNativeMethods.ON_Arc_DomainRadians(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe OnInterval DomainDegrees()
    {
      OnInterval rc = new OnInterval();
      UnsafeNativeMethods.ON_Arc_DomainDegrees(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe On3dPoint StartPoint()
    {
      On3dPoint rc = new On3dPoint();
      UnsafeNativeMethods.ON_Arc_StartPoint(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe On3dPoint MidPoint()
    {
      On3dPoint rc = new On3dPoint();
      UnsafeNativeMethods.ON_Arc_MidPoint(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe On3dPoint EndPoint()
    {
      On3dPoint rc = new On3dPoint();
      UnsafeNativeMethods.ON_Arc_EndPoint(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe On3dPoint ClosestPointTo(IOn3dPoint test_point)
    {
      On3dPoint rc = new On3dPoint();
      // A null test_point is passed on as a null native pointer rather than rejected here.
      UnsafeNativeMethods.ON_Arc_ClosestPointTo(m_cptr, test_point == null ? null : ((On3dPoint)test_point).constPointer, rc.m_ptr);
      return rc;
    }

    /// <summary>
    /// The found parameter comes back in t; the bool is the native result.
    /// </summary>
    public unsafe bool ClosestPointTo(IOn3dPoint test_point, ref double t)
    {
      return UnsafeNativeMethods.ON_Arc_ClosestPointTo(m_cptr, test_point == null ? null : ((On3dPoint)test_point).constPointer, ref t);
    }

    /// <summary>
    /// This and the next method convert a parameter between the radian form and the NURBS form. The
    /// converted value is written to the ref argument, and the bool is the native result.
    /// </summary>
    public unsafe bool GetRadianFromNurbFormParameter(double nurbs_parameter, ref double arc_radians_parameter)
    {
      return UnsafeNativeMethods.ON_Arc_GetRadianFromNurbFormParameter(m_cptr, nurbs_parameter, ref arc_radians_parameter);
    }

    public unsafe bool GetNurbFormParameterFromRadian(double arc_radians_parameter, ref double nurbs_parameter)
    {
      return UnsafeNativeMethods.ON_Arc_GetNurbFormParameterFromRadian(m_cptr, arc_radians_parameter, ref nurbs_parameter);
    }
  }
}
