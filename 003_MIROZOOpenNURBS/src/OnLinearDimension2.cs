/*
 * Wraps a native linear dimension for managed code with a read pointer (ConstPointer) and a write
 * pointer (m_ptr); m_ptr is null on a const wrap. Mutators such as Repair, SetStyleIndex,
 * GetV2Form and CreateFromV2 check m_ptr and throw ConstException when it is null. Queries go
 * through ConstPointer. Wrappers come from the allocating constructor, WrapNativePointer, Cast,
 * ConstCast or Duplicate, which differ in writability, handleDelete and owner.
 */
using System;
using System.Security;
namespace MIROZO.OpenNURBS
{
public partial class OnLinearDimension2 : OnAnnotation2, IOnLinearDimension2
{
/// <summary>
/// Null on a const wrap, which makes the mutating members throw.
/// </summary>
internal unsafe ON_LinearDimension2 * m_ptr;
/// <summary>
/// Set even on a const wrap, so reads and Duplicate work there.
/// </summary>
internal unsafe ON_LinearDimension2 * ConstPointer;

/// <summary>
/// Allocates raw struct storage, initializes it natively, and takes ownership with handleDelete
/// true.
/// </summary>
public unsafe OnLinearDimension2() : this(Module1.ON_LinearDimension2_New((ON_LinearDimension2*)Module1.@new((uint)sizeof(ON_LinearDimension2))), true, null) { }
/// <summary>
/// Read-only wrap: m_ptr stays null.
/// </summary>
internal unsafe OnLinearDimension2(ON_LinearDimension2* ptr, object owner) : base((ON_Annotation2*)ptr, owner)
{
  ConstPointer = ptr;
  m_ptr = null;
}

internal unsafe OnLinearDimension2(ON_LinearDimension2* ptr, bool handleDelete, object owner) : base((ON_Annotation2*)ptr, handleDelete, owner)
{
  m_ptr = ptr;
  ConstPointer = ptr;
}
/// <summary>
/// Leaves both pointers null so that SetNativePointers can attach a native object afterwards.
/// </summary>
protected unsafe OnLinearDimension2(ValueType s):base(s)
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
/// Keeps every ancestor level pointing at the same native object, so inherited members see what
/// this class sees.
/// </summary>
internal unsafe void SetPointers(ON_LinearDimension2 * cptr, ON_LinearDimension2 * ptr)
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
/// Acts only when both pointers are null and ptr is non-zero; a second call returns false and
/// leaves the wrapper as it is.
/// </summary>
protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
{
if (ConstPointer == null && m_ptr == null && ptr != IntPtr.Zero)
{
this.ConstPointer = (ON_LinearDimension2 *)ptr.ToPointer();
if (bConstOnly == false)
this.m_ptr = (ON_LinearDimension2 *)ptr.ToPointer();
base.SetNativePointers(ptr, bConstOnly);
return true;
}
return false;
}
public static unsafe OnLinearDimension2 WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
{
OnLinearDimension2 rc = null;
if (ptr != IntPtr.Zero)
{
// A const wrap ignores doDelete, so the wrapper never gets the writable pointer.
if (isConst)
{
rc = new OnLinearDimension2((ON_LinearDimension2*) ptr.ToPointer(), owner);
}
else
{
rc = new OnLinearDimension2((ON_LinearDimension2*) ptr.ToPointer(), doDelete, owner);
}
}
return rc;
}
/// <summary>
/// Same as the overload above, with a null owner.
/// </summary>
public static unsafe OnLinearDimension2 WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
{
OnLinearDimension2 rc = null;
if (ptr != IntPtr.Zero)
{
if (isConst)
{
rc = new OnLinearDimension2((ON_LinearDimension2*) ptr.ToPointer(), null);
}
else
{
rc = new OnLinearDimension2((ON_LinearDimension2*) ptr.ToPointer(), doDelete, null);
}
}
return rc;
}
private unsafe void ClearPointers()
{
m_ptr = (ON_LinearDimension2*)0;
ConstPointer = (ON_LinearDimension2*)0;
}
/// <summary>
/// Needs a writable wrap and returns the native call's integer result unchanged.
/// </summary>
public unsafe int Repair()
{
ON_LinearDimension2 * m = m_ptr;
if (null== m)throw new ConstException("OnLinearDimension2", "Repair");
return  ON_LinearDimension2_Repair(m);
}
public unsafe int StyleIndex()
{
ON_LinearDimension2 * me = ConstPointer;
return  ON_LinearDimension2_StyleIndex(me);
}
public unsafe void SetStyleIndex(int arg1)
{
ON_LinearDimension2 * m = m_ptr;
if (null== m)throw new ConstException("OnLinearDimension2", "SetStyleIndex");
ON_LinearDimension2_SetStyleIndex(m, arg1);
}
public static unsafe string DefaultText()
{
return new string( ON_LinearDimension2_DefaultText());
}
/// <summary>
/// dim is written through its writable pointer.
/// </summary>
public unsafe void GetV2Form(ref OnLinearDimension dim)
{
ON_LinearDimension2 * m = m_ptr;
if (null== m)throw new ConstException("OnLinearDimension2", "GetV2Form");
ON_LinearDimension2_GetV2Form(m, dim.m_ptr);
}
/// <summary>
/// Both sources are read through their const pointers. dimstyle_index is forwarded without checks.
/// </summary>
public unsafe bool CreateFromV2(IOnAnnotation v2_ann, IOn3dmAnnotationSettings settings, int dimstyle_index)
{
ON_LinearDimension2 * m = m_ptr;
if (null== m)throw new ConstException("OnLinearDimension2", "CreateFromV2");
ON_Annotation* pointer_v2_ann =  ((OnAnnotation)v2_ann).m_cptr;
ON_3dmAnnotationSettings * pointer_settings=  ((On3dmAnnotationSettings)settings).m_cptr;
return  ON_LinearDimension2_CreateFromV2(m, pointer_v2_ann, pointer_settings, dimstyle_index);
}
/// <summary>
/// A null native copy gives null. Otherwise the new wrapper owns the copy with handleDelete true.
/// </summary>
public unsafe OnLinearDimension2 Duplicate()
{
ON_LinearDimension2 * p = ON_LinearDimension2_Duplicate(ConstPointer);
if (null == p)
return null;
return new OnLinearDimension2(p, true, null);
}
/// <summary>
/// The result shares from's native object with handleDelete false and keeps from as owner. It is
/// null when the native cast fails.
/// </summary>
public static unsafe OnLinearDimension2 Cast(OnObject from)
{
OnLinearDimension2 rc = null;
ON_LinearDimension2* ptr = ON_LinearDimension2_Cast( from.m_ptr);
if (ptr != (ON_LinearDimension2*)0)
{
rc = new OnLinearDimension2(ptr, false, from);
}
return rc;
}
/// <summary>
/// Gives a read-only view: writes through the result throw ConstException.
/// </summary>
public static unsafe IOnLinearDimension2 ConstCast(IOnObject from)
{
OnLinearDimension2 rc = null;
ON_LinearDimension2* ptr = ON_LinearDimension2_ConstCast( ((OnObject)from).m_cptr);
if (ptr != (ON_LinearDimension2 *)0)
{
rc = new OnLinearDimension2(ptr, from);
}
return rc;
}
/// <summary>
/// ClearPointers runs only on explicit disposal, and base.Dispose(true) runs even if it throws.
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

