/*
 * Wraps a native radial dimension for managed code. ConstPointer serves reads and m_ptr serves
 * writes, and m_ptr is null on a const wrap, so CreateFromPoints, CreateFromV2, GetV2Form and
 * SetStyleIndex throw ConstException there. The arrowhead and point queries read through
 * ConstPointer and write into caller-supplied wrappers or fresh ones. Wrappers come from the
 * allocating constructor, WrapNativePointer, Cast, ConstCast or Duplicate, each choosing
 * writability, handleDelete and owner.
 */
using System;
using System.Security;
namespace MIROZO.OpenNURBS
{
public partial class OnRadialDimension2 : OnAnnotation2, IOnRadialDimension2
{
/// <summary>
/// Null on a const wrap, which is what the mutators test for.
/// </summary>
internal unsafe ON_RadialDimension2 * m_ptr;
/// <summary>
/// Always set by the public and internal constructors, so queries work on const wraps.
/// </summary>
internal unsafe ON_RadialDimension2 * ConstPointer;

/// <summary>
/// Native struct storage is allocated and initialized, then owned with handleDelete true.
/// </summary>
public unsafe OnRadialDimension2() : this(Module1.ON_RadialDimension2_New((ON_RadialDimension2*)Module1.@new((uint)sizeof(ON_RadialDimension2))), true, null) { }
/// <summary>
/// Read-only wrap; writes throw ConstException.
/// </summary>
internal unsafe OnRadialDimension2(ON_RadialDimension2* ptr, object owner) : base((ON_Annotation2*)ptr, owner)
{
  ConstPointer = ptr;
  m_ptr = null;
}

internal unsafe OnRadialDimension2(ON_RadialDimension2* ptr, bool handleDelete, object owner) : base((ON_Annotation2*)ptr, handleDelete, owner)
{
  m_ptr = ptr;
  ConstPointer = ptr;
}
/// <summary>
/// Pointers start null, leaving SetNativePointers free to attach a native object once.
/// </summary>
protected unsafe OnRadialDimension2(ValueType s):base(s)
{
bool succeeded=false;
try
{
m_ptr = null;
ConstPointer = null;
succeeded = true;
}
finally
{
if (!succeeded)
{
base.Dispose (true);
}
}
}
/// <summary>
/// Keeps the pointers at this level and each ancestor level on one native object.
/// </summary>
internal unsafe void SetPointers(ON_RadialDimension2 * cptr, ON_RadialDimension2 * ptr)
{
ConstPointer = cptr;
m_ptr = ptr;
base.m_cptr = (ON_Annotation2 *) cptr;
base.m_ptr = (ON_Annotation2 *) ptr;
((OnGeometry)this).m_cptr = (ON_Geometry *) cptr;
((OnGeometry)this).m_ptr = (ON_Geometry *) ptr;
((OnObject)this).m_cptr = (ON_Object *) cptr;
((OnObject)this).m_ptr = (ON_Object *) ptr;
}
/// <summary>
/// Returns false without changes if any pointer is already set or ptr is zero.
/// </summary>
protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
{
if (ConstPointer == null && m_ptr == null && ptr != IntPtr.Zero)
{
this.ConstPointer = (ON_RadialDimension2 *)ptr.ToPointer();
if (bConstOnly == false)
this.m_ptr = (ON_RadialDimension2 *)ptr.ToPointer();
base.SetNativePointers(ptr, bConstOnly);
return true;
}
return false;
}
public static unsafe OnRadialDimension2 WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
{
OnRadialDimension2 rc = null;
if (ptr != IntPtr.Zero)
{
// A const wrap drops doDelete, so no writable pointer exists.
if (isConst)
{
rc = new OnRadialDimension2((ON_RadialDimension2*) ptr.ToPointer(), owner);
}
else
{
rc = new OnRadialDimension2((ON_RadialDimension2*) ptr.ToPointer(), doDelete, owner);
}
}
return rc;
}
/// <summary>
/// Overload with a null owner.
/// </summary>
public static unsafe OnRadialDimension2 WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
{
OnRadialDimension2 rc = null;
if (ptr != IntPtr.Zero)
{
if (isConst)
{
rc = new OnRadialDimension2((ON_RadialDimension2*) ptr.ToPointer(), null);
}
else
{
rc = new OnRadialDimension2((ON_RadialDimension2*) ptr.ToPointer(), doDelete, null);
}
}
return rc;
}
private unsafe void ClearPointers()
{
m_ptr = (ON_RadialDimension2*)0;
ConstPointer = (ON_RadialDimension2*)0;
}
/// <summary>
/// The arguments must be the concrete point and vector classes, or the casts throw. Their native
/// values are dereferenced and passed by value, with the points read through constPointer and the
/// vectors through m_cptr.
/// </summary>
public unsafe bool CreateFromPoints(IOn3dPoint center, IOn3dPoint arrowtip, IOn3dVector xaxis, IOn3dVector normal, double offset_distance)
{
ON_RadialDimension2 * m = m_ptr;
if (null== m)throw new ConstException("OnRadialDimension2", "CreateFromPoints");
ON_3dPoint* pt_center=  ((On3dPoint)center).constPointer;
ON_3dPoint* pt_arrowtip=  ((On3dPoint)arrowtip).constPointer;
ON_3dVector* vector_xaxis=  ((On3dVector)xaxis).m_cptr;
ON_3dVector* vector_normal=  ((On3dVector)normal).m_cptr;
return  ON_RadialDimension2_CreateFromPoints(m, *pt_center, *pt_arrowtip, *vector_xaxis, *vector_normal, offset_distance);
}
public unsafe int StyleIndex()
{
ON_RadialDimension2 * me = ConstPointer;
return  ON_RadialDimension2_StyleIndex(me);
}
public unsafe void SetStyleIndex(int arg1)
{
ON_RadialDimension2 * m = m_ptr;
if (null== m)throw new ConstException("OnRadialDimension2", "SetStyleIndex");
ON_RadialDimension2_SetStyleIndex(m, arg1);
}
/// <summary>
/// Static: copies the native null-terminated text into a managed string, as DefaultRadiusText does.
/// </summary>
public static unsafe string DefaultDiameterText()
{
return new string( ON_RadialDimension2_DefaultDiameterText());
}
public static unsafe string DefaultRadiusText()
{
return new string( ON_RadialDimension2_DefaultRadiusText());
}
public unsafe void GetV2Form(ref OnRadialDimension dim)
{
ON_RadialDimension2 * m = m_ptr;
if (null== m)throw new ConstException("OnRadialDimension2", "GetV2Form");
ON_RadialDimension2_GetV2Form(m, dim.m_ptr);
}
/// <summary>
/// Sources are read through their const pointers. dimstyle_index is not validated here.
/// </summary>
public unsafe bool CreateFromV2(IOnAnnotation v2_ann, IOn3dmAnnotationSettings settings, int dimstyle_index)
{
ON_RadialDimension2 * m = m_ptr;
if (null== m)throw new ConstException("OnRadialDimension2", "CreateFromV2");
ON_Annotation* pointer_v2_ann =  ((OnAnnotation)v2_ann).m_cptr;
ON_3dmAnnotationSettings * pointer_settings=  ((On3dmAnnotationSettings)settings).m_cptr;
return  ON_RadialDimension2_CreateFromV2(m, pointer_v2_ann, pointer_settings, dimstyle_index);
}
/// <summary>
/// Works on a const wrap. The direction is written into the caller's vector, and the native bool
/// result is returned unchanged.
/// </summary>
public unsafe bool GetArrowHeadDirection(ref On2dVector arrowhead_dir)
{
ON_2dVector * pointer_arrowhead_dir=  arrowhead_dir.m_ptr;
return  ON_RadialDimension2_GetArrowHeadDirection(ConstPointer, pointer_arrowhead_dir);
}
/// <summary>
/// Same pattern as GetArrowHeadDirection, but for the tip point.
/// </summary>
public unsafe bool GetArrowHeadTip(ref On2dPoint arrowhead_tip)
{
ON_2dPoint * pointer_arrowhead_tip=  arrowhead_tip.m_ptr;
return  ON_RadialDimension2_GetArrowHeadTip(ConstPointer, pointer_arrowhead_tip);
}
/// <summary>
/// A null native copy gives null. Otherwise the new writable wrapper owns the copy with
/// handleDelete true.
/// </summary>
public unsafe OnRadialDimension2 Duplicate()
{
ON_RadialDimension2 * p = ON_RadialDimension2_Duplicate(ConstPointer);
if (null == p)
return null;
return new OnRadialDimension2(p, true, null);
}
/// <summary>
/// The result shares from's native object with handleDelete false and from as owner.
/// </summary>
public static unsafe OnRadialDimension2 Cast(OnObject from)
{
OnRadialDimension2 rc = null;
ON_RadialDimension2* ptr = ON_RadialDimension2_Cast( from.m_ptr);
if (ptr != (ON_RadialDimension2*)0)
{
rc = new OnRadialDimension2(ptr, false, from);
}
return rc;
}
/// <summary>
/// Read-only view of from's native object; null when the native cast fails.
/// </summary>
public static unsafe IOnRadialDimension2 ConstCast(IOnObject from)
{
OnRadialDimension2 rc = null;
ON_RadialDimension2* ptr = ON_RadialDimension2_ConstCast( ((OnObject)from).m_cptr);
if (ptr != (ON_RadialDimension2 *)0)
{
rc = new OnRadialDimension2(ptr, from);
}
return rc;
}
/// <summary>
/// Pointers are cleared only on explicit disposal, and the base is disposed in either case.
/// </summary>
protected override void Dispose(bool disposing)
{
if (disposing)
{
try
{
ClearPointers();
}
finally
{
base.Dispose (true);
}
}
else
{
base.Dispose (false);
}
}

  /// <summary>
  /// Allocates a new point for the native call to fill. point_index is forwarded unchecked.
  /// </summary>
  public unsafe On2dPoint Dim2dPoint(int point_index)
  {
    On2dPoint rc = new On2dPoint();
    Module1.ON_RadialDimension2_Dim2dPoint(ConstPointer, point_index, rc.m_ptr);
    return rc;
  }

  public unsafe On3dPoint Dim3dPoint(int point_index)
  {
    On3dPoint rc = new On3dPoint();
    Module1.ON_RadialDimension2_Dim3dPoint(ConstPointer, point_index, rc.m_ptr);
    return rc;
  }
}
}
