/*
 * Wraps a native angular dimension for managed code through two pointers: ConstPointer for reads
 * and m_ptr for writes, with m_ptr left null on a const wrap. Wrappers are made by the public
 * constructor, which allocates and initializes a new native object, or by WrapNativePointer, Cast,
 * ConstCast and Duplicate. Each of these decides whether the wrap is writable and what
 * handleDelete and owner the base class receives. Mutating members check m_ptr and throw
 * ConstException when it is null. Read members pass ConstPointer straight to the native functions.
 * Dispose clears both pointers before the base class disposes.
 */
using System;
using System.Security;
namespace MIROZO.OpenNURBS
{
public partial class OnAngularDimension2 : OnAnnotation2, IOnAngularDimension2
{
/// <summary>
/// Writable pointer. It is null on a const wrap, which makes every setter and mutating method in
/// this class throw ConstException.
/// </summary>
internal unsafe ON_AngularDimension2 * m_ptr;
/// <summary>
/// Read pointer used by the getters, the queries, Duplicate and the Dim point methods; it is set
/// even on a const wrap.
/// </summary>
internal unsafe ON_AngularDimension2 * ConstPointer;

/// <summary>
/// Gets raw storage the size of the native struct from Module1.@new, initializes it with the native
/// New call, and wraps the result as writable with handleDelete true and no owner.
/// </summary>
public unsafe OnAngularDimension2() : this(Module1.ON_AngularDimension2_New((ON_AngularDimension2*)Module1.@new((uint)sizeof(ON_AngularDimension2))), true, null) { }
/// <summary>
/// Const wrap: only ConstPointer is set, so reads work and writes throw. ConstCast passes the
/// source object as owner.
/// </summary>
internal unsafe OnAngularDimension2(ON_AngularDimension2* ptr, object owner) : base((ON_Annotation2*)ptr, owner)
{
  ConstPointer = ptr;
  m_ptr = null;
}

/// <summary>
/// Writable wrap: both pointers address the same native object, and handleDelete goes to the base
/// class.
/// </summary>
internal unsafe OnAngularDimension2(ON_AngularDimension2* ptr, bool handleDelete, object owner) : base((ON_Annotation2*)ptr, handleDelete, owner)
{
  m_ptr = ptr;
  ConstPointer = ptr;
}
/// <summary>
/// Starts with both pointers null, which is the one state in which SetNativePointers will attach a
/// native object later.
/// </summary>
protected unsafe OnAngularDimension2(ValueType s):base(s)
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
/// Sets the matching pointer pair at each ancestor level (annotation, geometry, object), so members
/// inherited from any level reach the same native object. The two pointers may differ, for example
/// a null ptr for a read-only view.
/// </summary>
internal unsafe void SetPointers(ON_AngularDimension2 * cptr, ON_AngularDimension2 * ptr)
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
/// Attaches only once: it succeeds only while both pointers are null and ptr is non-zero, then
/// forwards to the base so the ancestor pointers match. In any other case it returns false. With
/// bConstOnly true, m_ptr stays null.
/// </summary>
protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
{
if (ConstPointer == null && m_ptr == null && ptr != IntPtr.Zero)
{
this.ConstPointer = (ON_AngularDimension2 *)ptr.ToPointer();
if (bConstOnly == false)
this.m_ptr = (ON_AngularDimension2 *)ptr.ToPointer();
base.SetNativePointers(ptr, bConstOnly);
return true;
}
return false;
}
/// <summary>
/// Returns null for IntPtr.Zero instead of wrapping a null address.
/// </summary>
public static unsafe OnAngularDimension2 WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
{
OnAngularDimension2 rc = null;
if (ptr != IntPtr.Zero)
{
// A const wrap gets no writable pointer, and doDelete is ignored.
if (isConst)
{
rc = new OnAngularDimension2((ON_AngularDimension2*) ptr.ToPointer(), owner);
}
else
{
rc = new OnAngularDimension2((ON_AngularDimension2*) ptr.ToPointer(), doDelete, owner);
}
}
return rc;
}
/// <summary>
/// Same as the overload above, with no owner.
/// </summary>
public static unsafe OnAngularDimension2 WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
{
OnAngularDimension2 rc = null;
if (ptr != IntPtr.Zero)
{
if (isConst)
{
rc = new OnAngularDimension2((ON_AngularDimension2*) ptr.ToPointer(), null);
}
else
{
rc = new OnAngularDimension2((ON_AngularDimension2*) ptr.ToPointer(), doDelete, null);
}
}
return rc;
}
/// <summary>
/// Used by Dispose so this level no longer holds the native address.
/// </summary>
private unsafe void ClearPointers()
{
m_ptr = (ON_AngularDimension2*)0;
ConstPointer = (ON_AngularDimension2*)0;
}
/// <summary>
/// The getter reads the native field through ConstPointer, so it works on a const wrap. The setter
/// needs m_ptr and writes the field directly, while SetAngle goes through a native function.
/// </summary>
public unsafe double m_angle
{
get
{
ON_AngularDimension2* pThis = ConstPointer;
return pThis[0].m_angle;
}
set
{
ON_AngularDimension2* pThis = m_ptr;
if (null == pThis) throw new ConstException("OnAngularDimension2", "property_m_angle");
pThis[0].m_angle = value;
}
}
/// <summary>
/// Same read and write split as m_angle.
/// </summary>
public unsafe double m_radius
{
get
{
ON_AngularDimension2* pThis = ConstPointer;
return pThis[0].m_radius;
}
set
{
ON_AngularDimension2* pThis = m_ptr;
if (null == pThis) throw new ConstException("OnAngularDimension2", "property_m_radius");
pThis[0].m_radius = value;
}
}
/// <summary>
/// Each interface argument is cast to its concrete class, so any other implementation throws
/// InvalidCastException. arcpt and Normal go in by their writable pointers and receive output from
/// the native call.
/// </summary>
public unsafe bool CreateFromPoints(IOn3dPoint apex, IOn3dPoint p0, IOn3dPoint p1, ref On3dPoint arcpt, ref On3dVector Normal)
{
ON_AngularDimension2 * m = m_ptr;
if (null== m)throw new ConstException("OnAngularDimension2", "CreateFromPoints");
ON_3dPoint* pt_apex=  ((On3dPoint)apex).constPointer;
ON_3dPoint* pt_p0=  ((On3dPoint)p0).constPointer;
ON_3dPoint* pt_p1=  ((On3dPoint)p1).constPointer;
ON_3dPoint * pointer_arcpt=  arcpt.m_ptr;
ON_3dVector * vector_Normal=  Normal.m_ptr;
return  ON_AngularDimension2_CreateFromPoints(m, pt_apex, pt_p0, pt_p1, pointer_arcpt, vector_Normal);
}
/// <summary>
/// The arc is passed by its read pointer, so a const arc wrapper is accepted.
/// </summary>
public unsafe bool CreateFromArc(IOnArc arc)
{
ON_AngularDimension2 * m = m_ptr;
if (null== m)throw new ConstException("OnAngularDimension2", "CreateFromArc");
ON_Arc* pointer_arc=  ((OnArc)arc).m_cptr;
return  ON_AngularDimension2_CreateFromArc(m, pointer_arc);
}
public unsafe bool CreateFromV2(IOnAnnotation v2_ann, IOn3dmAnnotationSettings settings, int dimstyle_index)
{
ON_AngularDimension2 * m = m_ptr;
if (null== m)throw new ConstException("OnAngularDimension2", "CreateFromV2");
ON_Annotation* pointer_v2_ann =  ((OnAnnotation)v2_ann).m_cptr;
ON_3dmAnnotationSettings * pointer_settings=  ((On3dmAnnotationSettings)settings).m_cptr;
return  ON_AngularDimension2_CreateFromV2(m, pointer_v2_ann, pointer_settings, dimstyle_index);
}
/// <summary>
/// Runs on ConstPointer, so it works on a const wrap. The arc is written through its own writable
/// pointer.
/// </summary>
public unsafe bool GetArc(ref OnArc arc)
{
ON_Arc * rc=  arc.m_ptr;
return  ON_AngularDimension2_GetArc(ConstPointer, rc);
}
public unsafe void SetAngle(double angle)
{
ON_AngularDimension2 * m = m_ptr;
if (null== m)throw new ConstException("OnAngularDimension2", "SetAngle");
ON_AngularDimension2_SetAngle(m, angle);
}
public unsafe double Angle()
{
ON_AngularDimension2 * me = ConstPointer;
return  ON_AngularDimension2_Angle(me);
}
public unsafe void SetRadius(double radius)
{
ON_AngularDimension2 * m = m_ptr;
if (null== m)throw new ConstException("OnAngularDimension2", "SetRadius");
ON_AngularDimension2_SetRadius(m, radius);
}
public unsafe double Radius()
{
ON_AngularDimension2 * me = ConstPointer;
return  ON_AngularDimension2_Radius(me);
}
public unsafe int StyleIndex()
{
ON_AngularDimension2 * me = ConstPointer;
return  ON_AngularDimension2_StyleIndex(me);
}
public unsafe void SetStyleIndex(int arg1)
{
ON_AngularDimension2 * m = m_ptr;
if (null== m)throw new ConstException("OnAngularDimension2", "SetStyleIndex");
ON_AngularDimension2_SetStyleIndex(m, arg1);
}
/// <summary>
/// Static: copies the native null-terminated characters into a new managed string.
/// </summary>
public static unsafe string DefaultText()
{
return new string( ON_AngularDimension2_DefaultText());
}
public unsafe void ConvertBack(ref OnAngularDimension2 target)
{
ON_AngularDimension2 * m = m_ptr;
if (null== m)throw new ConstException("OnAngularDimension2", "ConvertBack");
ON_AngularDimension2_ConvertBack(m, target.m_ptr);
}
public unsafe void GetV2Form(ref OnAngularDimension dim)
{
ON_AngularDimension2 * m = m_ptr;
if (null== m)throw new ConstException("OnAngularDimension2", "GetV2Form");
ON_AngularDimension2_GetV2Form(m, dim.m_ptr);
}
/// <summary>
/// Returns null when the native copy gives null. Otherwise the copy is owned by a new writable
/// wrapper with handleDelete true.
/// </summary>
public unsafe OnAngularDimension2 Duplicate()
{
ON_AngularDimension2 * p = ON_AngularDimension2_Duplicate(ConstPointer);
if (null == p)
return null;
return new OnAngularDimension2(p, true, null);
}
/// <summary>
/// Casts through from's writable pointer and wraps the same native object as writable, with
/// handleDelete false and from as owner. Returns null when the native cast yields null.
/// </summary>
public static unsafe OnAngularDimension2 Cast(OnObject from)
{
OnAngularDimension2 rc = null;
ON_AngularDimension2* ptr = ON_AngularDimension2_Cast( from.m_ptr);
if (ptr != (ON_AngularDimension2*)0)
{
rc = new OnAngularDimension2(ptr, false, from);
}
return rc;
}
/// <summary>
/// Uses from's read pointer and the const constructor, so the result can be read but not changed.
/// from must be an OnObject or the cast throws.
/// </summary>
public static unsafe IOnAngularDimension2 ConstCast(IOnObject from)
{
OnAngularDimension2 rc = null;
ON_AngularDimension2* ptr = ON_AngularDimension2_ConstCast( ((OnObject)from).m_cptr);
if (ptr != (ON_AngularDimension2 *)0)
{
rc = new OnAngularDimension2(ptr, from);
}
return rc;
}
/// <summary>
/// On explicit disposal the finally block runs base.Dispose(true) even if ClearPointers throws. The
/// finalizer path leaves the pointers alone.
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
  /// Returns a new point filled by the native call. point_index is not checked here.
  /// </summary>
  public unsafe On2dPoint Dim2dPoint(int point_index)
  {
    On2dPoint rc = new On2dPoint();
    Module1.ON_AngularDimension2_Dim2dPoint(ConstPointer, point_index, rc.m_ptr);
    return rc;
  }

  public unsafe On3dPoint Dim3dPoint(int point_index)
  {
    On3dPoint rc = new On3dPoint();
    Module1.ON_AngularDimension2_Dim3dPoint(ConstPointer, point_index, rc.m_ptr);
    return rc;
  }

  /// <summary>
  /// Null xform, dimstyle or viewport arguments become null native pointers, and non-null ones must
  /// be the concrete wrapper classes. The array a and bInside receive the native results.
  /// </summary>
  public unsafe int GetDimensionArcSegments(System.Drawing.Rectangle gdi_text_rect, int gdi_height_of_I, IOnXform gdi_to_world, IOnDimStyle dimstyle, double dimscale, IOnViewport vp, double[] a, ref bool bInside)
  {
    return Module1.ON_AngularDimension2_GetDimensionArcSegments(ConstPointer, gdi_text_rect, gdi_height_of_I, gdi_to_world == null ? null : ((OnXform)gdi_to_world).m_cptr, dimstyle == null ? null : ((OnDimStyle)dimstyle).m_cptr, dimscale, vp == null ? null : ((OnViewport)vp).m_cptr, a, ref bInside);
  }
}
}