  public unsafe On2dPoint Dim2dPoint(int point_index)
  {
    On2dPoint rc = new On2dPoint();
    Module1.ON_LinearDimension2_Dim2dPoint(ConstPointer, point_index, rc.m_ptr);
    return rc;
  }

  public unsafe On3dPoint Dim3dPoint(int point_index)
  {
    On3dPoint rc = new On3dPoint();
    Module1.ON_LinearDimension2_Dim3dPoint(ConstPointer, point_index, rc.m_ptr);
    return rc;
  }

  /// <summary>
  /// Optional arguments may be null and are passed as null pointers. The segment values go into a,
  /// and bInside is set by the native call.
  /// </summary>
  public unsafe int GetDimensionLineSegments(System.Drawing.Rectangle gdi_text_rect, int gdi_height_of_I, IOnXform gdi_to_world, IOnDimStyle dimstyle, double dimscale, IOnViewport vp, double[] a, ref bool bInside)
  {
    return Module1.ON_LinearDimension2_GetDimensionLineSegments(ConstPointer, gdi_text_rect, gdi_height_of_I, gdi_to_world == null ? null : ((OnXform)gdi_to_world).m_cptr, dimstyle == null ? null : ((OnDimStyle)dimstyle).m_cptr, dimscale, vp == null ? null : ((OnViewport)vp).m_cptr, a, ref bInside);
  }
}
}
