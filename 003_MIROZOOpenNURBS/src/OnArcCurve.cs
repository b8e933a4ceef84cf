using System;

namespace MIROZO.OpenNURBS
{
///<summary>
///<para>ON_ArcCurve defines an circular curve with an interval domain.</para>
///</summary>
public partial class OnArcCurve : OnCurve, IOnArcCurve
{
  /// <summary>
  /// Disposing clears only this wrapper's typed pointers; the base classes still run their own
  /// cleanup, even when clearing throws.
  /// </summary>
  protected override void Dispose(bool disposing)
  {
	  if (disposing)
	  {
		  try
		  {
        ReleaseNativePointers();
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
  /// m_ptr is null for a const wrapper, so every setter and mutating call checks it and throws
  /// ConstException; ConstPtr is set in both cases and serves all reads.
  /// </summary>
  internal unsafe ON_ArcCurve* m_ptr;
  internal unsafe ON_ArcCurve* ConstPtr;

  public unsafe OnArcCurve() : this(Module1.ON_ArcCurve_New((ON_ArcCurve*)Module1.@new((uint)sizeof(ON_ArcCurve))), true, null) { }
  internal unsafe OnArcCurve(ON_ArcCurve* ptr, object owner) : base((ON_Curve*)ptr, owner)
  {
    ConstPtr = ptr;
    m_ptr = null;
  }

  internal unsafe OnArcCurve(ON_ArcCurve* ptr, bool handleDelete, object owner) : base((ON_Curve*)ptr, handleDelete, owner)
  {
    m_ptr = ptr;
    ConstPtr = ptr;
  }
  protected unsafe OnArcCurve(ValueType s)
    : base(s)
  {
    // The flag stays false only if an assignment throws, and then the base part built by base(s)
    // is disposed so it does not leak from a half-built object.
    bool success = false;
    try
    {
      this.m_ptr = null;
      this.ConstPtr = null;
      success = true;
    }
    finally
    {
      if (!success)
      {
        base.Dispose(true);
      }
    }
  }
  /// <summary>
  /// The same native address is stored at every level of the hierarchy so that base-class members
  /// read and write the same object as this wrapper.
  /// </summary>
  unsafe internal void SetPointers(ON_ArcCurve* cptr, ON_ArcCurve* ptr)
  {
    this.ConstPtr = cptr;
    this.m_ptr = ptr;
    base.m_cptr = (ON_Curve*)cptr;
    base.m_ptr = (ON_Curve*)ptr;
    ((OnGeometry)this).m_cptr = (ON_Geometry*)cptr;
    ((OnGeometry)this).m_ptr = (ON_Geometry*)ptr;
    ((OnObject)this).m_cptr = (ON_Object*)cptr;
    ((OnObject)this).m_ptr = (ON_Object*)ptr;
  }
  /// <summary>
  /// Binds only once: returns false and changes nothing if either pointer is already set or ptr is
  /// zero. With bConstOnly true, m_ptr stays null and the wrapper is read-only.
  /// </summary>
  protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
  {
    if (null == ConstPtr && null == m_ptr && ptr != IntPtr.Zero)
    {
      this.ConstPtr = (ON_ArcCurve*)ptr.ToPointer();
      if (!bConstOnly)
        this.m_ptr = (ON_ArcCurve*)ptr.ToPointer();
      base.SetNativePointers(ptr, bConstOnly);
      return true;
    }
    return false;
  }
  /// <summary>
  /// A const wrapper takes no doDelete, so that argument is ignored when isConst is
  /// true. A zero pointer yields null rather than a wrapper.
  /// </summary>
  public static unsafe OnArcCurve WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
  {
    if (ptr == IntPtr.Zero)
    {
      return null;
    }
    if (isConst)
    {
      return new OnArcCurve((ON_ArcCurve*)ptr.ToPointer(), owner);
    }
    else
    {
      return new OnArcCurve((ON_ArcCurve*)ptr.ToPointer(), doDelete, owner);
    }
  }
  public static unsafe OnArcCurve WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
  {
    if (ptr == IntPtr.Zero)
    {
      return null;
    }
    if (isConst)
    {
      return new OnArcCurve((ON_ArcCurve*)ptr.ToPointer(), null);
    }
    else
    {
      return new OnArcCurve((ON_ArcCurve*)ptr.ToPointer(), doDelete, null);
    }
  }
  private unsafe void ReleaseNativePointers()
  {
    m_ptr = null;
    ConstPtr = null;
  }
  ///<summary>
  ///The arc that forms the curve
  ///</summary>
  unsafe IOnArc IOnArcCurve.Arc
  {
    get
    {
      // The arc is read in place at byte offset 16; the domain follows at offset 168 and the
      // dimension at 184, so all three depend on the native layout.
      return new OnArc((ON_Arc*)((byte*)ConstPtr + 16), this);
    }
  }
  ///<summary>
  ///The arc that forms the curve
  ///</summary>
  public unsafe OnArc Arc
  {
    get
    {
      // When the wrapper is const, the arc comes back through the read-only constructor so edits
      // cannot reach the native object.
      ON_ArcCurve* ptr = m_ptr;
      if (null == ptr)
      {
        return new OnArc((ON_Arc*)((byte*)ConstPtr + 16), this);
      }
      return new OnArc((ON_Arc*)((byte*)ptr + 16), false, this);
    }
  }
  ///<summary>
  ///The domain of the curve. This should correspond to the start angle and
  ///end angle of the arc eg. 0 and (end_angle-start_angle)
  ///</summary>
  unsafe IOnInterval IOnArcCurve.Domain
  {
    get
    {
      // The domain is read in place at byte offset 168, just after the arc.
      return new OnInterval((ON_Interval*)((byte*)ConstPtr + 168), this);
    }
  }
  ///<summary>
  ///The domain of the curve. This should correspond to the start angle and
  ///end angle of the arc eg. 0 and (end_angle-start_angle)
  ///</summary>
  public unsafe OnInterval Domain
  {
    get
    {
      ON_ArcCurve* ptr = m_ptr;
      if (null == ptr)
      {
        return new OnInterval((ON_Interval*)((byte*)ConstPtr + 168), this);
      }
      return new OnInterval((ON_Interval*)((byte*)ptr + 168), false, this);
    }
  }
  ///<summary>
  ///Simple set/get of the curve dimension.
  ///<para>The set function will throw a ConstException
  ///if the pointer was created for a const instance.</para>
  ///</summary>
  public unsafe int Dimension2
  {
    get
    {
      // The dimension is a raw int at byte offset 184; the getter works on const wrappers because
      // it reads through ConstPtr.
      return ((int*)((byte*)ConstPtr + 184))[0];
    }
    set
    {
      if (null == m_ptr) { throw new ConstException("OnArcCurve", "property_m_dim"); }
      ((int*)((byte*)m_ptr + 184))[0] = value;
    }
  }
  ///<summary>
  ///Determine whether or not a curve is "short" or "long"
  ///with respect to a tolerance.
  ///</summary>
  ///<param name="tolerance">tolerance to use when measuring length </param>
  public override unsafe bool IsShort(double tolerance)
  {
    return UnsafeNativeMethods.ON_ArcCurve_IsShort(
        ConstPtr,
        tolerance,
        null  
      );
  }
  ///<summary>
  ///Determine whether or not a curve is "short" or "long"
  ///with respect to a tolerance.
  ///</summary>
  ///<param name="tolerance">tolerance to use when measuring length </param>
  ///<param name="sub_domain">sub domain of curve to consider </param>
  public override unsafe bool IsShort(double tolerance, IOnInterval sub_domain)
  {
    ON_Interval* p1 = null;
    // A null or missing sub_domain passes a null pointer, which is the same call the
    // single-argument overload makes. Any non-null argument must really be an OnInterval, or the
    // cast throws.
    if (null != sub_domain)
    {
      p1 = ((OnInterval)sub_domain).m_cptr;
    }
    return UnsafeNativeMethods.ON_ArcCurve_IsShort(
        ConstPtr,
        tolerance,
        p1  
      );
  }
  ///<returns>
  ///True if the arc is a complete circle.
  ///</returns>
  public unsafe bool IsCircle()
  {
    // These queries only read through ConstPtr, so they also work on const wrappers.
    return UnsafeNativeMethods.ON_ArcCurve_IsCircle(
        ConstPtr  
      );
  }
  ///<summary>
  ///Radius of arc.
  ///</summary>
  public unsafe double Radius()
  {
    return UnsafeNativeMethods.ON_ArcCurve_Radius(
        ConstPtr  
      );
  }
  ///<summary>
  ///Measured in radians.
  ///</summary>
  ///<returns>
  ///Angle of the circular arc in radians.
  ///</returns>
  public unsafe double AngleRadians()
  {
    return UnsafeNativeMethods.ON_ArcCurve_AngleRadians(
        ConstPtr  
      );
  }
  ///<summary>
  ///Measured in degrees.
  ///</summary>
  ///<returns>
  ///Angle of the circular arc in degrees.
  ///</returns>
  public unsafe double AngleDegrees()
  {
    return UnsafeNativeMethods.ON_ArcCurve_AngleDegrees(
        ConstPtr  
      );
  }
  public unsafe OnArcCurve Duplicate()
  {
    // A null result gives null. Otherwise the copy is a new native object the wrapper owns
    // (doDispose true, no owner), so disposing the copy frees it and leaves the source alone.
    ON_ArcCurve* rc = UnsafeNativeMethods.ON_ArcCurve_Duplicate(
        ConstPtr  
      );
    if (null == rc) { return null; }
    bool doDispose = true;
    OnArcCurve a5 = new OnArcCurve(rc, doDispose, null);
    return a5;
  }
  ///<summary>
  ///Dynamically casts an object to this type.
  ///</summary>
  ///<returns>
  ///new wrapped type of cast or null if cast was not possible
  ///</returns>
  ///<param name="from">Base wrapped type of object to be cast to specific type</param>
  public static unsafe OnArcCurve Cast(OnObject from)

  {
    // The wrapper does not delete the result and keeps from as its owner, because the cast pointer
    // aliases from's native object rather than copying it. from must not be null.
    ON_ArcCurve* ptr = UnsafeNativeMethods.ON_ArcCurve_Cast(
        from.m_ptr  
      );
    if (null == ptr)
    {
      return null;
    }
    return new OnArcCurve(ptr, false, from);
  }
  ///<summary>
  ///Dynamically casts a const object to this type.
  ///</summary>
  ///<returns>
  ///new wrapped const object or null if cast was not possible
  ///</returns>
  ///<param name="from">Base wrapped type of object to be cast to specific type</param>
  public static unsafe IOnArcCurve ConstCast(IOnObject from)

  {
    // The cast uses from's const pointer, so the result is read-only even when from itself is
    // writable.
    ON_ArcCurve* ptr = UnsafeNativeMethods.ON_ArcCurve_ConstCast(
        ((OnObject)from).m_cptr  
      );
    if (null == ptr)
    {
      return null;
    }
    return new OnArcCurve(ptr, from);
  }

	public unsafe int Dimension()
	{
		return UnsafeNativeMethods.ON_ArcCurve_Dimension(ConstPtr);
	}
}
}
