/*
 * Exposes a native light to managed code through two pointers. Every getter reads through m_cptr,
 * while every setter and mutating method first checks m_ptr and throws ConstException when it is
 * null; this is how a read-only wrapper is kept read-only. Scalar fields are read and written at
 * fixed byte offsets into the native object, while the methods forward to Module1 calls. Color,
 * point and vector properties return views that alias the light's memory, whereas the
 * parameterless methods at the end fill new wrappers, so their results are copies.
 */
using System;
using System.Runtime.InteropServices;
namespace MIROZO.OpenNURBS {
using ON = OnEnumerations;
public class OnLight : OnGeometry, IOnLight {
#region m_ptr
/// <summary>
/// Writable native pointer; null for a read-only wrapper, and every setter and mutating method
/// tests it before touching native memory.
/// </summary>
internal unsafe ON_Light* m_ptr;
#endregion
#region m_cptr
/// <summary>
/// Read pointer used by every getter and query method; it is set for both read-only and writable
/// wrappers and cleared on disposal.
/// </summary>
internal unsafe ON_Light* m_cptr;
#endregion
#region Light Constructor
/// <summary>
/// Read-only constructor: m_ptr stays null so every setter throws. If assignment fails, the base is
/// disposed so a half-built wrapper is not left alive.
/// </summary>
internal unsafe OnLight(ON_Light* ptr, object owner) : base((ON_Geometry*)ptr,owner){
// a turns true only after both assignments finish, so the finally block disposes the base only
// when the constructor is leaving by an exception, which still propagates.
bool a = false;
try{m_cptr = ptr; m_ptr = null; a = true;}
finally{if(!a){base.Dispose(true);}}}
/// <summary>
/// Writable constructor; handleDelete decides whether disposing deletes the native light.
/// </summary>
internal unsafe OnLight(ON_Light* ptr, [MarshalAs(UnmanagedType.U1)]  bool handleDelete, object owner):base((ON_Geometry *)ptr,handleDelete, owner){
bool a = false;
try{m_ptr = ptr; m_cptr = ptr; a = true;}finally{if(!a){base.Dispose(true);}}}
#endregion
#region SetPointers
/// <summary>
/// Updates three pointer levels (light, geometry, object) so every layer sees the same native
/// object.
/// </summary>
internal unsafe void SetPointers(ON_Light *cptr, ON_Light *ptr) {
m_cptr = cptr;
m_ptr  = ptr ;
// base here is the OnGeometry level; the OnObject-level copies are set through the casts that
// follow, since assigning base alone would leave them pointing elsewhere.
base.m_cptr = (ON_Geometry *) cptr;
base.m_ptr  = (ON_Geometry *) ptr ;
((OnObject)this).m_cptr = (ON_Object *) cptr;
((OnObject)this).m_ptr  = (ON_Object *) ptr ;
}
#endregion
#region SetNativePointers
/// <summary>
/// Binds only once and only for a non-zero ptr; bConstOnly leaves m_ptr null, making the wrapper
/// read-only.
/// </summary>
protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly) {
if ((0 == (long)m_cptr) && (0 == (long)m_ptr) && (ptr != System.IntPtr.Zero)) {
m_cptr = (ON_Light *)ptr.ToPointer();
if (!bConstOnly) {
m_ptr = (ON_Light *)ptr.ToPointer();
}
// bConstOnly is passed down unchanged, so the base levels stay read-only exactly when this level
// does.
base.SetNativePointers(ptr, bConstOnly);
return true;
}return false;
}
#endregion
#region WrapNativePointer
/// <summary>
/// Zero yields null; a const wrap drops doDelete, keeps owner and never deletes the native light.
/// </summary>
public static unsafe OnLight WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner) {
if (ptr == System.IntPtr.Zero) {
return null;
}if (isConst) {
return new OnLight((ON_Light *)ptr.ToPointer(), owner);
}return new OnLight((ON_Light *)ptr.ToPointer(), doDelete, owner);
}
/// <summary>
/// This overload passes a null owner, so no managed object is held to keep the native light's
/// memory alive.
/// </summary>
public static unsafe OnLight WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete) {
if (ptr == System.IntPtr.Zero) {
return null;
}if (isConst) {
return new OnLight((ON_Light *)ptr.ToPointer(), null);
}return new OnLight((ON_Light *)ptr.ToPointer(), doDelete, null);
}
#endregion
/// <summary>
/// Clears only this class's two pointers; the pointers held at the geometry and object levels are
/// not touched here.
/// </summary>
private unsafe void ClearPointers() {m_ptr = null; m_cptr = null;}
#region m_light_index
/// <summary>
/// Every raw field property follows one pattern: get reads at a fixed byte offset through m_cptr,
/// and set throws ConstException when m_ptr is null, otherwise writing the same offset. Offsets
/// must match the native layout, here the light index at byte 12.
/// </summary>
public unsafe int m_light_index {
get {ON_Light* ptr = m_cptr;
{return *((int *)(((byte *)ptr)+12));}}
set {ON_Light* mptr = m_ptr; if (mptr == null)throw new ConstException("OnLight", "property_m_light_index"); *((int *)(((byte *)mptr)+12)) = value;}
}
#endregion
#region m_light_id
/// <summary>
/// The GUID at offset 16 is copied out and has no setter; being 16 bytes long it ends just before
/// the name at offset 32.
/// </summary>
public unsafe System.Guid m_light_id {
get {ON_Light* ptr = m_cptr;
{return Module1.CopyFromON_UUID((_GUID *)(((byte *)ptr)+16));}}
}
#endregion
#region m_light_name
/// <summary>
/// The name is copied into a new managed string, so editing the result does not rename the light.
/// </summary>
public unsafe string m_light_name {
get {ON_Light* ptr = m_cptr;
{return new string(Module1.ON_wString_Array((ON_wString *)(((byte *)ptr)+32)));}}
}
#endregion
#region m_bOn
/// <summary>
/// Stored as a 4-byte int: the getter treats nonzero as on and the setter writes 1 or 0.
/// </summary>
public unsafe bool m_bOn {
get {ON_Light* ptr = m_cptr;
{return *((int *)(((byte *)ptr)+36)) != 0;}}
set {ON_Light* mptr = m_ptr; if (mptr == null)throw new ConstException("OnLight", "property_m_bOn"); *((int *)(((byte *)mptr)+36)) = value ? 1 : 0;}
}
#endregion
#region m_style
/// <summary>
/// The int at offset 40 is cast to the enum without checking that it names a defined member, and
/// the setter writes the enum's integer value back.
/// </summary>
public unsafe OnEnumerations.light_style m_style {
get {ON_Light* ptr = m_cptr;
{return (OnEnumerations.light_style)(*((int *)(((byte *)ptr)+40)));}}
set {ON_Light* mptr = m_ptr; if (mptr == null)throw new ConstException("OnLight", "property_m_style"); *((int *)(((byte *)mptr)+40)) = (int)value;}
}
#endregion
#region m_ambient
/// <summary>
/// The interface view always wraps through the const pointer, so callers using the interface cannot
/// write through it.
/// </summary>
unsafe IOnColor IOnLight.m_ambient {
// Explicit interface implementation: code holding an IOnLight gets this const view, while code
// holding OnLight gets the public property below.
get {ON_Light* ptr = m_cptr;
{return new OnColor((ON_Color *)(((byte *)ptr)+44), this);}}
}
/// <summary>
/// Returns a view into this light's memory, not a copy; it is writable only when this wrapper is.
/// this is passed as owner to keep the light alive while the view is used.
/// </summary>
public unsafe OnColor m_ambient {
// When the wrapper is writable, ptr and mptr are the same address; the branch only decides whether
// the returned OnColor can write. Colors are four bytes apart, at offsets 44, 48 and 52.
get {ON_Light* ptr = m_cptr;
{ON_Light* mptr = m_ptr;
if( null == mptr )
{return new OnColor((ON_Color *)(((byte *)ptr)+44), this);}
return new OnColor((ON_Color *)(((byte *)mptr)+44),false, this);}}
}
#endregion
#region m_diffuse
unsafe IOnColor IOnLight.m_diffuse {
get {ON_Light* ptr = m_cptr;
{return new OnColor((ON_Color *)(((byte *)ptr)+48), this);}}
}
public unsafe OnColor m_diffuse {
get {ON_Light* ptr = m_cptr;
{ON_Light* mptr = m_ptr;
// Diffuse color at offset 48: a read-only wrapper gets a const view, a writable one a writable
// view.
if( null == mptr )
{return new OnColor((ON_Color *)(((byte *)ptr)+48), this);}
return new OnColor((ON_Color *)(((byte *)mptr)+48),false, this);}}
}
#endregion
#region m_specular
unsafe IOnColor IOnLight.m_specular {
get {ON_Light* ptr = m_cptr;
{return new OnColor((ON_Color *)(((byte *)ptr)+52), this);}}
}
public unsafe OnColor m_specular {
get {ON_Light* ptr = m_cptr;
{ON_Light* mptr = m_ptr;
if( null == mptr )
{return new OnColor((ON_Color *)(((byte *)ptr)+52), this);}
return new OnColor((ON_Color *)(((byte *)mptr)+52),false, this);}}
}
#endregion
#region AmbientComponent
public unsafe System.Drawing.Color AmbientComponent {
get {ON_Light* ptr = m_cptr;{
int rc = (int)Module1.ON_Color_op_unsigned((ON_Color *)(((byte *)ptr)+44 ));
return System.Drawing.ColorTranslator.FromWin32(rc);
}}
}
#endregion
#region DiffuseComponent
/// <summary>
/// Same conversion as AmbientComponent, reading the diffuse color at offset 48.
/// </summary>
public unsafe System.Drawing.Color DiffuseComponent {
get {ON_Light* ptr = m_cptr;{
int rc = (int)Module1.ON_Color_op_unsigned((ON_Color *)(((byte *)ptr)+48 ));
return System.Drawing.ColorTranslator.FromWin32(rc);
}}
}
#endregion
#region SpecularComponent
/// <summary>
/// Same conversion, reading the specular color at offset 52.
/// </summary>
public unsafe System.Drawing.Color SpecularComponent {
get {ON_Light* ptr = m_cptr;{
int rc = (int)Module1.ON_Color_op_unsigned((ON_Color *)(((byte *)ptr)+52 ));
return System.Drawing.ColorTranslator.FromWin32(rc);
}}
}
#endregion
#region m_direction
unsafe IOn3dVector IOnLight.m_direction {
get {ON_Light* ptr = m_cptr;
{return new On3dVector((ON_3dVector *)(((byte *)ptr)+56), this);}}
}
/// <summary>
/// Offsets 56, 80, 104, 128 and 192 are 24 bytes apart, three doubles each; every vector and point
/// view aliases native memory.
/// </summary>
public unsafe On3dVector m_direction {
get {ON_Light* ptr = m_cptr;
{ON_Light* mptr = m_ptr;
if( null == mptr )
{return new On3dVector((ON_3dVector *)(((byte *)ptr)+56), this);}
// Writable view: changing the returned vector changes the light's direction in native memory.
return new On3dVector((ON_3dVector *)(((byte *)mptr)+56),false, this);}}
}
#endregion
#region m_location
unsafe IOn3dPoint IOnLight.m_location {
get {ON_Light* ptr = m_cptr;
{return new On3dPoint((ON_3dPoint *)(((byte *)ptr)+80), this);}}
}
/// <summary>
/// Writable only when this wrapper is; writes through the returned point land in the light's
/// location at offset 80.
/// </summary>
public unsafe On3dPoint m_location {
get {ON_Light* ptr = m_cptr;
{ON_Light* mptr = m_ptr;
if( null == mptr )
{return new On3dPoint((ON_3dPoint *)(((byte *)ptr)+80), this);}
return new On3dPoint((ON_3dPoint *)(((byte *)mptr)+80),false, this);}}
}
#endregion
#region m_length
unsafe IOn3dVector IOnLight.m_length {
get {ON_Light* ptr = m_cptr;
{return new On3dVector((ON_3dVector *)(((byte *)ptr)+104), this);}}
}
/// <summary>
/// Length and width vectors sit at offsets 104 and 128; both return views, unlike the Length and
/// Width methods at the end, which return copies.
/// </summary>
public unsafe On3dVector m_length {
get {ON_Light* ptr = m_cptr;
{ON_Light* mptr = m_ptr;
if( null == mptr )
{return new On3dVector((ON_3dVector *)(((byte *)ptr)+104), this);}
return new On3dVector((ON_3dVector *)(((byte *)mptr)+104),false, this);}}
}
#endregion
#region m_width
unsafe IOn3dVector IOnLight.m_width {
get {ON_Light* ptr = m_cptr;
{return new On3dVector((ON_3dVector *)(((byte *)ptr)+128), this);}}
}
public unsafe On3dVector m_width {
get {ON_Light* ptr = m_cptr;
{ON_Light* mptr = m_ptr;
if( null == mptr )
{return new On3dVector((ON_3dVector *)(((byte *)ptr)+128), this);}
return new On3dVector((ON_3dVector *)(((byte *)mptr)+128),false, this);}}
}
#endregion
#region m_intensity
/// <summary>
/// Unlike the Set methods, these field setters write memory directly and skip any checks the native
/// setter may make.
/// </summary>
public unsafe double m_intensity {
get {ON_Light* ptr = m_cptr;
{return *((double *)(((byte *)ptr)+152));}}
set {ON_Light* mptr = m_ptr; if (mptr == null)throw new ConstException("OnLight", "property_m_intensity"); *((double *)(((byte *)mptr)+152)) = value;}
}
#endregion
#region m_watts
public unsafe double m_watts {
// Watts sits at 160, eight bytes after intensity at 152; spot angle, spot exponent and hotspot
// continue at 168, 176 and 184.
get {ON_Light* ptr = m_cptr;
{return *((double *)(((byte *)ptr)+160));}}
set {ON_Light* mptr = m_ptr; if (mptr == null)throw new ConstException("OnLight", "property_m_watts"); *((double *)(((byte *)mptr)+160)) = value;}
}
#endregion
#region m_spot_angle
public unsafe double m_spot_angle {
get {ON_Light* ptr = m_cptr;
{return *((double *)(((byte *)ptr)+168));}}
set {ON_Light* mptr = m_ptr; if (mptr == null)throw new ConstException("OnLight", "property_m_spot_angle"); *((double *)(((byte *)mptr)+168)) = value;}
}
#endregion
#region m_spot_exponent
public unsafe double m_spot_exponent {
get {ON_Light* ptr = m_cptr;
{return *((double *)(((byte *)ptr)+176));}}
set {ON_Light* mptr = m_ptr; if (mptr == null)throw new ConstException("OnLight", "property_m_spot_exponent"); *((double *)(((byte *)mptr)+176)) = value;}
}
#endregion
#region m_hotspot
public unsafe double m_hotspot {
get {ON_Light* ptr = m_cptr;
{return *((double *)(((byte *)ptr)+184));}}
set {ON_Light* mptr = m_ptr; if (mptr == null)throw new ConstException("OnLight", "property_m_hotspot"); *((double *)(((byte *)mptr)+184)) = value;}
}
#endregion
#region m_attenuation
unsafe IOn3dVector IOnLight.m_attenuation {
get {ON_Light* ptr = m_cptr;
{return new On3dVector((ON_3dVector *)(((byte *)ptr)+192), this);}}
}
/// <summary>
/// Attenuation starts at 192, right after the hotspot double at 184, and spans 24 bytes.
/// </summary>
public unsafe On3dVector m_attenuation {
get {ON_Light* ptr = m_cptr;
{ON_Light* mptr = m_ptr;
if( null == mptr )
{return new On3dVector((ON_3dVector *)(((byte *)ptr)+192), this);}
return new On3dVector((ON_3dVector *)(((byte *)mptr)+192),false, this);}}
}
#endregion
#region m_shadow_intensity
/// <summary>
/// Offset 216 is 192 + 24, the first byte past the attenuation vector.
/// </summary>
public unsafe double m_shadow_intensity {
get {ON_Light* ptr = m_cptr;
{return *((double *)(((byte *)ptr)+216));}}
set {ON_Light* mptr = m_ptr; if (mptr == null)throw new ConstException("OnLight", "property_m_shadow_intensity"); *((double *)(((byte *)mptr)+216)) = value;}
}
#endregion
#region Default
/// <summary>
/// Needs a writable wrapper; whatever the native call changes is seen through every view previously
/// taken from this light, since those views alias its memory.
/// </summary>
public unsafe  void Default() {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "Default");
}
 Module1.ON_Light_Default(ptr);
}
#endregion
#region Enable
/// <summary>
/// Without an argument this enables the light; the result is true only when the native call returns
/// exactly 1.
/// </summary>
public unsafe  bool Enable() {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "Enable");
}
return 1 == Module1.ON_Light_Enable( ptr , 1 );
}
public unsafe  bool Enable ([MarshalAs(UnmanagedType.U1)] bool arg1) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "Enable");
}
// The bool is sent as 1 or 0; as with the no-argument form, only a native result of exactly 1
// counts as success.
return 1 == Module1.ON_Light_Enable( ptr , ( arg1 ) ? 1:0 );
}
#endregion
#region IsEnabled
public unsafe  bool IsEnabled() {
ON_Light* ptr = m_cptr;{
// A native result of exactly 1 is true; any other value, including other nonzero values, is false.
// The Is...Light tests below follow the same rule.
return 1 == Module1.ON_Light_IsEnabled(ptr );
}}
#endregion
#region SetStyle
public unsafe  void SetStyle (OnEnumerations.light_style arg1) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "SetStyle");
}
// The cast only retypes the value through the ON alias; the native call receives the same integer.
Module1.ON_Light_SetStyle( ptr, (ON.light_style)arg1 );
}
#endregion
#region Style
public unsafe  OnEnumerations.light_style Style() {
ON_Light* ptr = m_cptr;
{return (OnEnumerations.light_style)Module1.ON_Light_Style(ptr);}}
#endregion
#region IsPointLight
public unsafe  bool IsPointLight() {
ON_Light* ptr = m_cptr;{
return 1 == Module1.ON_Light_IsPointLight(ptr );
}}
#endregion
#region IsDirectionalLight
public unsafe  bool IsDirectionalLight() {
ON_Light* ptr = m_cptr;{
return 1 == Module1.ON_Light_IsDirectionalLight(ptr );
}}
#endregion
#region IsSpotLight
public unsafe  bool IsSpotLight() {
ON_Light* ptr = m_cptr;{
return 1 == Module1.ON_Light_IsSpotLight(ptr );
}}
#endregion
#region IsLinearLight
public unsafe  bool IsLinearLight() {
ON_Light* ptr = m_cptr;{
return 1 == Module1.ON_Light_IsLinearLight(ptr );
}}
#endregion
#region IsRectangularLight
public unsafe  bool IsRectangularLight() {
ON_Light* ptr = m_cptr;{
return 1 == Module1.ON_Light_IsRectangularLight(ptr );
}}
#endregion
#region CoordinateSystem
public unsafe  OnEnumerations.coordinate_system CoordinateSystem() {
ON_Light* ptr = m_cptr;
{return (OnEnumerations.coordinate_system)Module1.ON_Light_CoordinateSystem(ptr);}}
#endregion
#region GetLightXform
/// <summary>
/// The viewport is read via its const pointer and the result is written into xform through its
/// writable pointer, so xform must wrap a writable native transform.
/// </summary>
public unsafe  bool GetLightXform (IOnViewport vp, OnEnumerations.coordinate_system dest_cs, ref OnXform xform) {
ON_Light* ptr = m_cptr;{
// vp is cast to OnViewport, so an IOnViewport of another class throws InvalidCastException; only
// its read pointer is used.
ON_Viewport* ptr0 = ((OnViewport)vp).m_cptr;
ON_Xform* ptr1 = 
((OnXform)xform).m_ptr;
return 1 == Module1.ON_Light_GetLightXform(ptr , ptr0, (ON.coordinate_system)dest_cs, ptr1 );
}}
#endregion
#region SetLocation
/// <summary>
/// location is cast to On3dPoint, so an IOn3dPoint of another class throws InvalidCastException.
/// </summary>
public unsafe  void SetLocation (IOn3dPoint location) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "SetLocation");
}
On3dPoint 
a1;a1=(On3dPoint) location;
Module1.ON_Light_SetLocation( ptr, a1.constPointer );
}
#endregion
#region SetDirection
public unsafe  void SetDirection (IOn3dVector direction) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "SetDirection");
}
// The cast rule of SetLocation applies here too; the vector is read through its const pointer, so
// a read-only On3dVector is accepted.
On3dVector 
a1;a1=(On3dVector) direction;
Module1.ON_Light_SetDirection( ptr, a1.m_cptr );
}
#endregion
#region Intensity
public unsafe  double Intensity() {
ON_Light* ptr = m_cptr;
{return Module1.ON_Light_Intensity(ptr);}}
#endregion
#region SetIntensity
public unsafe  void SetIntensity (double arg1) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "SetIntensity");
}
Module1.ON_Light_SetIntensity( ptr, arg1 );
}
#endregion
#region PowerWatts
/// <summary>
/// Watts, lumens and candela each have their own native getter and setter; this wrapper does no
/// unit conversion of its own.
/// </summary>
public unsafe  double PowerWatts() {
ON_Light* ptr = m_cptr;
{return Module1.ON_Light_PowerWatts(ptr);}}
#endregion
#region PowerLumens
public unsafe  double PowerLumens() {
ON_Light* ptr = m_cptr;
{return Module1.ON_Light_PowerLumens(ptr);}}
#endregion
#region PowerCandela
public unsafe  double PowerCandela() {
ON_Light* ptr = m_cptr;
{return Module1.ON_Light_PowerCandela(ptr);}}
#endregion
#region SetPowerWatts
public unsafe  void SetPowerWatts (double arg1) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "SetPowerWatts");
}
Module1.ON_Light_SetPowerWatts( ptr, arg1 );
}
#endregion
#region SetPowerLumens
public unsafe  void SetPowerLumens (double arg1) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "SetPowerLumens");
}
Module1.ON_Light_SetPowerLumens( ptr, arg1 );
}
#endregion
#region SetPowerCandela
public unsafe  void SetPowerCandela (double arg1) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "SetPowerCandela");
}
Module1.ON_Light_SetPowerCandela( ptr, arg1 );
}
#endregion
#region SetAmbient
/// <summary>
/// The native color is copied by value, so later changes to arg1 do not affect the light.
/// </summary>
public unsafe  void SetAmbient (IOnColor arg1) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "SetAmbient");
}
 // arg1 must be an OnColor, or the cast throws InvalidCastException; its read pointer is
 // dereferenced here.
 OnColor 
