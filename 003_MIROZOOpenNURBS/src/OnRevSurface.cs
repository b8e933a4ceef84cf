/*
 * Exposes a native ON_RevSurface to managed code through a wrapper derived from OnSurface. Fields
 * are read by fixed byte offsets from the native pointer and returned as point, line, interval or
 * box wrappers that keep this surface as their owner. As elsewhere, m_cptr is for reads and m_ptr
 * for writes, and m_ptr is null on read-only wrappers, which makes every mutator throw
 * ConstException. Construction, casting and duplication go through NativeMethods and decide
 * whether the new wrapper owns its native object.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
#pragma warning disable 1591
#region OnRevSurface
public partial class OnRevSurface : OnSurface, IOnRevSurface
{
  /// <summary>
  /// These fields hide the same-named pointers of the base classes, and every base level has to
  /// point at the same native object.
  /// </summary>
  unsafe internal ON_RevSurface* m_ptr;
  unsafe internal ON_RevSurface* m_cptr;

  /// <summary>
  /// Read-only wrapper: the base gets the same pointer and owner, but this class's write pointer
  /// stays null.
  /// </summary>
  internal unsafe OnRevSurface(ON_RevSurface* ptr, object owner) : base((ON_Surface*)ptr, owner)
  {
    m_cptr = ptr;
    m_ptr = null;
  }

  internal unsafe OnRevSurface(ON_RevSurface* ptr, bool handleDelete, object owner) : base((ON_Surface*)ptr, handleDelete, owner)
  {
    m_ptr = ptr;
    m_cptr = ptr;
  }

  /// <summary>
  /// If the field assignments throw, breturn stays false and the finally block disposes the base
  /// part.
  /// </summary>
  unsafe protected OnRevSurface(System.ValueType s) : base(s) { bool breturn=false; try { m_ptr = null; m_cptr = null; breturn=true; } finally { if(!breturn) base.Dispose(true); } }

  unsafe internal void SetPointers(ON_RevSurface* cptr, ON_RevSurface* ptr)
  {
    m_cptr = cptr; m_ptr = ptr;
    // Casting this to a base type picks that level's hidden field, so each level of the hierarchy
    // gets the same pointers; a level left out would keep a stale pointer.
    base.m_cptr=(ON_Surface*)cptr; base.m_ptr=(ON_Surface*)ptr;
    ((OnGeometry)this).m_cptr=(ON_Geometry*)cptr; ((OnGeometry)this).m_ptr=(ON_Geometry*)ptr;
    ((OnObject)this).m_cptr=(ON_Object*)cptr; ((OnObject)this).m_ptr=(ON_Object*)ptr;
  }

  [return:MarshalAs(UnmanagedType.U1)]
  unsafe protected bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
  {
    // Binds only a wrapper with no pointers yet, then passes the same pointer and flag down so the
    // base levels match.
    if( m_cptr==null && m_ptr==null && ptr!=IntPtr.Zero)
    {
      m_cptr=(ON_RevSurface*)ptr.ToPointer();
      if(!bConstOnly) 
        m_ptr=(ON_RevSurface*)ptr.ToPointer();
      base.SetNativePointers(ptr, bConstOnly);
      return true;
    }
    return false;
  }

  /// <summary>
  /// When isConst is true, doDelete is ignored and the wrapper is read-only. A zero
  /// pointer gives null rather than an empty wrapper.
  /// </summary>
  unsafe public static OnRevSurface WrapNativePointer( IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner )
  {
    if( IntPtr.Zero==ptr) return null;
    if (isConst)
        return new OnRevSurface((ON_RevSurface*)ptr.ToPointer(), owner);
    return new OnRevSurface((ON_RevSurface*)ptr.ToPointer(), doDelete, owner);
  }
  unsafe public static OnRevSurface WrapNativePointer( IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete )
  {
    if( IntPtr.Zero==ptr) return null;
    if (isConst)
        return new OnRevSurface((ON_RevSurface*)ptr.ToPointer(), null);
    return new OnRevSurface((ON_RevSurface*)ptr.ToPointer(), doDelete, null);
  }

  unsafe void Defaults() { m_ptr = null; m_cptr = null; }

#region IOnRevSurface

  unsafe IOnCurve IOnRevSurface.m_curve
  {
    get
    {
      // The profile curve is stored as an int at offset 16 and turned into a curve pointer by
      // Handles.Ptr; a null result gives a null curve, not a wrapper.
      ON_Curve* p = Handles.Ptr<ON_Curve>(*(int*)((byte*)m_cptr + 16)); if (p == null) return null;
    
      return new OnCurve(p, this);
    }
  }

  unsafe public OnCurve m_curve
  {
    get
    {
      ON_Curve* p = Handles.Ptr<ON_Curve>(*(int*)((byte*)m_cptr + 16)); if (p == null) return null;
      // A writable surface gives a writable curve wrapper with handleDelete false, so the curve is
      // never freed through it.
      ON_RevSurface* ptr=m_ptr; if (ptr == null) return new OnCurve(p, this);
    
      return new OnCurve(Handles.Ptr<ON_Curve>(*(int*)((byte*)ptr + 16)), false, this);
    }
  }

  unsafe IOnLine IOnRevSurface.m_axis
  {
    get
    {
    
      return new OnLine((ON_Line*)((byte*)m_cptr + 24), this);
    }
  }

  unsafe public OnLine m_axis
  {
    get
    {
    ON_RevSurface* ptr=m_ptr;
      // The axis occupies 48 bytes from offset 24, so m_angle starts at 72, and Domain2 follows
      // the 16-byte angle interval at 88.
      if (ptr == null) return new OnLine((ON_Line*)((byte*)m_cptr + 24), this);
    
      return new OnLine((ON_Line*)((byte*)ptr + 24), false, this);
    }
  }

  unsafe IOnInterval IOnRevSurface.m_angle
  {
    get
    {
    
      return new OnInterval((ON_Interval*)((byte*)m_cptr + 72), this);
    }
  }

  unsafe public OnInterval m_angle
  {
    get
    {
    ON_RevSurface* ptr=m_ptr;
      if (ptr == null) return new OnInterval((ON_Interval*)((byte*)m_cptr + 72), this);
    
      return new OnInterval((ON_Interval*)((byte*)ptr + 72), false, this);
    }
  }

  unsafe IOnInterval IOnRevSurface.Domain2
  {
    get
    {
    
      return new OnInterval((ON_Interval*)((byte*)m_cptr + 88), this);
    }
  }

  unsafe public OnInterval Domain2
  {
    get
    {
    ON_RevSurface* ptr=m_ptr;
      if (ptr == null) return new OnInterval((ON_Interval*)((byte*)m_cptr + 88), this);
    
      return new OnInterval((ON_Interval*)((byte*)ptr + 88), false, this);
    }
  }

  unsafe public bool m_bTransposed
  {
    [return:MarshalAs(UnmanagedType.U1)]
    get
    {
    
    // The flag is a 4-byte int in native memory: any nonzero value reads as true, and the setter
    // writes 1 or 0.
    return 0 != *(int*)((byte*)m_cptr + 104);
    }
    [param:MarshalAs(UnmanagedType.U1)]
    set
    {
    ON_RevSurface* ptr=m_ptr;
      if (ptr == null) throw new ConstException("OnRevSurface", "property_m_bTransposed");
    
      *(int*)((byte*)ptr + 104) = value?1:0;
    }
  }

  unsafe IOnBoundingBox IOnRevSurface.m_bbox
  {
    get
    {
    
      return new OnBoundingBox((ON_BoundingBox*)((byte*)m_cptr + 112), this);
    }
  }

  unsafe public OnBoundingBox m_bbox
  {
    get
    {
    ON_RevSurface* ptr=m_ptr;
      if (ptr == null) return new OnBoundingBox((ON_BoundingBox*)((byte*)m_cptr + 112), this);
    
      return new OnBoundingBox((ON_BoundingBox*)((byte*)ptr + 112), false, this);
    }
  }
#endregion



  unsafe public static new OnRevSurface New(IOnRevSurface rev_surface)
  {
    // The source's read pointer goes to ON_RevSurface_New, and the new wrapper owns the result
    // (handleDelete true). The source must be an OnRevSurface, or the cast throws.
    return new OnRevSurface(NativeMethods.ON_RevSurface_New(((OnRevSurface)rev_surface).m_cptr), true, null);
  }

  unsafe public static new OnRevSurface New()
  {
    return new OnRevSurface(NativeMethods.ON_RevSurface_New(), true, null);
  }

  unsafe public void Destroy()
  {
    ON_RevSurface* ptr=m_ptr;
      // This calls the native destroy on the wrapped surface but leaves the wrapper's pointers and
      // ownership flag as they are.
      if (ptr == null) throw new ConstException("OnRevSurface", "Destroy");
    
    NativeMethods.ON_RevSurface_Destroy(ptr);
  }

  [return:MarshalAs(UnmanagedType.U1)]
  unsafe public bool SetAngleRadians(double start_angle_radians, double end_angle_radians)
  {
    ON_RevSurface* ptr=m_ptr;
      if (ptr == null) throw new ConstException("OnRevSurface", "SetAngleRadians");
    
    // Native methods here return an int, and only exactly 1 counts as success.
    return 1 == NativeMethods.ON_RevSurface_SetAngleRadians(ptr, start_angle_radians, end_angle_radians);
  }

  [return:MarshalAs(UnmanagedType.U1)]
  unsafe public bool SetAngleDegrees(double start_angle_degrees, double end_angle_degrees)
  {
    ON_RevSurface* ptr=m_ptr;
      if (ptr == null) throw new ConstException("OnRevSurface", "SetAngleDegrees");
    
    return 1 == NativeMethods.ON_RevSurface_SetAngleDegrees(ptr, start_angle_degrees, end_angle_degrees);
  }

  [return:MarshalAs(UnmanagedType.U1)]
  unsafe public  bool IsSpherical()
  {
    
    
    return 1 == NativeMethods.ON_RevSurface_IsSpherical(m_cptr, null, OnUtil.On_ZERO_TOLERANCE);
  }

  [return:MarshalAs(UnmanagedType.U1)]
  unsafe public  bool IsSpherical(OnSphere sphere)
  {
    // A null sphere passes a null pointer, which runs the shape test without filling in a sphere.
    // Overloads without a tolerance use OnUtil.On_ZERO_TOLERANCE; the cylinder and cone tests
    // follow the same pattern.
    ON_Sphere* psphere = null!=sphere ? sphere.m_ptr : (ON_Sphere*)0;
    
    return 1 == NativeMethods.ON_RevSurface_IsSpherical(m_cptr, psphere, OnUtil.On_ZERO_TOLERANCE);
  }

  [return:MarshalAs(UnmanagedType.U1)]
  unsafe public  bool IsSpherical(OnSphere sphere, double tolerance)
  {
    ON_Sphere* psphere = null!=sphere ? sphere.m_ptr : (ON_Sphere*)0;
    
    return 1 == NativeMethods.ON_RevSurface_IsSpherical(m_cptr, psphere, tolerance);
  }

  [return:MarshalAs(UnmanagedType.U1)]
  unsafe public  bool IsCylindrical()
  {
    
    
    return 1 == NativeMethods.ON_RevSurface_IsCylindrical(m_cptr, null, OnUtil.On_ZERO_TOLERANCE);
  }

  [return:MarshalAs(UnmanagedType.U1)]
  unsafe public  bool IsCylindrical(OnCylinder cylinder)
  {
    ON_Cylinder* pcylinder = null!=cylinder ? cylinder.m_ptr : (ON_Cylinder*)0;
    
    return 1 == NativeMethods.ON_RevSurface_IsCylindrical(m_cptr, pcylinder, OnUtil.On_ZERO_TOLERANCE);
  }

  [return:MarshalAs(UnmanagedType.U1)]
  unsafe public  bool IsCylindrical(OnCylinder cylinder, double tolerance)
  {
    ON_Cylinder* pcylinder = null!=cylinder ? cylinder.m_ptr : (ON_Cylinder*)0;
    
    return 1 == NativeMethods.ON_RevSurface_IsCylindrical(m_cptr, pcylinder, tolerance);
  }

  [return:MarshalAs(UnmanagedType.U1)]
  unsafe public  bool IsConical()
  {
    
    
    return 1 == NativeMethods.ON_RevSurface_IsConical(m_cptr, null, OnUtil.On_ZERO_TOLERANCE);
  }

  [return:MarshalAs(UnmanagedType.U1)]
  unsafe public  bool IsConical(OnCone cone)
  {
    ON_Cone* pcone = null!=cone ? cone.m_ptr : (ON_Cone*)0;
    
    return 1 == NativeMethods.ON_RevSurface_IsConical(m_cptr, pcone, OnUtil.On_ZERO_TOLERANCE);
  }

  [return:MarshalAs(UnmanagedType.U1)]
  unsafe public  bool IsConical(OnCone cone, double tolerance)
  {
    ON_Cone* pcone = null!=cone ? cone.m_ptr : (ON_Cone*)0;
    
    return 1 == NativeMethods.ON_RevSurface_IsConical(m_cptr, pcone, tolerance);
  }

  unsafe public OnRevSurface Duplicate()
  {
  // A null native result gives null; otherwise the copy is owned by its new wrapper.
  ON_RevSurface* rc=NativeMethods.ON_RevSurface_Duplicate(m_cptr);
      if (rc == null) return null;
    return new OnRevSurface(rc, true, null);
  }

  /// <summary>
  ///  Static casting method that will convert an OnObject to the
  ///  OnRevSurface-derived type.
  /// </summary>

  unsafe public static new OnRevSurface Cast(OnObject from)
  {
    // The cast reads from's write pointer, and the result never deletes what it wraps while
    // holding from as its owner, keeping it referenced.
    ON_RevSurface* rc=NativeMethods.ON_RevSurface_Cast_SWIG_0(from.m_ptr);
      if (rc == null) return null;

    return new OnRevSurface(rc, false, from);
  }

  unsafe public static new IOnRevSurface ConstCast(IOnObject from)
  {
    // Gives a read-only wrapper from the source's read pointer, owned by from.
    ON_RevSurface* rc=NativeMethods.ON_RevSurface_ConstCast(((OnObject)from).m_cptr);
      if (rc == null) return null;

    return  new OnRevSurface(rc, from);
  }

  protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
  { 
    // The finally block makes the base disposal run even if clearing this level's pointers throws;
    // the finalizer path leaves these fields to the base.
    if (disposing)
    {
      try
      {
        Defaults();
      }
      finally
      {
        base.Dispose(true);
      }
    }
    else
      base.Dispose(false);
  }

  public unsafe int Dimension()
  {
    return NativeMethods.ON_RevSurface_Dimension(m_cptr);
  }
}
#endregion
}
