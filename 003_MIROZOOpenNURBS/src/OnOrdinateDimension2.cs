/*
 * Wraps a native ordinate dimension for managed code. ConstPointer serves reads and m_ptr serves
 * writes, with m_ptr null on a const wrap, so every mutator throws ConstException there. The
 * direction and both kink offsets can be reached either as properties that touch the native fields
 * directly or through native getter and setter functions. Point queries come in overloads with and
 * without a default offset. Each overload allocates a fresh managed point for the native call to
 * fill.
 */
using System;
using System.Security;
namespace MIROZO.OpenNURBS
{
public partial class OnOrdinateDimension2 : OnAnnotation2, IOnOrdinateDimension2
{
/// <summary>
/// Null on a const wrap; each setter and mutating method checks it before writing.
/// </summary>
internal unsafe ON_OrdinateDimension2 * m_ptr;
internal unsafe ON_OrdinateDimension2 * ConstPointer;

/// <summary>
/// Allocates struct-sized storage, initializes it natively, and owns it with handleDelete true.
/// </summary>
public unsafe OnOrdinateDimension2() : this(Module1.ON_OrdinateDimension2_New((ON_OrdinateDimension2*)Module1.@new((uint)sizeof(ON_OrdinateDimension2))), true, null) { }
/// <summary>
/// Const wrap: reads only, with m_ptr left null.
/// </summary>
internal unsafe OnOrdinateDimension2(ON_OrdinateDimension2* ptr, object owner) : base((ON_Annotation2*)ptr, owner)
{
  ConstPointer = ptr;
  m_ptr = null;
}

internal unsafe OnOrdinateDimension2(ON_OrdinateDimension2* ptr, bool handleDelete, object owner) : base((ON_Annotation2*)ptr, handleDelete, owner)
{
  m_ptr = ptr;
  ConstPointer = ptr;
}
/// <summary>
/// Both pointers start null, which lets SetNativePointers attach a native object later.
/// </summary>
protected unsafe OnOrdinateDimension2(ValueType s):base(s)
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
/// Sets the pair at this level and at each ancestor level so that all levels address one native
/// object.
/// </summary>
internal unsafe void SetPointers(ON_OrdinateDimension2 * cptr, ON_OrdinateDimension2 * ptr)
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
/// Succeeds only on the first attach with a non-zero ptr. bConstOnly true keeps m_ptr null.
/// </summary>
protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
{
if (ConstPointer == null && m_ptr == null && ptr != IntPtr.Zero)
{
this.ConstPointer = (ON_OrdinateDimension2 *)ptr.ToPointer();
if (bConstOnly == false)
this.m_ptr = (ON_OrdinateDimension2 *)ptr.ToPointer();
base.SetNativePointers(ptr, bConstOnly);
return true;
}
return false;
}
/// <summary>
/// A zero ptr yields null rather than a wrapper.
/// </summary>
public static unsafe OnOrdinateDimension2 WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
{
OnOrdinateDimension2 rc = null;
if (ptr != IntPtr.Zero)
{
// A const wrap discards doDelete.
if (isConst)
{
rc = new OnOrdinateDimension2((ON_OrdinateDimension2*) ptr.ToPointer(), owner);
}
else
{
rc = new OnOrdinateDimension2((ON_OrdinateDimension2*) ptr.ToPointer(), doDelete, owner);
}
}
return rc;
}
/// <summary>
/// Overload that passes a null owner.
/// </summary>
public static unsafe OnOrdinateDimension2 WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
{
OnOrdinateDimension2 rc = null;
if (ptr != IntPtr.Zero)
{
if (isConst)
{
rc = new OnOrdinateDimension2((ON_OrdinateDimension2*) ptr.ToPointer(), null);
}
else
{
rc = new OnOrdinateDimension2((ON_OrdinateDimension2*) ptr.ToPointer(), doDelete, null);
}
}
return rc;
}
private unsafe void ClearPointers()
{
m_ptr = (ON_OrdinateDimension2*)0;
ConstPointer = (ON_OrdinateDimension2*)0;
}
/// <summary>
/// Reads and writes the native field directly; writing needs a writable wrap.
/// </summary>
public unsafe int m_direction
{
get
{
ON_OrdinateDimension2* pThis = ConstPointer;
return pThis[0].m_direction;
}
set
{
ON_OrdinateDimension2* pThis = m_ptr;
if (null == pThis) throw new ConstException("OnOrdinateDimension2", "property_m_direction");
pThis[0].m_direction = value;
}
}
/// <summary>
/// Fixed element 0 of the native two-entry kink offset array; writes need m_ptr.
/// </summary>
public unsafe double m_kink_offset_0
{
get
{
ON_OrdinateDimension2* pThis = ConstPointer;
return pThis[0].m_kink_offset[0];
}
set
{
ON_OrdinateDimension2* pThis = m_ptr;
if (null == pThis) throw new ConstException("OnOrdinateDimension2", "property_m_kink_offset_0");
pThis[0].m_kink_offset[0] = value;
}
}
/// <summary>
/// Element 1 of the same array as m_kink_offset_0.
/// </summary>
public unsafe double m_kink_offset_1
{
get
{
ON_OrdinateDimension2* pThis = ConstPointer;
return pThis[0].m_kink_offset[1];
}
set
{
ON_OrdinateDimension2* pThis = m_ptr;
if (null == pThis) throw new ConstException("OnOrdinateDimension2", "property_m_kink_offset_1");
pThis[0].m_kink_offset[1] = value;
}
}
public unsafe int StyleIndex()
{
ON_OrdinateDimension2 * me = ConstPointer;
return  ON_OrdinateDimension2_StyleIndex(me);
}
public unsafe void SetStyleIndex(int arg1)
{
ON_OrdinateDimension2 * m = m_ptr;
if (null== m)throw new ConstException("OnOrdinateDimension2", "SetStyleIndex");
ON_OrdinateDimension2_SetStyleIndex(m, arg1);
}
public unsafe int ImpliedDirection()
{
ON_OrdinateDimension2 * me = ConstPointer;
return  ON_OrdinateDimension2_ImpliedDirection(me);
}
public unsafe int Direction()
{
ON_OrdinateDimension2 * me = ConstPointer;
return  ON_OrdinateDimension2_Direction(me);
}
public unsafe void SetDirection(int direction)
{
ON_OrdinateDimension2 * m = m_ptr;
if (null== m)throw new ConstException("OnOrdinateDimension2", "SetDirection");
ON_OrdinateDimension2_SetDirection(m, direction);
}
public static unsafe string DefaultText()
{
return new string( ON_OrdinateDimension2_DefaultText());
}
/// <summary>
/// Unlike the two properties, the index is passed to the native function without a range check
/// here.
/// </summary>
public unsafe double KinkOffset(int index)
{
ON_OrdinateDimension2 * me = ConstPointer;
return  ON_OrdinateDimension2_KinkOffset(me, index);
}
public unsafe void SetKinkOffset(int index, double offset)
{
ON_OrdinateDimension2 * m = m_ptr;
if (null== m)throw new ConstException("OnOrdinateDimension2", "SetKinkOffset");
ON_OrdinateDimension2_SetKinkOffset(m, index, offset);
}
/// <summary>
/// p0 and p1 must be On2dPoint instances and are passed to the native call by value. k0 and k1
/// receive output through their writable pointers. This is a read-only query on ConstPointer.
/// </summary>
public unsafe void CalcKinkPoints(IOn2dPoint p0, IOn2dPoint p1, int direction, double default_offset, ref On2dPoint k0, ref On2dPoint k1)
{
ON_OrdinateDimension2 * me = ConstPointer;
On2dPoint point_p0=  (On2dPoint)p0;
On2dPoint point_p1=  (On2dPoint)p1;
ON_2dPoint * pointer_k0=  k0.m_ptr;
ON_2dPoint * pointer_k1=  k1.m_ptr;
 ON_OrdinateDimension2_CalcKinkPoints(me, *point_p0.m_cptr, *point_p1.m_cptr, direction, default_offset, pointer_k0, pointer_k1);
}
/// <summary>
/// A null native copy gives null. Otherwise the new wrapper owns the copy.
/// </summary>
public unsafe OnOrdinateDimension2 Duplicate()
{
ON_OrdinateDimension2 * p = ON_OrdinateDimension2_Duplicate(ConstPointer);
if (null == p)
return null;
return new OnOrdinateDimension2(p, true, null);
}
/// <summary>
/// The result wraps from's own native object as writable, with handleDelete false and from as
/// owner.
/// </summary>
public static unsafe OnOrdinateDimension2 Cast(OnObject from)
{
OnOrdinateDimension2 rc = null;
ON_OrdinateDimension2* ptr = ON_OrdinateDimension2_Cast( from.m_ptr);
if (ptr != (ON_OrdinateDimension2*)0)
{
rc = new OnOrdinateDimension2(ptr, false, from);
}
return rc;
}
/// <summary>
/// The result is a read-only view of from's native object.
/// </summary>
public static unsafe IOnOrdinateDimension2 ConstCast(IOnObject from)
{
OnOrdinateDimension2 rc = null;
ON_OrdinateDimension2* ptr = ON_OrdinateDimension2_ConstCast( ((OnObject)from).m_cptr);
if (ptr != (ON_OrdinateDimension2 *)0)
{
rc = new OnOrdinateDimension2(ptr, from);
}
return rc;
}
/// <summary>
/// The finalizer path skips ClearPointers, and the explicit path disposes the base even if clearing
/// throws.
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
    Module1.ON_OrdinateDimension2_Dim2dPoint(ConstPointer, point_index, rc.m_ptr);
    return rc;
  }

  /// <summary>
  /// Like Dim2dPoint(int), but default_offset also goes to the native overload.
  /// </summary>
  public unsafe On2dPoint Dim2dPoint(int point_index, double default_offset)
  {
    On2dPoint rc = new On2dPoint();
    Module1.ON_OrdinateDimension2_Dim2dPoint(ConstPointer, point_index, default_offset, rc.m_ptr);
    return rc;
  }

  public unsafe On3dPoint Dim3dPoint(int point_index)
  {
    On3dPoint rc = new On3dPoint();
    Module1.ON_OrdinateDimension2_Dim3dPoint(ConstPointer, point_index, rc.m_ptr);
    return rc;
  }

  /// <summary>
  /// Like Dim3dPoint(int), but default_offset goes to the native call.
  /// </summary>
  public unsafe On3dPoint Dim3dPoint(int point_index, double default_offset)
  {
    On3dPoint rc = new On3dPoint();
    Module1.ON_OrdinateDimension2_Dim3dPoint(ConstPointer, point_index, default_offset, rc.m_ptr);
    return rc;
  }
}
}