a1;a1=(OnColor) arg1;
Module1.ON_Light_SetAmbient(ptr ,*
a1.m_cptr);
}
#endregion
#region SetDiffuse
public unsafe  void SetDiffuse (IOnColor arg1) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "SetDiffuse");
}
 OnColor 
a1;a1=(OnColor) arg1;
Module1.ON_Light_SetDiffuse(ptr ,*
a1.m_cptr);
}
#endregion
#region SetSpecular
public unsafe  void SetSpecular (IOnColor arg1) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "SetSpecular");
}
 OnColor 
a1;a1=(OnColor) arg1;
Module1.ON_Light_SetSpecular(ptr ,*
a1.m_cptr);
}
#endregion
#region SetAttenuation
public unsafe  void SetAttenuation (IOn3dVector arg1) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "SetAttenuation");
}
On3dVector 
a1;a1=(On3dVector) arg1;
Module1.ON_Light_SetAttenuation( ptr, a1.m_cptr );
}
/// <summary>
/// Three coefficients go straight to the native setter, with no vector wrapper needed.
/// </summary>
public unsafe  void SetAttenuation (double arg1, double arg2, double arg3) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "SetAttenuation");
}
// The three values are passed in order; nothing in this wrapper checks their range.
Module1.ON_Light_SetAttenuation( ptr, arg1 , arg2 , arg3 );
}
#endregion
#region Attenuation
/// <summary>
/// Returns the attenuation factor the native code computes for the given argument.
/// </summary>
public unsafe  double Attenuation (double arg1) {
// This overload evaluates for the given argument; the parameterless Attenuation at the end instead
// returns a vector copy filled by native code.
ON_Light* ptr = m_cptr;
{return Module1.ON_Light_Attenuation(ptr, arg1);}}
#endregion
#region SetSpotAngleDegrees
/// <summary>
/// Degree and radian setters both act on the same spot angle, so the last call wins.
/// </summary>
public unsafe  void SetSpotAngleDegrees (double arg1) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "SetSpotAngleDegrees");
}
Module1.ON_Light_SetSpotAngleDegrees( ptr, arg1 );
}
#endregion
#region SpotAngleDegrees
public unsafe  double SpotAngleDegrees() {
ON_Light* ptr = m_cptr;
{return Module1.ON_Light_SpotAngleDegrees(ptr);}}
#endregion
#region SetSpotAngleRadians
public unsafe  void SetSpotAngleRadians (double arg1) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "SetSpotAngleRadians");
}
Module1.ON_Light_SetSpotAngleRadians( ptr, arg1 );
}
#endregion
#region SpotAngleRadians
public unsafe  double SpotAngleRadians() {
ON_Light* ptr = m_cptr;
{return Module1.ON_Light_SpotAngleRadians(ptr);}}
#endregion
#region SetSpotExponent
public unsafe  void SetSpotExponent (double arg1) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "SetSpotExponent");
}
Module1.ON_Light_SetSpotExponent( ptr, arg1 );
}
#endregion
#region SpotExponent
public unsafe  double SpotExponent() {
ON_Light* ptr = m_cptr;
{return Module1.ON_Light_SpotExponent(ptr);}}
#endregion
#region SetHotSpot
public unsafe  void SetHotSpot (double arg1) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "SetHotSpot");
}
Module1.ON_Light_SetHotSpot( ptr, arg1 );
}
#endregion
#region HotSpot
public unsafe  double HotSpot() {
ON_Light* ptr = m_cptr;
{return Module1.ON_Light_HotSpot(ptr);}}
#endregion
#region SetLength
public unsafe  void SetLength (IOn3dVector arg1) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "SetLength");
}
// As with SetDirection, arg1 must be an On3dVector; SetWidth below uses the same rule.
On3dVector 
a1;a1=(On3dVector) arg1;
Module1.ON_Light_SetLength( ptr, a1.m_cptr );
}
#endregion
#region SetWidth
public unsafe  void SetWidth (IOn3dVector arg1) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "SetWidth");
}
On3dVector 
a1;a1=(On3dVector) arg1;
Module1.ON_Light_SetWidth( ptr, a1.m_cptr );
}
#endregion
#region SetShadowIntensity
public unsafe  void SetShadowIntensity (double arg1) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "SetShadowIntensity");
}
Module1.ON_Light_SetShadowIntensity( ptr, arg1 );
}
#endregion
#region ShadowIntensity
public unsafe  double ShadowIntensity() {
ON_Light* ptr = m_cptr;
{return Module1.ON_Light_ShadowIntensity(ptr);}}
#endregion
#region SetLightIndex
/// <summary>
/// Writes the index through the native setter, while the m_light_index property writes offset 12
/// directly; both need a writable wrapper.
/// </summary>
public unsafe  void SetLightIndex (Int32  arg1) {
ON_Light* ptr = m_ptr;
if (ptr == null) {
throw new ConstException("OnLight", "SetLightIndex");
}
 Module1.ON_Light_SetLightIndex( ptr, arg1 );
}
#endregion
#region LightIndex
public unsafe  Int32  LightIndex() {
// Reads through the native getter rather than offset 12; both paths work on a read-only wrapper.
ON_Light* ptr = m_cptr;{
return Module1.ON_Light_LightIndex(ptr );
}}
#endregion
#region LightName
/// <summary>
/// The name is copied into a new managed string.
/// </summary>
public unsafe  string LightName() {
// The native call returns a pointer to the light's ON_wString; its characters are read through
// ON_wString_Array and copied into the result.
ON_Light* ptr = m_cptr;
{return new string(Module1.ON_wString_Array(Module1.ON_Light_LightName(ptr)));}}
#endregion
#region Duplicate
/// <summary>
/// The copy is owned by the new wrapper; null when the native duplicate fails.
/// </summary>
public unsafe new OnLight Duplicate() {
ON_Light* ptr = m_cptr;{
// Reads through m_cptr, so a read-only wrapper can be duplicated; the copy's wrapper is writable.
ON_Light* rc = Module1.ON_Light_Duplicate(ptr );
if ( null == rc )
{return null;}else{return new OnLight(rc, true, null);}}
}
#endregion
#region Cast
/// <summary>
/// Not owned; from is kept as owner so its native object outlives the wrapper.
/// </summary>
public static unsafe OnLight Cast(OnObject from) {
// Cast passes from's writable pointer, while ConstCast passes its read pointer; when the native
// cast returns null, each returns null.
ON_Light* ptr = Module1.ON_Light_Cast(from.m_ptr);
if (ptr == null) {
return null;
}return new OnLight(ptr, false, from);
}
#endregion
#region ConstCast
/// <summary>
/// Always read-only regardless of how from was wrapped.
/// </summary>
public static unsafe IOnLight ConstCast(IOnObject from) {
// from is cast to OnObject, so an IOnObject of another class throws InvalidCastException.
ON_Light* ptr = Module1.ON_Light_ConstCast(((OnObject)from).m_cptr);
if (ptr == null) {
return null;
}return new OnLight(ptr, from);
}
#endregion
/// <summary>
/// Pointers are cleared first so no member can touch the native light after the base frees it.
/// </summary>
protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing){
if(disposing){try{ClearPointers();}finally{base.Dispose(true);}}else
base.Dispose(false);}

  public unsafe On3dPoint Location()
  {
    // Unlike the m_location property, which aliases the light, this allocates a new point and lets
    // native code fill it through rc.m_ptr, so the result is an independent copy; the other
    // parameterless getters below work the same way.
    On3dPoint rc = new On3dPoint();
    Module1.ON_Light_Location(m_cptr, rc.m_ptr);
    return rc;
  }

  public unsafe On3dVector Direction()
  {
    On3dVector rc = new On3dVector();
    // Direction fills a fresh vector the same way Location fills a point; PerpindicularDirection
    // below does too.
    Module1.ON_Light_Direction(m_cptr, rc.m_ptr);
    return rc;
  }

  public unsafe On3dVector PerpindicularDirection()
  {
    On3dVector rc = new On3dVector();
    Module1.ON_Light_PerpindicularDirection(m_cptr, rc.m_ptr);
    return rc;
  }

  /// <summary>
  /// Returns a color copy; use m_ambient for a view whose writes reach the light.
  /// </summary>
  public unsafe OnColor Ambient()
  {
    OnColor rc = new OnColor();
    Module1.ON_Light_Ambient(m_cptr, rc.m_ptr);
    return rc;
  }

  public unsafe OnColor Diffuse()
  {
    OnColor rc = new OnColor();
    Module1.ON_Light_Diffuse(m_cptr, rc.m_ptr);
    return rc;
  }

  public unsafe OnColor Specular()
  {
    OnColor rc = new OnColor();
    Module1.ON_Light_Specular(m_cptr, rc.m_ptr);
    return rc;
  }

  public unsafe On3dVector Attenuation()
  {
    // Fills a new vector; this is the parameterless overload, distinct from Attenuation(double),
    // which returns a scalar.
    On3dVector rc = new On3dVector();
    Module1.ON_Light_Attenuation(m_cptr, rc.m_ptr);
    return rc;
  }

  public unsafe bool GetSpotLightRadii(ref double inner_radius, ref double outer_radius)
  {
    // Both radii are written into the ref arguments by the native call; the bool result reports
    // its outcome.
    return Module1.ON_Light_GetSpotLightRadii(m_cptr, ref inner_radius, ref outer_radius);
  }

  public unsafe On3dVector Length()
  {
    On3dVector rc = new On3dVector();
    Module1.ON_Light_Length(m_cptr, rc.m_ptr);
    return rc;
  }

  public unsafe On3dVector Width()
  {
    On3dVector rc = new On3dVector();
    Module1.ON_Light_Width(m_cptr, rc.m_ptr);
    return rc;
  }
}
}
