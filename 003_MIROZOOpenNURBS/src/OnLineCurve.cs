using System;

namespace MIROZO.OpenNURBS
{
///<summary>
///Represents an ON_LineCurve.
///ON_LineCurve is a curve that is a straight line segment.
///</summary>
public partial class OnLineCurve : OnCurve, IOnLineCurve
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
  internal unsafe ON_LineCurve* m_ptr;
  internal unsafe ON_LineCurve* ConstPtr;

  internal unsafe OnLineCurve(ON_LineCurve* ptr, object owner) : base((ON_Curve*)ptr, owner)
  {
    ConstPtr = ptr;
    m_ptr = null;
  }

  internal unsafe OnLineCurve(ON_LineCurve* ptr, bool handleDelete, object owner) : base((ON_Curve*)ptr, handleDelete, owner)
  {
    m_ptr = ptr;
    ConstPtr = ptr;
  }
  public unsafe OnLineCurve(On3dPoint from, On3dPoint to) : this(Module1.ON_LineCurve_New(from.constPointer, to.constPointer), true, null) { }
  public unsafe OnLineCurve(On2dPoint from, On2dPoint to) : this(Module1.ON_LineCurve_New(from.m_cptr, to.m_cptr), true, null) { }
  protected unsafe OnLineCurve(ValueType s)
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
  unsafe internal void SetPointers(ON_LineCurve* cptr, ON_LineCurve* ptr)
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
      this.ConstPtr = (ON_LineCurve*)ptr.ToPointer();
      if (!bConstOnly)
        this.m_ptr = (ON_LineCurve*)ptr.ToPointer();
      base.SetNativePointers(ptr, bConstOnly);
      return true;
    }
    return false;
  }
  /// <summary>
  /// A const wrapper takes no doDelete, so that argument is ignored when isConst is
  /// true. A zero pointer yields null rather than a wrapper.
  /// </summary>
  public static unsafe OnLineCurve WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
  {
    if (ptr == IntPtr.Zero)
    {
      return null;
    }
    if (isConst)
    {
      return new OnLineCurve((ON_LineCurve*)ptr.ToPointer(), owner);
    }
    else
    {
      return new OnLineCurve((ON_LineCurve*)ptr.ToPointer(), doDelete, owner);
    }
  }
  public static unsafe OnLineCurve WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
  {
    if (ptr == IntPtr.Zero)
    {
      return null;
    }
    if (isConst)
    {
      return new OnLineCurve((ON_LineCurve*)ptr.ToPointer(), null);
    }
    else
    {
      return new OnLineCurve((ON_LineCurve*)ptr.ToPointer(), doDelete, null);
    }
  }
  private unsafe void ReleaseNativePointers()
  {
    m_ptr = null;
    ConstPtr = null;
  }
  ///<summary>
  ///The line segment that forms the curve.
  ///</summary>
  unsafe IOnLine IOnLineCurve.m_line
  {
    get
    {
      // The line is read in place at byte offset 16 inside the native curve, so this view depends
      // on that struct layout and on this wrapper staying alive.
      return new OnLine((ON_Line*)((byte*)ConstPtr + 16), this);
    }
  }
  ///<summary>
  ///The line segment that forms the curve.
  ///</summary>
  public unsafe OnLine m_line
  {
    get
    {
      // When the wrapper is const, the line comes back through the read-only constructor so edits
      // cannot reach the native object.
      ON_LineCurve* ptr = m_ptr;
      if (null == ptr)
      {
        return new OnLine((ON_Line*)((byte*)ConstPtr + 16), this);
      }
      return new OnLine((ON_Line*)((byte*)ptr + 16), false, this);
    }
  }
  ///<summary>
  ///The domain of the curve.
  ///</summary>
  unsafe IOnInterval IOnLineCurve.Domain
  {
    get
    {
      // The domain is read in place at byte offset 64, so changing the native layout moves it.
      return new OnInterval((ON_Interval*)((byte*)ConstPtr + 64), this);
    }
  }
  ///<summary>
  ///The domain of the curve.
  ///</summary>
  public unsafe OnInterval Domain
  {
    get
    {
      ON_LineCurve* ptr = m_ptr;
      if (null == ptr)
      {
        return new OnInterval((ON_Interval*)((byte*)ConstPtr + 64), this);
      }
      return new OnInterval((ON_Interval*)((byte*)ptr + 64), false, this);
    }
  }
  ///<summary>
  ///Simple set/get of the curve dimension.
  ///<para>The set function will throw a ConstException
  ///if the pointer was created for a const instance.</para>
  ///</summary>
  public unsafe int Dimension3
  {
    get
    {
      // The dimension is a raw int at byte offset 80; the getter works on const wrappers because
      // it reads through ConstPtr.
      return ((int*)((byte*)ConstPtr + 80))[0];
    }
    set
    {
      if (null == m_ptr) { throw new ConstException("OnLineCurve", "property_m_dim"); }
      ((int*)((byte*)m_ptr + 80))[0] = value;
    }
  }
  ///<summary>
  ///Determine whether or not a curve is "short" or "long"
  ///with respect to a tolerance.
  ///</summary>
  ///<param name="tolerance">tolerance to use when measuring length </param>
  public override unsafe bool IsShort(double tolerance)
  {
    return UnsafeNativeMethods.ON_LineCurve_IsShort(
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
    ON_Interval* p1;
    OnInterval a1 = (OnInterval)sub_domain;
    p1 = null;
    // A null or missing sub_domain passes a null pointer, which is the same call the
    // single-argument overload makes. Any non-null argument must really be an OnInterval, or the
    // cast throws.
    if (null != a1)
    {
      p1 = a1.m_cptr;
    }
    return UnsafeNativeMethods.ON_LineCurve_IsShort(
        ConstPtr,
        tolerance,
        p1  
      );
  }
  public unsafe OnLineCurve Duplicate()
  {
    // A null result gives null. Otherwise the copy is a new native object the wrapper owns
    // (doDispose true, no owner), so disposing the copy frees it and leaves the source alone.
    ON_LineCurve* rc = UnsafeNativeMethods.ON_LineCurve_Duplicate(
        ConstPtr  
      );
    if (null == rc) { return null; }
    bool doDispose = true;
    OnLineCurve a5 = new OnLineCurve(rc, doDispose, null);
    return a5;
  }
  ///<summary>
  ///Dynamically casts an object to this type.
  ///</summary>
  ///<returns>
  ///new wrapped type of cast or null if cast was not possible
  ///</returns>
  ///<param name="from">Base wrapped type of object to be cast to specific type</param>
  public static unsafe OnLineCurve Cast(OnObject from)

  {
    // The wrapper does not delete the result and keeps from as its owner, because the cast pointer
    // aliases from's native object rather than copying it. from must not be null.
    ON_LineCurve* ptr = UnsafeNativeMethods.ON_LineCurve_Cast(
        from.m_ptr  
      );
    if (null == ptr)
    {
      return null;
    }
    return new OnLineCurve(ptr, false, from);
  }
  ///<summary>
  ///Dynamically casts a const object to this type.
  ///</summary>
  ///<returns>
  ///new wrapped const object or null if cast was not possible
  ///</returns>
  ///<param name="from">Base wrapped type of object to be cast to specific type</param>
  public static unsafe IOnLineCurve ConstCast(IOnObject from)

  {
    // The cast uses from's const pointer, so the result is read-only even when from itself is
    // writable.
    ON_LineCurve* ptr = UnsafeNativeMethods.ON_LineCurve_ConstCast(
        ((OnObject)from).m_cptr  
      );
    if (null == ptr)
    {
      return null;
    }
    return new OnLineCurve(ptr, from);
  }

	public unsafe int Dimension()
	{
		return UnsafeNativeMethods.ON_LineCurve_Dimension(ConstPtr);
	}

	public unsafe bool IsDeformable()
	{
		return UnsafeNativeMethods.ON_LineCurve_IsDeformable(ConstPtr);
	}

	public unsafe bool IsMorphable()
	{
		return UnsafeNativeMethods.ON_LineCurve_IsMorphable(ConstPtr);
	}
}
}
