using System;

namespace MIROZO.OpenNURBS
{
///<summary>
///<para>Construct a polyline curve from an array of points and parameters.  This is not a NURBS curve.</para>
///<para>The _t values must be a strictly increasing sequence and the
///number of _t values must equal the number of points.</para>
///</summary>
public partial class OnPolylineCurve : OnCurve, IOnPolylineCurve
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
  internal unsafe ON_PolylineCurve* m_ptr;
  internal unsafe ON_PolylineCurve* ConstPtr;

  public unsafe OnPolylineCurve() : this(Module1.ON_PolylineCurve_New((ON_PolylineCurve*)Module1.@new((uint)sizeof(ON_PolylineCurve))), true, null) { }
  internal unsafe OnPolylineCurve(ON_PolylineCurve* ptr, object owner) : base((ON_Curve*)ptr, owner)
  {
    ConstPtr = ptr;
    m_ptr = null;
  }

  internal unsafe OnPolylineCurve(ON_PolylineCurve* ptr, bool handleDelete, object owner) : base((ON_Curve*)ptr, handleDelete, owner)
  {
    m_ptr = ptr;
    ConstPtr = ptr;
  }
  protected unsafe OnPolylineCurve(ValueType s)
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
  unsafe internal void SetPointers(ON_PolylineCurve* cptr, ON_PolylineCurve* ptr)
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
      this.ConstPtr = (ON_PolylineCurve*)ptr.ToPointer();
      if (!bConstOnly)
        this.m_ptr = (ON_PolylineCurve*)ptr.ToPointer();
      base.SetNativePointers(ptr, bConstOnly);
      return true;
    }
    return false;
  }
  /// <summary>
  /// A const wrapper takes no doDelete, so that argument is ignored when isConst is
  /// true. A zero pointer yields null rather than a wrapper.
  /// </summary>
  public static unsafe OnPolylineCurve WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
  {
    if (ptr == IntPtr.Zero)
    {
      return null;
    }
    if (isConst)
    {
      return new OnPolylineCurve((ON_PolylineCurve*)ptr.ToPointer(), owner);
    }
    else
    {
      return new OnPolylineCurve((ON_PolylineCurve*)ptr.ToPointer(), doDelete, owner);
    }
  }
  public static unsafe OnPolylineCurve WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
  {
    if (ptr == IntPtr.Zero)
    {
      return null;
    }
    if (isConst)
    {
      return new OnPolylineCurve((ON_PolylineCurve*)ptr.ToPointer(), null);
    }
    else
    {
      return new OnPolylineCurve((ON_PolylineCurve*)ptr.ToPointer(), doDelete, null);
    }
  }
  private unsafe void ReleaseNativePointers()
  {
    m_ptr = null;
    ConstPtr = null;
  }
  ///<summary>
  ///Array of points that make up the curve
  ///</summary>
  unsafe IOnPolyline IOnPolylineCurve.m_pline
  {
    get
    {
      // The point array sits at byte offset 16 of the native curve and the parameter array at
      // offset 32, so both views depend on that struct layout.
      return new OnPolyline((ON_Polyline*)((byte*)ConstPtr + 16), this);
    }
  }
  ///<summary>
  ///Array of points that make up the curve
  ///</summary>
  public unsafe OnPolyline m_pline
  {
    get
    {
      ON_PolylineCurve* ptr = m_ptr;
      if (null == ptr)
      {
        return new OnPolyline((ON_Polyline*)((byte*)ConstPtr + 16), this);
      }
      return new OnPolyline((ON_Polyline*)((byte*)ptr + 16), false, this);
    }
    set
    {
      if (null == m_ptr) { throw new ConstException("OnPolylineCurve", "property_m_pline"); }
      // Setting copies value's points into the curve's own array through a native assign, rather
      // than rebinding the pointer, so later changes to value do not reach this curve. The
      // parameter array at offset 32 is not touched by this copy.
      UnsafeNativeMethods.ON_3dPointArray_Assign(((ON_3dPointArray*)((byte*)m_ptr + 16)), ((ON_3dPointArray*)value.m_cptr));
    }
  }
  ///<summary>
  ///Array of parameters that correspond to each point starting with 0
  ///and increasing with each successive t
  ///</summary>
  unsafe IArraydouble IOnPolylineCurve.Domain
  {
    get
    {
      // These parameters are read and changed in place. Any edit must keep them strictly
      // increasing and equal in number to the points.
      return new Arraydouble((NativeDoubleArray*)((byte*)ConstPtr + 32), this);
    }
  }
  ///<summary>
  ///Array of parameters that correspond to each point starting with 0
  ///and increasing with each successive t
  ///</summary>
  public unsafe Arraydouble Domain
  {
    get
    {
      ON_PolylineCurve* ptr = m_ptr;
      if (null == ptr)
      {
        return new Arraydouble((NativeDoubleArray*)((byte*)ConstPtr + 32), this);
      }
      return new Arraydouble((NativeDoubleArray*)((byte*)ptr + 32), false, this);
    }
  }
  ///<summary>
  ///Simple set/get of the curve dimension.
  ///<para>The set function will throw a ConstException
  ///if the pointer was created for a const instance.</para>
  ///</summary>
  public unsafe int Dimension5
  {
    get
    {
      // The dimension is a raw int at byte offset 48; the getter works on const wrappers because
      // it reads through ConstPtr.
      return ((int*)((byte*)ConstPtr + 48))[0];
    }
    set
    {
      if (null == m_ptr) { throw new ConstException("OnPolylineCurve", "property_m_dim"); }
      ((int*)((byte*)m_ptr + 48))[0] = value;
    }
  }
  ///<summary>
  ///Only for emergency use when the data is known to be correct;
  ///it is dangerous to use in any other situation.
  ///</summary>
  public unsafe void EmergencyDestroy()
  {
    // This needs a writable wrapper; a const wrapper throws before the native call is made.
    ON_PolylineCurve* p0 = m_ptr;
    if (null == p0) { throw new ConstException("OnPolylineCurve", "EmergencyDestroy"); }
    UnsafeNativeMethods.ON_PolylineCurve_EmergencyDestroy(
        p0  
      );
  }
  ///<summary>
  ///Determine whether or not a curve is "short" or "long"
  ///with respect to a tolerance.
  ///</summary>
  ///<param name="tolerance">tolerance to use when measuring length </param>
  public override unsafe bool IsShort(double tolerance)
  {
    return UnsafeNativeMethods.ON_PolylineCurve_IsShort(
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
    return UnsafeNativeMethods.ON_PolylineCurve_IsShort(
        ConstPtr,
        tolerance,
        p1  
      );
  }
  ///<summary>
  ///Remove polyline segments that are shorter than tolerance.
  ///</summary>
  ///<param name="tolerance">
  ///(&gt;=0.0) Segments with Length &lt;= tolerance are removed.
  ///</param>
  ///<returns>
  ///True if successful.
  ///</returns>
  public unsafe bool RemoveShortSegments(double tolerance)
  {
    // The single-argument overload always passes true for the native flag, so it behaves like the
    // two-argument form with bRemoveShortSegments set to true.
    ON_PolylineCurve* p0 = m_ptr;
    if (null == p0) { throw new ConstException("OnPolylineCurve", "RemoveShortSegments"); }
    return UnsafeNativeMethods.ON_PolylineCurve_RemoveShortSegments(
        p0,
        tolerance,
        true  
      );
  }
  ///<summary>
  ///Remove polyline segments that are shorter than tolerance.
  ///<para>true if successful</para>
  ///</summary>
  ///<param name="tolerance">
  ///tolerance (&gt;=0.0) Segments with Length &lt;= tolerance are removed.
  ///</param>
  public unsafe bool RemoveShortSegments(double tolerance, bool bRemoveShortSegments)
  {
    ON_PolylineCurve* p0 = m_ptr;
    if (null == p0) { throw new ConstException("OnPolylineCurve", "RemoveShortSegments"); }
    return UnsafeNativeMethods.ON_PolylineCurve_RemoveShortSegments(
        p0,
        tolerance,
        bRemoveShortSegments  
      );
  }
  ///<summary>
  ///Appends to a polyline curve by appending vertices.  The apending polylines
  ///parameterization is adjust so it is a continuation of the this polyline's
  ///parameterization. For example, if this polyline has domain [2,7] and vertices
  ///V0,V1,...,Vn, the new polylie will begin V0,V1,...,Vn and the parameterization
  ///of t_{n+1} will be 7+Length(3D)(Vn,Vn{n+1}).
  ///<para>True if successful.</para>
  ///</summary>
  ///<param name="arg1">polyline curve to add on</param>
  public unsafe bool Append(IOnPolylineCurve arg1)
  {
    ON_PolylineCurve* p0 = m_ptr;
    if (null == p0) { throw new ConstException("OnPolylineCurve", "Append"); }
    // arg1 must be an OnPolylineCurve, or the cast throws. It is only read through its const
    // pointer, so it can be a const wrapper.
    ON_PolylineCurve* p1 = ((OnPolylineCurve)arg1).ConstPtr;
    return UnsafeNativeMethods.ON_PolylineCurve_Append(
        p0,
        p1  
      );
  }
  public unsafe int PointCount()
  {
    return UnsafeNativeMethods.ON_PolylineCurve_PointCount(
        ConstPtr  
      );
  }
  public unsafe OnPolylineCurve Duplicate()
  {
    // A null result gives null. Otherwise the copy is a new native object the wrapper owns
    // (doDispose true, no owner), so disposing the copy frees it and leaves the source alone.
    ON_PolylineCurve* rc = UnsafeNativeMethods.ON_PolylineCurve_Duplicate(
        ConstPtr  
      );
    if (null == rc) { return null; }
    bool doDispose = true;
    OnPolylineCurve a5 = new OnPolylineCurve(rc, doDispose, null);
    return a5;
  }
  ///<summary>
  ///Dynamically casts an object to this type.
  ///</summary>
  ///<returns>
  ///new wrapped type of cast or null if cast was not possible
  ///</returns>
  ///<param name="from">Base wrapped type of object to be cast to specific type</param>
  public static unsafe OnPolylineCurve Cast(OnObject from)

  {
    // The wrapper does not delete the result and keeps from as its owner, because the cast pointer
    // aliases from's native object rather than copying it. from must not be null.
    ON_PolylineCurve* ptr = UnsafeNativeMethods.ON_PolylineCurve_Cast(
        from.m_ptr  
      );
    if (null == ptr)
    {
      return null;
    }
    return new OnPolylineCurve(ptr, false, from);
  }
  ///<summary>
  ///Dynamically casts a const object to this type.
  ///</summary>
  ///<returns>
  ///new wrapped const object or null if cast was not possible
  ///</returns>
  ///<param name="from">Base wrapped type of object to be cast to specific type</param>
  public static unsafe IOnPolylineCurve ConstCast(IOnObject from)

  {
    // The cast uses from's const pointer, so the result is read-only even when from itself is
    // writable.
    ON_PolylineCurve* ptr = UnsafeNativeMethods.ON_PolylineCurve_ConstCast(
        ((OnObject)from).m_cptr  
      );
    if (null == ptr)
    {
      return null;
    }
    return new OnPolylineCurve(ptr, from);
  }

	public unsafe int Dimension()
	{
		return UnsafeNativeMethods.ON_PolylineCurve_Dimension(ConstPtr);
	}

	public unsafe bool IsDeformable()
	{
		return UnsafeNativeMethods.ON_PolylineCurve_IsDeformable(ConstPtr);
	}

	public unsafe bool IsMorphable()
	{
		return UnsafeNativeMethods.ON_PolylineCurve_IsMorphable(ConstPtr);
	}

	public unsafe bool ParameterSearch(double t, ref int index, bool bEnableSnap)
	{
		return UnsafeNativeMethods.ON_PolylineCurve_ParameterSearch(ConstPtr, t, ref index, bEnableSnap);
	}
}
}
