/*
 * Wraps a native font object in a managed class that keeps two pointers to it: m_cptr for reads
 * and m_ptr for writes. Constructors, WrapNativePointer and SetNativePointers decide whether the
 * wrapper is writable. They also decide whether the base class is told to delete the native
 * object. Getters read through m_cptr, either by calling Module1 functions or by reading raw
 * fields at fixed byte offsets. Setters and mutators go through m_ptr and throw ConstException
 * when it is null. Cast, ConstCast and Duplicate build new wrappers, and Dispose clears this
 * class's pointers before base disposal.
 */
using System;
using System.Runtime.InteropServices;
namespace MIROZO.OpenNURBS {
public partial class OnFont : OnObject, IOnFont {
#region m_ptr
/// <summary>
/// Writable pointer; it stays null on const wrappers, which makes every setter and mutator here
/// throw ConstException.
/// </summary>
internal unsafe ON_Font* m_ptr;
#endregion
#region m_cptr
/// <summary>
/// Read pointer that every getter and query method dereferences.
/// </summary>
internal unsafe ON_Font* m_cptr;

/// <summary>
/// Allocates raw memory the size of ON_Font through Module1.@new and initializes it with
/// ON_Font_New. The result is wrapped as writable with handleDelete true and no owner.
/// </summary>
public unsafe OnFont() : this(Module1.ON_Font_New((ON_Font*)Module1.@new((uint)sizeof(ON_Font))), true, null) { }
/// <summary>
/// Const wrap: only m_cptr is set, and the owner is passed to the base class.
/// </summary>
internal unsafe OnFont(ON_Font* ptr, object owner) : base((ON_Object*)ptr, owner)
{
  m_cptr = ptr;
  m_ptr = null;
}

/// <summary>
/// Writable wrap: both pointers name the same native object, and handleDelete is forwarded to the
/// base class.
/// </summary>
internal unsafe OnFont(ON_Font* ptr, bool handleDelete, object owner) : base((ON_Object*)ptr, handleDelete, owner)
{
  m_ptr = ptr;
  m_cptr = ptr;
}
#endregion
#region SetPointers
/// <summary>
/// Sets this class's pointers and the base class's copies together, so the two levels keep naming
/// the same object.
/// </summary>
internal unsafe void SetPointers(ON_Font *cptr, ON_Font *ptr) {
m_cptr = cptr;
m_ptr  = ptr ;
base.m_cptr = (ON_Object *) cptr;
base.m_ptr  = (ON_Object *) ptr ;
}
#endregion
#region SetNativePointers
/// <summary>
/// Binds only when both pointers are still null and ptr is non-zero; otherwise it returns false and
/// changes nothing. With bConstOnly true, m_ptr stays null, so the wrapper is read-only.
/// </summary>
protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly) {
if ((0 == (long)m_cptr) && (0 == (long)m_ptr) && (ptr != System.IntPtr.Zero)) {
m_cptr = (ON_Font *)ptr.ToPointer();
if (!bConstOnly) {
m_ptr = (ON_Font *)ptr.ToPointer();
}
base.SetNativePointers(ptr, bConstOnly);
return true;
}return false;
}
#endregion
#region WrapNativePointer
/// <summary>
/// Zero yields null. A const wrap ignores doDelete, so it never deletes the native object
/// but holds the owner.
/// </summary>
public static unsafe OnFont WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner) {
if (ptr == System.IntPtr.Zero) {
return null;
}if (isConst) {
return new OnFont((ON_Font *)ptr.ToPointer(), owner);
}return new OnFont((ON_Font *)ptr.ToPointer(), doDelete, owner);
}
/// <summary>
/// Same as the overload above, but no owner is passed to the base class.
/// </summary>
public static unsafe OnFont WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete) {
if (ptr == System.IntPtr.Zero) {
return null;
}if (isConst) {
return new OnFont((ON_Font *)ptr.ToPointer(), null);
}return new OnFont((ON_Font *)ptr.ToPointer(), doDelete, null);
}
#endregion
/// <summary>
/// Clears only this class's pointers; the base copies are left to base.Dispose.
/// </summary>
private unsafe void ClearPointers() {m_ptr = null; m_cptr = null;}
public static double m_default_linefeed_ratio {
get {
return Module1.ON_Font_m_default_linefeed_ratio;}}
public static int m_metrics_char {
get {
return Module1.ON_Font_m_metrics_char;}}
#region m_font_name
/// <summary>
/// Reads the string stored at byte offset 12 of the native object and copies it into a new managed
/// string; there is no setter.
/// </summary>
public unsafe string m_font_name {
get {ON_Font* ptr = m_cptr;
{return new string(Module1.ON_wString_Array((ON_wString *)(((byte *)ptr)+12)));}}
}
#endregion
#region m_font_weight
public unsafe int m_font_weight {
get {ON_Font* ptr = m_cptr;
{return *((int *)(((byte *)ptr)+16));}}
// Writes straight into native memory at offset 16 rather than calling SetFontWeight.
set {ON_Font* mptr = m_ptr; if (mptr == null)throw new ConstException("OnFont", "property_m_font_weight"); *((int *)(((byte *)mptr)+16)) = value;}
}
#endregion
#region m_font_italic
public unsafe bool m_font_italic {
get {ON_Font* ptr = m_cptr;
{return *((byte *)(((byte *)ptr)+20)) != 0;}}
// The getter tests one byte against zero, and the setter writes a bool into that same byte.
set {ON_Font* mptr = m_ptr; if (mptr == null)throw new ConstException("OnFont", "property_m_font_italic"); *((bool *)(((byte *)mptr)+20)) = value;}
}
#endregion
#region m_linefeed_ratio
public unsafe double m_linefeed_ratio {
get {ON_Font* ptr = m_cptr;
{return *((double *)(((byte *)ptr)+24));}}
set {ON_Font* mptr = m_ptr; if (mptr == null)throw new ConstException("OnFont", "property_m_linefeed_ratio"); *((double *)(((byte *)mptr)+24)) = value;}
}
#endregion
#region m_font_index
public unsafe int m_font_index {
get {ON_Font* ptr = m_cptr;
{return *((int *)(((byte *)ptr)+32));}}
set {ON_Font* mptr = m_ptr; if (mptr == null)throw new ConstException("OnFont", "property_m_font_index"); *((int *)(((byte *)mptr)+32)) = value;}
}
#endregion
#region m_font_id
/// <summary>
/// Copied through CopyFromON_UUID, so changing the returned Guid does not touch the native object.
/// </summary>
public unsafe System.Guid m_font_id {
get {ON_Font* ptr = m_cptr;
{return Module1.CopyFromON_UUID((_GUID *)(((byte *)ptr)+36));}}
}
#endregion
#region FontName
public unsafe string FontName() {
ON_Font* ptr = m_cptr;
{return new string( Module1.ON_Font_FontName(ptr));}}
#endregion
#region SetFontIndex
/// <summary>
/// Mutator pattern shared below: fetch m_ptr, throw ConstException if it is null, then call the
/// native setter.
/// </summary>
public unsafe  void SetFontIndex (Int32  arg1) {
ON_Font* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnFont", "SetFontIndex");
}
 Module1.ON_Font_SetFontIndex(ptr , arg1 );
}
#endregion
#region FontIndex
public unsafe  Int32  FontIndex() {
ON_Font* ptr = m_cptr;{
return Module1.ON_Font_FontIndex(ptr );
}}
#endregion
#region LinefeedRatio
public unsafe  double LinefeedRatio() {
ON_Font* ptr = m_cptr;
{return Module1.ON_Font_LinefeedRatio(ptr);}}
#endregion
#region SetLinefeedRatio
public unsafe  void SetLinefeedRatio (double linefeed_ratio) {
ON_Font* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnFont", "SetLinefeedRatio");
}
 Module1.ON_Font_SetLinefeedRatio(ptr , linefeed_ratio );
}
#endregion
#region FontFaceName
public unsafe  string FontFaceName() {
ON_Font* ptr = m_cptr;
{return new string(Module1.ON_Font_FontFaceName(ptr));}}
#endregion
#region FontWeight
public unsafe  Int32  FontWeight() {
ON_Font* ptr = m_cptr;{
return Module1.ON_Font_FontWeight(ptr );
}}
#endregion
#region SetFontWeight
public unsafe  void SetFontWeight (Int32  arg1) {
ON_Font* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnFont", "SetFontWeight");
}
 Module1.ON_Font_SetFontWeight(ptr , arg1 );
}
#endregion
#region IsItalic
public unsafe  bool IsItalic() {
ON_Font* ptr = m_cptr;
{return Module1.ON_Font_IsItalic(ptr);}}
#endregion
#region SetIsItalic
public unsafe  void SetIsItalic ([MarshalAs(UnmanagedType.U1)] bool arg1) {
ON_Font* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnFont", "SetIsItalic");
}
 Module1.ON_Font_SetIsItalic(ptr , arg1 );
}
#endregion
#region IsBold
public unsafe  bool IsBold() {
ON_Font* ptr = m_cptr;
{return Module1.ON_Font_IsBold(ptr);}}
#endregion
#region SetBold
public unsafe  void SetBold ([MarshalAs(UnmanagedType.U1)] bool arg1) {
ON_Font* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnFont", "SetBold");
}
 Module1.ON_Font_SetBold(ptr , arg1 );
}
#endregion
#region Defaults
/// <summary>
/// Requires a writable wrapper like the other mutators.
/// </summary>
public unsafe  void Defaults() {
ON_Font* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnFont", "Defaults");
}
 Module1.ON_Font_Defaults(ptr);
}
#endregion
#region HeightOfI
public unsafe  Int32  HeightOfI() {
ON_Font* ptr = m_cptr;{
return Module1.ON_Font_HeightOfI(ptr );
}}
#endregion
#region HeightOfLinefeed
public unsafe  Int32  HeightOfLinefeed() {
ON_Font* ptr = m_cptr;{
return Module1.ON_Font_HeightOfLinefeed(ptr );
}}
#endregion
#region AscentRatio
public unsafe  double AscentRatio() {
ON_Font* ptr = m_cptr;
{return Module1.ON_Font_AscentRatio(ptr);}}
#endregion
#region Duplicate
/// <summary>
/// Returns null if the native copy fails. Otherwise the new wrapper has handleDelete true and no
/// owner, so the copy lives independently of this wrapper.
/// </summary>
public unsafe new OnFont Duplicate() {
ON_Font* ptr = m_cptr;{
ON_Font* rc = Module1.ON_Font_Duplicate(ptr );
if ( null == rc )
{return null;}else{return new OnFont(rc, true, null);}}
}
#endregion
#region Cast
/// <summary>
/// Uses the writable pointer of from and returns a writable wrapper that does not delete the native
/// object, with from passed as owner.
/// </summary>
public static unsafe OnFont Cast(OnObject from) {
ON_Font* ptr = Module1.ON_Font_Cast(from.m_ptr);
if (ptr == null) {
return null;
}return new OnFont(ptr, false, from);
}
#endregion
#region ConstCast
/// <summary>
/// Casts from to OnObject, so an IOnObject of another class throws InvalidCastException. The result
/// is a const wrapper with from as owner.
/// </summary>
public static unsafe IOnFont ConstCast(IOnObject from) {
ON_Font* ptr = Module1.ON_Font_ConstCast(((OnObject)from).m_cptr);
if (ptr == null) {
return null;
}return new OnFont(ptr, from);
}
#endregion
/// <summary>
/// When disposing, the pointers are cleared first, and the finally block still runs base disposal
/// if clearing throws. The finalizer path only calls base.Dispose(false).
/// </summary>
protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing){
if(disposing){try{ClearPointers();}finally{ base.Dispose(true);}}else 
base.Dispose(false);}

  /// <summary>
  /// Fills arg1 by reference through the read pointer, so it also works on const wrappers.
  /// </summary>
  public unsafe void GetFontName(ref string arg1)
  {
    Module1.ON_Font_GetFontName(m_cptr, ref arg1);
  }

  public unsafe void GetFontFaceName(ref string arg1)
  {
    Module1.ON_Font_GetFontFaceName(m_cptr, ref arg1);
  }
}
}
