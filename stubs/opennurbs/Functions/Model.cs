// Part of the replacement of the native openNURBS layer: 3dm model, archives, settings and tables.
using System;

static unsafe partial class OnNative
{
    public static int iobuf_Dtor(_iobuf* a) => Files.Close(a);
    public static void ON_Light_Default(ON_Light* a) => Components.DefaultLight(a);
    public static int ON_Light_Enable(ON_Light* a, int b) { int was = a->m_bOn; a->m_bOn = b != 0 ? 1 : 0; return was != 0 ? 1 : 0; }
    public static int ON_Light_IsEnabled(ON_Light* a) => a->m_bOn != 0 ? 1 : 0;
    public static void ON_Light_SetStyle(ON_Light* a, MIROZO.OpenNURBS.OnEnumerations.light_style b) => a->m_style = (int)b;
    public static MIROZO.OpenNURBS.OnEnumerations.light_style ON_Light_Style(ON_Light* a) => (MIROZO.OpenNURBS.OnEnumerations.light_style)a->m_style;
    public static int ON_Light_IsPointLight(ON_Light* a) => a->m_style == 5 || a->m_style == 8 ? 1 : 0;
    public static int ON_Light_IsDirectionalLight(ON_Light* a) => a->m_style == 4 || a->m_style == 7 ? 1 : 0;
    public static int ON_Light_IsSpotLight(ON_Light* a) => a->m_style == 6 || a->m_style == 9 ? 1 : 0;
    public static int ON_Light_IsLinearLight(ON_Light* a) => a->m_style == 11 ? 1 : 0;
    public static int ON_Light_IsRectangularLight(ON_Light* a) => a->m_style == 12 ? 1 : 0;
    public static MIROZO.OpenNURBS.OnEnumerations.coordinate_system ON_Light_CoordinateSystem(ON_Light* a) => (MIROZO.OpenNURBS.OnEnumerations.coordinate_system)(a->m_style >= 4 && a->m_style <= 6 ? 3 : 0);
    public static int ON_Light_GetLightXform(ON_Light* a, ON_Viewport* b, MIROZO.OpenNURBS.OnEnumerations.coordinate_system c, ON_Xform* d) { int from = (int)ON_Light_CoordinateSystem(a); if (from == (int)c) { double* m = (double*)d; for (int k = 0; k < 16; k++) m[k] = k % 5 == 0 ? 1 : 0; return 1; } return b != null && OnNative.ON_Viewport_GetXform(b, from, (int)c, d) ? 1 : 0; }
    public static void ON_Light_SetLocation(ON_Light* a, ON_3dPoint* b) => a->m_location = *b;
    public static void ON_Light_SetDirection(ON_Light* a, ON_3dVector* b) => a->m_direction = *b;
    public static double ON_Light_Intensity(ON_Light* a) => a->m_intensity;
    public static void ON_Light_SetIntensity(ON_Light* a, double b) => a->m_intensity = b < 0 ? 0 : b > 1 ? 1 : b;
    public static double ON_Light_PowerWatts(ON_Light* a) => a->m_watts;
    public static double ON_Light_PowerLumens(ON_Light* a) => a->m_watts * 683;
    public static double ON_Light_PowerCandela(ON_Light* a) => a->m_watts * 683 / (4 * Math.PI);
    public static void ON_Light_SetPowerWatts(ON_Light* a, double b) => a->m_watts = b > 0 ? b : 0;
    public static void ON_Light_SetPowerLumens(ON_Light* a, double b) => a->m_watts = b > 0 ? b / 683 : 0;
    public static void ON_Light_SetPowerCandela(ON_Light* a, double b) => a->m_watts = b > 0 ? b * 4 * Math.PI / 683 : 0;
    public static void ON_Light_SetAmbient(ON_Light* a, ON_Color b) => a->m_ambient = b;
    public static void ON_Light_SetDiffuse(ON_Light* a, ON_Color b) => a->m_diffuse = b;
    public static void ON_Light_SetSpecular(ON_Light* a, ON_Color b) => a->m_specular = b;
    public static void ON_Light_SetAttenuation(ON_Light* a, ON_3dVector* b) => a->m_attenuation = *b;
    public static void ON_Light_SetAttenuation(ON_Light* a, double b, double c, double d) { a->m_attenuation.x = b; a->m_attenuation.y = c; a->m_attenuation.z = d; }
    public static double ON_Light_Attenuation(ON_Light* a, double b) { double* t = &a->m_attenuation.x; double d = t[0] + t[1] * b + t[2] * b * b; return d > 0 ? 1 / d : 0; }
    public static void ON_Light_Attenuation(ON_Light* a, ON_3dVector* b) => *b = a->m_attenuation;
    public static void ON_Light_SetSpotAngleDegrees(ON_Light* a, double b) => ON_Light_SetSpotAngleRadians(a, b * Math.PI / 180);
    public static double ON_Light_SpotAngleDegrees(ON_Light* a) => a->m_spot_angle * 180 / Math.PI;
    public static void ON_Light_SetSpotAngleRadians(ON_Light* a, double b) => a->m_spot_angle = b > 0 && b <= Math.PI / 2 ? b : a->m_spot_angle;
    public static double ON_Light_SpotAngleRadians(ON_Light* a) => a->m_spot_angle;
    public static void ON_Light_SetSpotExponent(ON_Light* a, double b) => a->m_spot_exponent = b < 0 ? 0 : b > 128 ? 128 : b;
    public static double ON_Light_SpotExponent(ON_Light* a) => a->m_spot_exponent;
    public static void ON_Light_SetHotSpot(ON_Light* a, double b) => a->m_hotspot = b < 0 ? 0 : b > 1 ? 1 : b;
    public static double ON_Light_HotSpot(ON_Light* a) => a->m_hotspot;
    public static void ON_Light_SetLength(ON_Light* a, ON_3dVector* b) => a->m_length = *b;
    public static void ON_Light_SetWidth(ON_Light* a, ON_3dVector* b) => a->m_width = *b;
    public static void ON_Light_SetShadowIntensity(ON_Light* a, double b) => a->m_shadow_intensity = b < 0 ? 0 : b > 1 ? 1 : b;
    public static double ON_Light_ShadowIntensity(ON_Light* a) => a->m_shadow_intensity;
    public static void ON_Light_SetLightIndex(ON_Light* a, int b) => a->m_light_index = b;
    public static int ON_Light_LightIndex(ON_Light* a) => a->m_light_index;
    public static ON_wString* ON_Light_LightName(ON_Light* a) => &a->m_light_name;
    public static ON_Light* ON_Light_Duplicate(ON_Light* a) => (ON_Light*)ONClass.Duplicate(a);
    public static void ON_Light_Location(ON_Light* a, ON_3dPoint* b) => *b = a->m_location;
    public static void ON_Light_Direction(ON_Light* a, ON_3dVector* b) => *b = a->m_direction;
    public static void ON_Light_PerpindicularDirection(ON_Light* a, ON_3dVector* b) { ON_3dVector v = a->m_direction; double x = Math.Abs(v.x), y = Math.Abs(v.y), z = Math.Abs(v.z); ON_3dVector p = default; if (x <= y && x <= z) { p.y = -v.z; p.z = v.y; } else if (y <= z) { p.x = -v.z; p.z = v.x; } else { p.x = -v.y; p.y = v.x; } double l = Math.Sqrt(p.x * p.x + p.y * p.y + p.z * p.z); if (l > 0) { p.x /= l; p.y /= l; p.z /= l; } *b = p; }
    public static void ON_Light_Ambient(ON_Light* a, ON_Color* b) => *b = a->m_ambient;
    public static void ON_Light_Diffuse(ON_Light* a, ON_Color* b) => *b = a->m_diffuse;
    public static void ON_Light_Specular(ON_Light* a, ON_Color* b) => *b = a->m_specular;
    public static bool ON_Light_GetSpotLightRadii(ON_Light* a, ref double b, ref double c) { if (ON_Light_IsSpotLight(a) == 0) return false; double t = a->m_spot_angle > 0 && a->m_spot_angle < Math.PI / 2 ? a->m_spot_angle : Math.PI / 4, s = a->m_hotspot >= 0 && a->m_hotspot <= 1 ? a->m_hotspot : 0.5; ON_3dVector d = a->m_direction; double h = Math.Sqrt(d.x * d.x + d.y * d.y + d.z * d.z); if (!(h > 0)) h = 1; c = Math.Tan(t) * h; b = Math.Tan(t * s) * h; return true; }
    public static void ON_Light_Length(ON_Light* a, ON_3dVector* b) => *b = a->m_length;
    public static void ON_Light_Width(ON_Light* a, ON_3dVector* b) => *b = a->m_width;
    public static bool ON_HistoryRecord_GetPointValue(ON_HistoryRecord* a, int b, ON_3dPoint* c) => Components.Value(a, b, c);
    public static bool ON_HistoryRecord_GetVectorValue(ON_HistoryRecord* a, int b, ON_3dVector* c) => Components.Value(a, b, c);
    public static bool ON_HistoryRecord_GetXformValue(ON_HistoryRecord* a, int b, ON_Xform* c) => Components.Value(a, b, c);
    public static bool ON_HistoryRecord_GetColorValue(ON_HistoryRecord* a, int b, ON_Color* c) => Components.Value(a, b, c);
    public static bool ON_HistoryRecord_GetObjRefValue(ON_HistoryRecord* a, int b, ON_ObjRef* c) => Components.Value(a, b, c);
    public static bool ON_HistoryRecord_GetPointOnObjectValue(ON_HistoryRecord* a, int b, ON_ObjRef* c) => Components.Value(a, b, c);
    public static int ON_HistoryRecord_GetPointValues(ON_HistoryRecord* a, int b, NativeArrayOn3dPoint* c) => Components.ValueArray<ON_3dPoint>(a, b, c);
    public static int ON_HistoryRecord_GetVectorValues(ON_HistoryRecord* a, int b, NativeVector3dArray* c) => Components.ValueArray<ON_3dVector>(a, b, c);
    public static int ON_HistoryRecord_GetXformValues(ON_HistoryRecord* a, int b, NativeXformArray* c) => Components.ValueArray<ON_Xform>(a, b, c);
    public static int ON_HistoryRecord_GetColorValues(ON_HistoryRecord* a, int b, NativeColorArray* c) => Components.ValueArray<ON_Color>(a, b, c);
    public static int ON_HistoryRecord_GetObjRefValues(ON_HistoryRecord* a, int b, NativeObjRefArray* c) => Components.ValueArray<ON_ObjRef>(a, b, c);
    public static int ON_HistoryRecord_ValueReport(ON_HistoryRecord* a, ON_TextLog* b) => Components.ValueReport(a, b);
    public static ON_HistoryRecord* ON_HistoryRecord_Duplicate(ON_HistoryRecord* a) => (ON_HistoryRecord*)ONClass.Duplicate(a);
    public static bool ON_HistoryRecord_GetStringValue(ON_HistoryRecord* a, int b, ref string c) => Components.Value(a, b, ref c);
    public static bool ON_HistoryRecord_GetBoolValue(ON_HistoryRecord* a, int b, ref bool c) => Components.Value(a, b, ref c);
    public static bool ON_HistoryRecord_GetIntValue(ON_HistoryRecord* a, int b, ref int c) => Components.Value(a, b, ref c);
    public static bool ON_HistoryRecord_GetDoubleValue(ON_HistoryRecord* a, int b, ref double c) => Components.Value(a, b, ref c);
    public static bool ON_HistoryRecord_GetCurveValue(ON_HistoryRecord* a, int b, out ON_Curve* c) { bool ok = Components.Geometry(a, b, "ON_Curve", out void* g); c = (ON_Curve*)g; return ok; }
    public static bool ON_HistoryRecord_GetSurfaceValue(ON_HistoryRecord* a, int b, out ON_Surface* c) { bool ok = Components.Geometry(a, b, "ON_Surface", out void* g); c = (ON_Surface*)g; return ok; }
    public static bool ON_HistoryRecord_GetBrepValue(ON_HistoryRecord* a, int b, out ON_Brep* c) { bool ok = Components.Geometry(a, b, "ON_Brep", out void* g); c = (ON_Brep*)g; return ok; }
    public static bool ON_HistoryRecord_GetMeshValue(ON_HistoryRecord* a, int b, out ON_Mesh* c) { bool ok = Components.Geometry(a, b, "ON_Mesh", out void* g); c = (ON_Mesh*)g; return ok; }
    public static bool ON_HistoryRecord_GetGeometryValue(ON_HistoryRecord* a, int b, out ON_Geometry* c) { bool ok = Components.Geometry(a, b, "ON_Geometry", out void* g); c = (ON_Geometry*)g; return ok; }
    public static bool ON_HistoryRecord_GetUuidValue(ON_HistoryRecord* a, int b, ref Guid c) => Components.Value(a, b, ref c);
    public static string[] ON_HistoryRecord_GetStringValues(ON_HistoryRecord* a, int b) => Components.ValueArray<string>(a, b);
    public static bool[] ON_HistoryRecord_GetBoolValues(ON_HistoryRecord* a, int b) => Components.ValueArray<bool>(a, b);
    public static int[] ON_HistoryRecord_GetIntValues(ON_HistoryRecord* a, int b) => Components.ValueArray<int>(a, b);
    public static ON_Geometry*[] ON_HistoryRecord_GetGeometryValues(ON_HistoryRecord* a, int b) { IntPtr[] v = Components.ValueArray<IntPtr>(a, b); var r = new ON_Geometry*[v.Length]; for (int i = 0; i < v.Length; i++) r[i] = (ON_Geometry*)ONClass.Cast((void*)v[i], "ON_Geometry"); return r; }
    public static double[] ON_HistoryRecord_GetDoubleValues(ON_HistoryRecord* a, int b) => Components.ValueArray<double>(a, b);
    public static Guid[] ON_HistoryRecord_GetUuidValues(ON_HistoryRecord* a, int b) => Components.ValueArray<Guid>(a, b);
    public static bool ON_HistoryRecord_IsAntecedent(ON_HistoryRecord* a, Guid b) => Uuid.FindUuid((byte*)a + 52, b, 16) >= 0;
    public static MIROZO.OpenNURBS.IOnHatchPattern.eFillType ON_HatchPattern_FillType(ON_HatchPattern* a) => (MIROZO.OpenNURBS.IOnHatchPattern.eFillType)a->m_type;
    public static void ON_HatchPattern_SetFillType(ON_HatchPattern* a, ON_HatchPattern.eFillType b) => a->m_type = (int)b;
    public static char* ON_HatchPattern_Name(ON_HatchPattern* a) => WString.Array(&a->m_hatchpattern_name);
    public static char* ON_HatchPattern_Description(ON_HatchPattern* a) => WString.Array(&a->m_description);
    public static void ON_HatchPattern_SetIndex(ON_HatchPattern* a, int b) => a->m_hatchpattern_index = b;
    public static int ON_HatchPattern_Index(ON_HatchPattern* a) => a->m_hatchpattern_index;
    public static int ON_HatchPattern_HatchLineCount(ON_HatchPattern* a) => NativeArray.Count(&a->m_lines);
    public static int ON_HatchPattern_AddHatchLine(ON_HatchPattern* a, ON_HatchLine* b) => Components.AddHatchLine(a, b);
    public static ON_HatchLine* ON_HatchPattern_HatchLine(ON_HatchPattern* a, int b) => Components.HatchLine(a, b);
    public static bool ON_HatchPattern_RemoveHatchLine(ON_HatchPattern* a, int b) => Components.RemoveHatchLine(a, b);
    public static void ON_HatchPattern_RemoveAllHatchLines(ON_HatchPattern* a) { while (Components.RemoveHatchLine(a, 0)) { } }
    public static ON_HatchPattern* ON_HatchPattern_Duplicate(ON_HatchPattern* a) => (ON_HatchPattern*)ONClass.Duplicate(a);
    public static void ON_HatchPattern_GetName(ON_HatchPattern* a, ref string b) => b = WString.Get(&a->m_hatchpattern_name);
    public static void ON_HatchPattern_GetDescription(ON_HatchPattern* a, ref string b) => b = WString.Get(&a->m_description);
    public static ON_3dmProperties* ON_3dmProperties_New_ctor(void* a) { ONClass.Init(&((ON_3dmProperties*)a)->m_PreviewImage, "ON_WindowsBitmap"); return (ON_3dmProperties*)a; }
    public static ON_3dmProperties* ON_3dmProperties_New_ctor(void* a, ON_3dmProperties* b) { Refs.CopyBits(&Archive.New<ON_3dmProperties>(a, b)->m_PreviewImage, &b->m_PreviewImage); return (ON_3dmProperties*)a; }
    public static void ON_3dmProperties_Dtor_Delete(ON_3dmProperties* a) { Archive.Destroy<ON_3dmProperties>(a); Refs.Destroy(&a->m_PreviewImage); }
    public static void ON_3dmNotes_op_Assign(ON_3dmNotes* a, ON_3dmNotes* b) => Archive.Copy<ON_3dmNotes>(a, b);
    public static void ON_WindowsBitmap_op_Assign(ON_WindowsBitmap* a, ON_WindowsBitmap* b) { if (a == b) return; Refs.Destroy(a); Model3dm.Assign(a, b, sizeof(ON_WindowsBitmap)); }
    public static void ON_3dmApplication_op_Assign(ON_3dmApplication* a, ON_3dmApplication* b) => Archive.Copy<ON_3dmApplication>(a, b);
    public static void ON_3dmProperties_Default(ON_3dmProperties* a) { Settings3dm.Default<ON_3dmProperties>(a); ON_3dmProperties_New_ctor(a); }
    public static int ON_3dmProperties_Read(ON_3dmProperties* a, ON_BinaryArchive* b) => Archive.Read<ON_3dmProperties>(a, b) ? 1 : 0;
    public static int ON_3dmProperties_Write(ON_3dmProperties* a, ON_BinaryArchive* b) => Archive.Write<ON_3dmProperties>(a, b) ? 1 : 0;
    public static void ON_3dmProperties_Dump(ON_3dmProperties* a, ON_TextLog* b) => Settings3dm.Dump(a, b);
    public static ON_3dmUnitsAndTolerances* ON_3dmUnitsAndTolerances_New(ON_3dmUnitsAndTolerances* a) => Settings3dm.Default(a);
    public static ON_3dmUnitsAndTolerances* ON_3dmUnitsAndTolerances_New_New1(ON_3dmUnitsAndTolerances* a, ON_3dmUnitsAndTolerances* b) => Archive.New<ON_3dmUnitsAndTolerances>(a, b);
    public static void ON_3dmUnitsAndTolerances_Dtor_Delete(ON_3dmUnitsAndTolerances* a) => Archive.Destroy<ON_3dmUnitsAndTolerances>(a);
    public static void ON_3dmUnitsAndTolerances_Default(ON_3dmUnitsAndTolerances* a) => Settings3dm.Default(a);
    public static bool ON_3dmUnitsAndTolerances_Read(ON_3dmUnitsAndTolerances* a, ON_BinaryArchive* b) => Archive.Read<ON_3dmUnitsAndTolerances>(a, b);
    public static bool ON_3dmUnitsAndTolerances_Write(ON_3dmUnitsAndTolerances* a, ON_BinaryArchive* b) => Archive.Write<ON_3dmUnitsAndTolerances>(a, b);
    public static void ON_3dmUnitsAndTolerances_Dump(ON_3dmUnitsAndTolerances* a, ON_TextLog* b) => Settings3dm.Dump(a, b);
    public static double ON_3dmUnitsAndTolerances_Scale(ON_3dmUnitsAndTolerances* a, MIROZO.OpenNURBS.OnEnumerations.unit_system b) => Settings3dm.UnitScale(a->m_unit_system.m_unit_system, (int)b);
    public static void ON_Bitmap_EmergencyDestroy(ON_Bitmap* a) { *(int*)((byte*)a + 32) = *(int*)((byte*)a + 36) = 0; if (ONClass.Cast(a, "ON_Bitmap") != null && ONClass.SizeOf(a) > 40) *(int*)((byte*)a + 40) = 0; }
    public static void ON_Bitmap_Destroy(ON_Bitmap* a) { if (ONClass.Cast(a, "ON_WindowsBitmap") != null) Refs.Destroy(a); else if (ONClass.Cast(a, "ON_EmbeddedBitmap") != null) Refs.DestroyBuffer((ON_EmbeddedBitmap*)a); }
    public static void ON_Bitmap_Defaults(ON_Bitmap* a) { ON_Bitmap_Destroy(a); WString.Destroy(&a->m_bitmap_name); WString.Destroy(&a->m_bitmap_filename); for (int k = 12; k < 32; k++) ((byte*)a)[k] = 0; a->m_bitmap_index = -1; }
    public static ON_Bitmap* ON_Bitmap_Duplicate(ON_Bitmap* a) => (ON_Bitmap*)ONClass.Duplicate(a);
    public static int ON_Bitmap_Width(ON_Bitmap* a) => Refs.Width(a);
    public static int ON_Bitmap_Height(ON_Bitmap* a) => Refs.Height(a);
    public static int ON_Bitmap_BitsPerPixel(ON_Bitmap* a) => Refs.BitsPerPixel(a);
    public static int ON_Bitmap_SizeofScan(ON_Bitmap* a) => Refs.SizeofScan(a);
    public static int ON_Bitmap_SizeofImage(ON_Bitmap* a) => Refs.SizeofScan(a) * Refs.Height(a);
    public static void ON_Light_set_m_light(ON_Light* a, ON_Light* b) => Model3dm.Assign(a, b, sizeof(ON_Light));
    public static int ON_3dmRevisionHistory_IsValid(ON_3dmRevisionHistory* a) => a->m_revision_count >= 0 ? 1 : 0;
    public static int ON_3dmRevisionHistory_Write(ON_3dmRevisionHistory* a, ON_BinaryArchive* b) => Archive.Write<ON_3dmRevisionHistory>(a, b) ? 1 : 0;
    public static void ON_3dmRevisionHistory_Dump(ON_3dmRevisionHistory* a, ON_TextLog* b) => Settings3dm.Dump(a, b);
    public static ON_TextLog* ON_TextLog_New(_iobuf* a) => (ON_TextLog*)TextLog.New(a);
    public static ON_3dmConstructionPlaneGridDefaults* ON_3dmConstructionPlaneGridDefaults_C__ctor(ON_3dmConstructionPlaneGridDefaults* a) => Settings3dm.Default(a);
    public static ON_3dmConstructionPlaneGridDefaults* ON_3dmConstructionPlaneGridDefaults__ON_3dmConstructionPlaneGridDefaults(ON_3dmConstructionPlaneGridDefaults* a, ON_3dmConstructionPlaneGridDefaults* b) => Archive.New<ON_3dmConstructionPlaneGridDefaults>(a, b);
    public static void ON_3dmConstructionPlaneGridDefaults_C__static_On3dmConstructionPlaneGridDefaults_DeConstruction(ON_3dmConstructionPlaneGridDefaults* a) { }
    public static void ON_3dmConstructionPlaneGridDefaults_Default(ON_3dmConstructionPlaneGridDefaults* a) => Settings3dm.Default(a);
    public static bool ON_3dmConstructionPlaneGridDefaults_Write(ON_3dmConstructionPlaneGridDefaults* a, ON_BinaryArchive* b) => Archive.Write<ON_3dmConstructionPlaneGridDefaults>(a, b);
    public static bool ON_3dmConstructionPlaneGridDefaults_Read(ON_3dmConstructionPlaneGridDefaults* a, ON_BinaryArchive* b) => Archive.Read<ON_3dmConstructionPlaneGridDefaults>(a, b);
    public static void ON_3dmConstructionPlaneGridDefaults_Dump(ON_3dmConstructionPlaneGridDefaults* a, ON_TextLog* b) => TextLog.Print(b, $"Grid spacing: {TextLog.G(*(double*)a)}, snap spacing: {TextLog.G(a->m_snap_spacing)}, {a->m_grid_line_count} lines, thick every {a->m_grid_thick_frequency}\n");
    public static ON_3dmApplication* ON_3dmApplication_New_ctor(void* a) => (ON_3dmApplication*)a;
    public static ON_3dmApplication* ON_3dmApplication_New_ctor(void* a, ON_3dmApplication* b) => Archive.New<ON_3dmApplication>(a, b);
    public static void ON_3dmApplication_Dtor_Delete(ON_3dmApplication* a) => Archive.Destroy<ON_3dmApplication>(a);
    public static void ON_3dmApplication_Default(ON_3dmApplication* a) => Settings3dm.Default<ON_3dmApplication>(a);
    public static int ON_3dmApplication_IsValid(ON_3dmApplication* a) => WString.IsEmpty(&a->m_application_name) ? 0 : 1;
    public static int ON_3dmApplication_Read(ON_3dmApplication* a, ON_BinaryArchive* b) => Archive.Read<ON_3dmApplication>(a, b) ? 1 : 0;
    public static int ON_3dmApplication_Write(ON_3dmApplication* a, ON_BinaryArchive* b) => Archive.Write<ON_3dmApplication>(a, b) ? 1 : 0;
    public static void ON_3dmApplication_Dump(ON_3dmApplication* a, ON_TextLog* b) => Settings3dm.Dump(a, b);
    public static bool ON_Material_op_Eq(ON_Material* a, ON_Material* b) => Components.Compare(a, b) == 0;
    public static void ON_Material_Default(ON_Material* a) { ONClass.Destroy(a); for (int k = 12; k < sizeof(ON_Material); k++) ((byte*)a)[k] = 0; Components.NewMaterial(a); }
    public static int ON_Material_Compare(ON_Material* a, ON_Material* b) => Components.Compare(a, b);
    public static double ON_Material_Shine(ON_Material* a) => a->m_shine;
    public static double ON_Material_Transparency(ON_Material* a) => a->m_transparency;
    public static ON_Material* ON_Material_Duplicate(ON_Material* a) => (ON_Material*)ONClass.Duplicate(a);
    public static int ON_Material_FindTexture(ON_Material* a, Guid b) => Components.FindTexture(a, null, 0, 0, b);
    public static int ON_Material_FindTexture(ON_Material* a, string b, MIROZO.OpenNURBS.IOnTexture.TYPE c) => Components.FindTexture(a, b, (int)c, 0, Guid.Empty);
    public static int ON_Material_FindTexture(ON_Material* a, string b, MIROZO.OpenNURBS.IOnTexture.TYPE c, int d) => Components.FindTexture(a, b, (int)c, d, Guid.Empty);
    public static IntPtr ON_3dmGoo_New() => (IntPtr)NativeHeap.New(sizeof(ON_3dmGoo));
    public static IntPtr ON_3dmGoo_New_New2(ON_3dmGoo* a)
    { void* g = NativeHeap.New(sizeof(ON_3dmGoo)); Archive.CopyGoo(g, a); return (IntPtr)g; }
    public static void ON_3dmGoo_Dtor_Delete(ON_3dmGoo* a) => Archive.FreeGoo(a);
    public static void ON_3dmGoo_Dump(ON_3dmGoo* a, ON_TextLog* b) => TextLog.Print(b, $"goo 0x{*(uint*)a:X8} value {a->m_value}\n");
    public static ON_EarthAnchorPoint* ON_EarthAnchorPoint_New(ON_EarthAnchorPoint* a) => Settings3dm.Default(a);
    public static ON_EarthAnchorPoint* ON_EarthAnchorPoint_New(ON_EarthAnchorPoint* a, ON_EarthAnchorPoint* b) => Archive.New<ON_EarthAnchorPoint>(a, b);
    public static void ON_EarthAnchorPoint_m_ptr_SHIM_ON_EarthAnchorPoint_Dtor(ON_EarthAnchorPoint* a) => Archive.Destroy<ON_EarthAnchorPoint>(a);
    public static void ON_EarthAnchorPoint_Default(ON_EarthAnchorPoint* a) => Settings3dm.Default(a);
    public static bool ON_EarthAnchorPoint_Read(ON_EarthAnchorPoint* a, ON_BinaryArchive* b) => Archive.Read<ON_EarthAnchorPoint>(a, b);
    public static bool ON_EarthAnchorPoint_Write(ON_EarthAnchorPoint* a, ON_BinaryArchive* b) => Archive.Write<ON_EarthAnchorPoint>(a, b);
    public static bool ON_EarthAnchorPoint_GetModelCompass(ON_EarthAnchorPoint* a, ON_Plane* b) => Refs.Compass(a, (double*)b);
    public static bool ON_EarthAnchorPoint_GetModelToEarthXform(ON_EarthAnchorPoint* a, ON_UnitSystem* b, ON_Xform* c) => Refs.ModelToEarth(a, b, (double*)c);
    public static ON_Linetype* ON_Linetype_New(ON_Linetype* a) { ((ON_Linetype*)ONClass.Init(a, "ON_Linetype"))->m_linetype_index = -1; return a; }
    public static ON_Group* ON_Group_New(ON_Group* a) { ((ON_Group*)ONClass.Init(a, "ON_Group"))->m_index = -1; return a; }
    public static ON_Bitmap* ON_Bitmap_New(ON_Bitmap* a) { ((ON_Bitmap*)ONClass.Init(a, "ON_Bitmap"))->m_bitmap_index = -1; return a; }
    public static ON_WindowsBitmap* ON_WindowsBitmap_New(ON_WindowsBitmap* a) { ((ON_Bitmap*)ONClass.Init(a, "ON_WindowsBitmap"))->m_bitmap_index = -1; return a; }
    public static ON_EmbeddedBitmap* ON_EmbeddedBitmap_New(ON_EmbeddedBitmap* a) { ((ON_Bitmap*)ONClass.Init(a, "ON_EmbeddedBitmap"))->m_bitmap_index = -1; return a; }
    public static ON_HistoryRecord* ON_HistoryRecord_New(ON_HistoryRecord* a) { ((byte*)ONClass.Init(a, "ON_HistoryRecord"))[116] = 1; return a; }
    public static ON_InstanceDefinition* ON_InstanceDefinition_New(ON_InstanceDefinition* a) { ONClass.Init(a, "ON_InstanceDefinition"); VG.BoxEmpty(&a->m_bbox); ON_UnitSystem_New(&a->m_us)->m_unit_system = 0; return a; }
    public static void ON_Linetype_Default(ON_Linetype* a) { ONClass.Destroy(a); for (int k = 12; k < sizeof(ON_Linetype); k++) ((byte*)a)[k] = 0; a->m_linetype_index = -1; }
    public static char* ON_Linetype_LinetypeName(ON_Linetype* a) => WString.Array(&a->m_linetype_name);
    public static bool ON_Linetype_SetLinetypeIndex(ON_Linetype* a, int b) { a->m_linetype_index = b; return true; }
    public static int ON_Linetype_LinetypeIndex(ON_Linetype* a) => a->m_linetype_index;
    public static double ON_Linetype_PatternLength(ON_Linetype* a) => Components.PatternLength(a);
    public static int ON_Linetype_SegmentCount(ON_Linetype* a) => NativeArray.Count(Components.Segments(a));
    public static int ON_Linetype_AppendSegment(ON_Linetype* a, ON_LinetypeSegment* b) { NativeArray.Append(Components.Segments(a), sizeof(ON_LinetypeSegment), b); return NativeArray.Count(Components.Segments(a)) - 1; }
    public static bool ON_Linetype_RemoveSegment(ON_Linetype* a, int b) { if (b < 0 || b >= NativeArray.Count(Components.Segments(a))) return false; NativeArray.Remove(Components.Segments(a), sizeof(ON_LinetypeSegment), b); return true; }
    public static bool ON_Linetype_SetSegment(ON_Linetype* a, int b, ON_LinetypeSegment* c) => Components.SetSegment(a, b, c->m_length, c->m_seg_type);
    public static bool ON_Linetype_SetSegment(ON_Linetype* a, int b, double c, ON_LinetypeSegment.eSegType d) => Components.SetSegment(a, b, c, (int)d);
    public static NativeLinetypeSegmentArray* ON_Linetype_Segments(ON_Linetype* a) => (NativeLinetypeSegmentArray*)Components.Segments(a);
    public static ON_Linetype* ON_Linetype_Duplicate(ON_Linetype* a) => (ON_Linetype*)ONClass.Duplicate(a);
    public static void ON_Linetype_Segment(ON_Linetype* a, int b, ON_LinetypeSegment* c) { if (b >= 0 && b < NativeArray.Count(Components.Segments(a))) *c = *(ON_LinetypeSegment*)NativeArray.At(Components.Segments(a), sizeof(ON_LinetypeSegment), b); else { c->m_length = -1; c->m_seg_type = 0; } }
    public static ON_RenderingAttributes* ON_RenderingAttributes_New(ON_RenderingAttributes* a) { Settings3dm.Default<ON_RenderingAttributes>(a); return a; }
    public static void ON_RenderingAttributes_Dtor_Delete(ON_RenderingAttributes* a, uint b) { Archive.Destroy<ON_RenderingAttributes>(a); if ((b & 1) != 0) NativeHeap.Delete(a); }
    public static void ON_RenderingAttributes_Default(ON_RenderingAttributes* a) => Settings3dm.Default<ON_RenderingAttributes>(a);
    public static int ON_RenderingAttributes_Compare(ON_RenderingAttributes* a, ON_RenderingAttributes* b) => Refs.Compare(a, b);
    public static bool ON_RenderingAttributes_Write(ON_RenderingAttributes* a, ON_BinaryArchive* b) => Archive.Write<ON_RenderingAttributes>(a, b);
    public static bool ON_RenderingAttributes_Read(ON_RenderingAttributes* a, ON_BinaryArchive* b) => Archive.Read<ON_RenderingAttributes>(a, b);
    public static bool ON_RenderingAttributes_IsValid(ON_RenderingAttributes* a, ON_TextLog* b) => Refs.Unique(a, sizeof(ON_MaterialRef), b);
    public static ON_MaterialRef* ON_RenderingAttributes_MaterialRef(ON_RenderingAttributes* a, ref Guid b) => Refs.MaterialRef(a, b);
    public static ON_WindowsBitmapEx* ON_WindowsBitmapEx_Duplicate(ON_WindowsBitmapEx* a) => (ON_WindowsBitmapEx*)ONClass.Duplicate(a);
    public static ONX_Model_UserData* ONX_Model_UserData_New(ONX_Model_UserData* a) { for (int k = 0; k < sizeof(ONX_Model_UserData); k++) ((byte*)a)[k] = 0; return a; }
    public static ONX_Model_UserData* ONX_Model_UserData_New(ONX_Model_UserData* a, ONX_Model_UserData* b) { ONX_Model_UserData_New(a); NativeHeap.Copy(a, b, 16); Archive.CopyGoo(&a->m_goo, &b->m_goo); return a; }
    public static void ONX_Model_UserData_Dtor(ONX_Model_UserData* a) => Archive.FreeGoo(&a->m_goo);
    public static void ON_3dmGoo_set_m_goo(ON_3dmGoo* a, ON_3dmGoo* b) => Archive.CopyGoo(a, b);
    public static ON_3dmRenderSettings* ON_3dmRenderSettings_New(ON_3dmRenderSettings* a) => Settings3dm.Default(a);
    public static ON_3dmRenderSettings* ON_3dmRenderSettings_New(ON_3dmRenderSettings* a, ON_3dmRenderSettings* b) => Archive.New<ON_3dmRenderSettings>(a, b);
    public static void ON_3dmRenderSettings_Dtor(ON_3dmRenderSettings* a) => Archive.Destroy<ON_3dmRenderSettings>(a);
    public static void ON_3dmRenderSettings_Default(ON_3dmRenderSettings* a) => Settings3dm.Default(a);
    public static bool ON_3dmRenderSettings_Write(ON_3dmRenderSettings* a, ON_BinaryArchive* b) => Archive.Write<ON_3dmRenderSettings>(a, b);
    public static bool ON_3dmRenderSettings_Read(ON_3dmRenderSettings* a, ON_BinaryArchive* b) => Archive.Read<ON_3dmRenderSettings>(a, b);
    public static void ON_3dmRenderSettings_Dump(ON_3dmRenderSettings* a, ON_TextLog* b) => Settings3dm.Dump(a, b);
    public static ON_LinetypeSegment* ON_LinetypeSegment_New(ON_LinetypeSegment* a) { a->m_length = 1; a->m_seg_type = 0; return a; }
    public static bool ON_LinetypeSegment_op_Eq(ON_LinetypeSegment* a, ON_LinetypeSegment* b) => a->m_length == b->m_length && a->m_seg_type == b->m_seg_type;
    public static void ON_LinetypeSegment_Dump(ON_LinetypeSegment* a, ON_TextLog* b) => TextLog.Print(b, (a->m_seg_type == 0 ? "line" : "space") + " length " + TextLog.G(a->m_length) + "\n");
    public static ON_MappingTag* ON_MappingTag_New(ON_MappingTag* a) => Refs.DefaultTag(a);
    public static void ON_MappingTag_Default(ON_MappingTag* a) => Refs.DefaultTag(a);
    public static bool ON_MappingTag_Write(ON_MappingTag* a, ON_BinaryArchive* b) => Archive.Write<ON_MappingTag>(a, b);
    public static bool ON_MappingTag_Read(ON_MappingTag* a, ON_BinaryArchive* b) => Archive.Read<ON_MappingTag>(a, b);
    public static void ON_MappingTag_Dump(ON_MappingTag* a, ON_TextLog* b) => TextLog.Print(b, $"mapping {*(Guid*)a}, type {a->m_mapping_type}, crc {a->m_mapping_crc:X8}\n");
    public static void ON_MappingTag_Transform(ON_MappingTag* a, ON_Xform* b) { if (ON_MappingTag_IsSet(a)) Refs.Apply((double*)b, (double*)&a->m_mesh_xform); }
    public static void ON_MappingTag_Set(ON_MappingTag* a, ON_TextureMapping* b) => Refs.SetTag(a, b);
    public static void ON_MappingTag_SetDefaultSurfaceParameterMappingTag(ON_MappingTag* a) { Refs.DefaultTag(a); a->m_mapping_type = 1; }
    public static int ON_MappingTag_Compare(ON_MappingTag* a, ON_MappingTag* b, bool c, bool d, bool e) => Refs.Compare(a, b, c, d, e);
    public static bool ON_MappingTag_IsSet(ON_MappingTag* a) => *(Guid*)a != Guid.Empty || a->m_mapping_type != 0;
    public static bool ON_MappingTag_IsDefaultSurfaceParameterMapping(ON_MappingTag* a) => a->m_mapping_type == 1 && *(Guid*)a == Guid.Empty && Refs.IsIdentity((double*)&a->m_mesh_xform);
    public static char* ON_Group_GroupName(ON_Group* a) => WString.Array(&a->m_name);
    public static void ON_Group_SetGroupIndex(ON_Group* a, int b) => a->m_index = b;
    public static int ON_Group_GroupIndex(ON_Group* a) => a->m_index;
    public static ON_Group* ON_Group_Duplicate(ON_Group* a) => (ON_Group*)ONClass.Duplicate(a);
    public static void ON_Group_GetGroupName(ON_Group* a, ref string b) => b = WString.Get(&a->m_name);
    public static ON_PlugInRef* ON_PlugInRef_New(ON_PlugInRef* a) { Settings3dm.Default<ON_PlugInRef>(a); return a; }
    public static ON_PlugInRef* ON_PlugInRef_New(ON_PlugInRef* a, ON_PlugInRef* b) => Archive.New<ON_PlugInRef>(a, b);
    public static void ON_PlugInRef_ReallyDestroyInstance(ON_PlugInRef* a) => Archive.Destroy<ON_PlugInRef>(a);
    public static void ON_PlugInRef_Default(ON_PlugInRef* a) => Settings3dm.Default<ON_PlugInRef>(a);
    public static bool ON_PlugInRef_Write(ON_PlugInRef* a, ON_BinaryArchive* b) => Archive.Write<ON_PlugInRef>(a, b);
    public static bool ON_PlugInRef_Read(ON_PlugInRef* a, ON_BinaryArchive* b) => Archive.Read<ON_PlugInRef>(a, b);
    public static void ON_PlugInRef_Dump(ON_PlugInRef* a, ON_TextLog* b) => TextLog.Print(b, $"plug-in {*(Guid*)a} \"{WString.Get(&a->m_plugin_name)}\" version {WString.Get(&a->m_plugin_version)}\n");
    public static ON_MaterialRef* ON_MaterialRef_New_ConstructMaterialRef(ON_MaterialRef* a) => Refs.NewMaterialRef(a);
    public static void ON_MaterialRef_Default(ON_MaterialRef* a) => Refs.NewMaterialRef(a);
    public static int ON_MaterialRef_Compare(ON_MaterialRef* a, ON_MaterialRef* b) => Refs.Compare(a, b);
    public static bool ON_MaterialRef_Write(ON_MaterialRef* a, ON_BinaryArchive* b) => Archive.Write<ON_MaterialRef>(a, b);
    public static bool ON_MaterialRef_Read(ON_MaterialRef* a, ON_BinaryArchive* b) => Archive.Read<ON_MaterialRef>(a, b);
    public static ON_DisplayMaterialRef* ON_DisplayMaterialRef_New(ON_DisplayMaterialRef* a) { *a = default; return a; }
    public static int ON_DisplayMaterialRef_Compare(ON_DisplayMaterialRef* a, ON_DisplayMaterialRef* b) => Refs.Compare(a, b);
    public static bool ON_DisplayMaterialRef_op_Eq(ON_DisplayMaterialRef* a, ON_DisplayMaterialRef* b) => Refs.Compare(a, b) == 0;
    public static bool ON_DisplayMaterialRef_op_Lt(ON_DisplayMaterialRef* a, ON_DisplayMaterialRef* b) => Refs.Compare(a, b) < 0;
    public static bool ON_DisplayMaterialRef_op_Le(ON_DisplayMaterialRef* a, ON_DisplayMaterialRef* b) => Refs.Compare(a, b) <= 0;
    public static bool ON_DisplayMaterialRef_op_Gt(ON_DisplayMaterialRef* a, ON_DisplayMaterialRef* b) => Refs.Compare(a, b) > 0;
    public static bool ON_DisplayMaterialRef_op_Ge(ON_DisplayMaterialRef* a, ON_DisplayMaterialRef* b) => Refs.Compare(a, b) >= 0;
    public static ON_HatchLine* ON_HatchLine_New(ON_HatchLine* a) { Settings3dm.Default<ON_HatchLine>(a); a->m_offset.y = 1; return a; }
    public static ON_HatchLine* ON_HatchLine_New(ON_HatchLine* a, ON_HatchLine* b) => Archive.New<ON_HatchLine>(a, b);
    public static void ON_HatchLine_Dtor(ON_HatchLine* a) => Archive.Destroy<ON_HatchLine>(a);
    public static bool ON_HatchLine_op_Eq(ON_HatchLine* a, ON_HatchLine* b) => Components.SameHatchLine(a, b);
    public static int ON_HatchLine_IsValid(ON_HatchLine* a, ON_TextLog* b) => a->m_angle >= 0 && a->m_angle < 2 * Math.PI && a->m_offset.y > 0 ? 1 : 0;
    public static void ON_HatchLine_Dump(ON_HatchLine* a, ON_TextLog* b) => TextLog.Print(b, $"angle {TextLog.G(a->m_angle)}, base ({TextLog.G(a->m_base.x)}, {TextLog.G(a->m_base.y)}), offset ({TextLog.G(a->m_offset.x)}, {TextLog.G(a->m_offset.y)}), {NativeArray.Count(&a->m_dashes)} dashes\n");
    public static int ON_HatchLine_Write(ON_HatchLine* a, ON_BinaryArchive* b) => Archive.Write<ON_HatchLine>(a, b) ? 1 : 0;
    public static int ON_HatchLine_Read(ON_HatchLine* a, ON_BinaryArchive* b) => Archive.Read<ON_HatchLine>(a, b) ? 1 : 0;
    public static double ON_HatchLine_Angle(ON_HatchLine* a) => a->m_angle;
    public static void ON_HatchLine_SetAngle(ON_HatchLine* a, double b) { double t = 2 * Math.PI; a->m_angle = b - t * Math.Floor(b / t); }
    public static void ON_HatchLine_SetBase(ON_HatchLine* a, ON_2dPoint* b) => a->m_base = *b;
    public static void ON_HatchLine_SetOffset(ON_HatchLine* a, ON_2dVector* b) => a->m_offset = *b;
    public static int ON_HatchLine_DashCount(ON_HatchLine* a) => NativeArray.Count(&a->m_dashes);
    public static double ON_HatchLine_Dash(ON_HatchLine* a, int b) => b >= 0 && b < NativeArray.Count(&a->m_dashes) ? ((double*)NativeArray.Items(&a->m_dashes))[b] : 0;
    public static void ON_HatchLine_AppendDash(ON_HatchLine* a, double b) => NativeArray.Append(&a->m_dashes, 8, &b);
    public static void ON_HatchLine_SetPattern(ON_HatchLine* a, NativeDoubleArray* b) => NativeArray.Copy(&a->m_dashes, b, 8);
    public static double ON_HatchLine_GetPatternLength(ON_HatchLine* a) => Components.PatternLength(a);
    public static void ON_HatchLine_Base(ON_HatchLine* a, ON_2dPoint* b) => *b = a->m_base;
    public static void ON_HatchLine_Offset(ON_HatchLine* a, ON_2dVector* b) => *b = a->m_offset;
    public static void ON_HatchLine_GetLineData(ON_HatchLine* a, ref double b, ON_2dPoint* c, ON_2dVector* d, NativeDoubleArray* e) { b = a->m_angle; *c = a->m_base; *d = a->m_offset; NativeArray.Copy(e, &a->m_dashes, 8); }
    public static ON_3dmIOSettings* ON_3dmIOSettings_New(ON_3dmIOSettings* a) { ON_3dmIOSettings_Default(a); return a; }
    public static void ON_3dmIOSettings_Default(ON_3dmIOSettings* a) { a->m_bSaveTextureBitmapsInFile = false; a->m_idef_link_update = 1; }
    public static bool ON_3dmIOSettings_Read(ON_3dmIOSettings* a, ON_BinaryArchive* b) => Archive.Read<ON_3dmIOSettings>(a, b);
    public static bool ON_3dmIOSettings_Write(ON_3dmIOSettings* a, ON_BinaryArchive* b) => Archive.Write<ON_3dmIOSettings>(a, b);
    public static void ON_3dmView_m_page_settings_set(ON_3dmPageSettings* a, ON_3dmPageSettings* b) => Archive.Copy<ON_3dmPageSettings>(a, b);
    public static bool ON_BinaryFile_SeekFromEnd(ON_BinaryFile* a, int b) => Archive.SeekFromEnd(a, b);
    /// <summary>
    /// The body is empty, so the size argument has no effect here; in openNURBS this turns on a
    /// write buffer of that size for the file.
    /// </summary>
    public static void ON_BinaryFile_EnableMemoryBuffer(ON_BinaryFile* a, int b)
    { }
    public static ON_MappingRef* ON_MappingRef_New_ConstructMappingRef(ON_MappingRef* a) { Settings3dm.Default<ON_MappingRef>(a); return a; }
    public static void ON_MappingRef_DestructMappingRef(ON_MappingRef* a) => Archive.Destroy<ON_MappingRef>(a);
    public static void ON_MappingRef_Default(ON_MappingRef* a) => Settings3dm.Default<ON_MappingRef>(a);
    public static int ON_MappingRef_Compare(ON_MappingRef* a, ON_MappingRef* b) => Refs.Compare(a, b);
    public static bool ON_MappingRef_Write(ON_MappingRef* a, ON_BinaryArchive* b) => Archive.Write<ON_MappingRef>(a, b);
    public static bool ON_MappingRef_Read(ON_MappingRef* a, ON_BinaryArchive* b) => Archive.Read<ON_MappingRef>(a, b);
    public static bool ON_MappingRef_Transform(ON_MappingRef* a, ON_Xform* b) => Refs.Transform(a, (double*)b);
    public static ON_MappingChannel* ON_MappingRef_MappingChannel(ON_MappingRef* a, int b) => Refs.Channel(a, b);
    public static ON_MappingChannel* ON_MappingRef_MappingChannel(ON_MappingRef* a, ref Guid b) => Refs.Channel(a, b);
    public static bool ON_MappingRef_DeleteMappingChannel(ON_MappingRef* a, int b) => Refs.DeleteChannel(a, b);
    public static bool ON_MappingRef_ChangeMappingChannel(ON_MappingRef* a, int b, int c) => Refs.ChangeChannel(a, b, c);
    public static bool ON_BinaryArchive_ReadMode(ON_BinaryArchive* a) => Archive.ReadMode(a);
    public static bool ON_BinaryArchive_WriteMode(ON_BinaryArchive* a) => Archive.WriteMode(a);
    public static MIROZO.OpenNURBS.OnEnumerations.endian ON_BinaryArchive_Endian(ON_BinaryArchive* a) => MIROZO.OpenNURBS.OnEnumerations.endian.little_endian;
    /// <summary>
    /// Always 0 in this stub, while the openNURBS archive counts the CRC mismatches it finds in
    /// chunks as it reads them.
    /// </summary>
    public static int ON_BinaryArchive_BadCRCCount(ON_BinaryArchive* a) => 0;
    public static bool ON_BinaryArchive_EnableCRCCalculation(ON_BinaryArchive* a, bool b) => Archive.Enable(a, 8, b ? 1 : 0);
    /// <summary>
    /// Writes the byte count and then the raw bytes with no compression, unlike openNURBS, which
    /// compresses the buffer with zlib before writing it.
    /// </summary>
    public static bool ON_BinaryArchive_WriteCompressedBuffer(ON_BinaryArchive* a, uint b, IntPtr c) => Archive.W(a, b) && Archive.W(a, (void*)c, (int)b);
    public static bool ON_BinaryArchive_ReadColor(ON_BinaryArchive* a, ON_Color* b) => Archive.R(a, b, sizeof(ON_Color));
    public static bool ON_BinaryArchive_ReadPoint(ON_BinaryArchive* a, ON_4dPoint* b) => Archive.R(a, b, sizeof(ON_4dPoint));
    public static bool ON_BinaryArchive_ReadPoint(ON_BinaryArchive* a, ON_3dPoint* b) => Archive.R(a, b, sizeof(ON_3dPoint));
    public static bool ON_BinaryArchive_ReadPoint(ON_BinaryArchive* a, ON_2dPoint* b) => Archive.R(a, b, sizeof(ON_2dPoint));
    public static bool ON_BinaryArchive_ReadVector(ON_BinaryArchive* a, ON_3dVector* b) => Archive.R(a, b, sizeof(ON_3dVector));
    public static bool ON_BinaryArchive_ReadVector(ON_BinaryArchive* a, ON_2dVector* b) => Archive.R(a, b, sizeof(ON_2dVector));
    public static bool ON_BinaryArchive_ReadBoundingBox(ON_BinaryArchive* a, ON_BoundingBox* b) => Archive.R(a, b, sizeof(ON_BoundingBox));
    public static bool ON_BinaryArchive_ReadXform(ON_BinaryArchive* a, ON_Xform* b) => Archive.R(a, b, sizeof(ON_Xform));
    public static bool ON_BinaryArchive_ReadPlaneEquation(ON_BinaryArchive* a, ON_PlaneEquation* b) => Archive.R(a, b, sizeof(ON_PlaneEquation));
    public static bool ON_BinaryArchive_ReadPlane(ON_BinaryArchive* a, ON_Plane* b) => Archive.R(a, b, sizeof(ON_Plane));
    public static bool ON_BinaryArchive_ReadLine(ON_BinaryArchive* a, ON_Line* b) => Archive.R(a, b, sizeof(ON_Line));
    public static bool ON_BinaryArchive_ReadArc(ON_BinaryArchive* a, ON_Arc* b) => Archive.R(a, b, sizeof(ON_Arc));
    public static bool ON_BinaryArchive_ReadCircle(ON_BinaryArchive* a, ON_Circle* b) => Archive.R(a, b, sizeof(ON_Circle));
    public static bool ON_BinaryArchive_ReadInterval(ON_BinaryArchive* a, ON_Interval* b) => Archive.R(a, b, sizeof(ON_Interval));
    public static bool ON_BinaryArchive_ReadDisplayMaterialRef(ON_BinaryArchive* a, ON_DisplayMaterialRef* b) => Archive.R(a, b, sizeof(ON_DisplayMaterialRef));
    public static bool ON_BinaryArchive_ReadLinetypeSegment(ON_BinaryArchive* a, ON_LinetypeSegment* b) => Archive.R(a, b, sizeof(ON_LinetypeSegment));
    public static bool ON_BinaryArchive_ReadComponentIndex(ON_BinaryArchive* a, ON_COMPONENT_INDEX* b) => Archive.R(a, b, sizeof(ON_COMPONENT_INDEX));
    public static bool ON_BinaryArchive_ReadArray_ObjRef(ON_BinaryArchive* a, NativeObjRefArray* b) => Archive.ReadArray(a, b, typeof(NativeObjRefArray));
    public static bool ON_BinaryArchive_ReadArray_MappingRef(ON_BinaryArchive* a, MappingRefNative* b) => Archive.ReadArray(a, b, typeof(MappingRefNative));
    public static bool ON_BinaryArchive_ReadArray_MaterialRef(ON_BinaryArchive* a, MaterialRefNative* b) => Archive.ReadArray(a, b, typeof(MaterialRefNative));
    public static bool ON_BinaryArchive_ReadArray_MappingChannel(ON_BinaryArchive* a, NativeMappingChannelArray* b) => Archive.ReadArray(a, b, typeof(NativeMappingChannelArray));
    public static bool ON_BinaryArchive_ReadArray_LinetypeSegment(ON_BinaryArchive* a, NativeLinetypeSegmentArray* b) => Archive.ReadArray(a, b, typeof(NativeLinetypeSegmentArray));
    public static bool ON_BinaryArchive_ReadArray_SurfaceCurvature(ON_BinaryArchive* a, NativeSurfaceCurvatureArray* b) => Archive.ReadArray(a, b, typeof(NativeSurfaceCurvatureArray));
    public static bool ON_BinaryArchive_ReadArray_UuidIndex(ON_BinaryArchive* a, NativeUuidIndexArray* b) => Archive.ReadArray(a, b, typeof(NativeUuidIndexArray));
    public static bool ON_BinaryArchive_ReadArray_3fVector(ON_BinaryArchive* a, NativeVector3fArray* b) => Archive.ReadArray(a, b, typeof(NativeVector3fArray));
    public static bool ON_BinaryArchive_ReadArray_2fVector(ON_BinaryArchive* a, NativeVector2fArray* b) => Archive.ReadArray(a, b, typeof(NativeVector2fArray));
    public static bool ON_BinaryArchive_ReadArray_4fPoint(ON_BinaryArchive* a, NativePoint4fArray* b) => Archive.ReadArray(a, b, typeof(NativePoint4fArray));
    public static bool ON_BinaryArchive_ReadArray_3fPoint(ON_BinaryArchive* a, NativePoint3fArray* b) => Archive.ReadArray(a, b, typeof(NativePoint3fArray));
    public static bool ON_BinaryArchive_ReadArray_2fPoint(ON_BinaryArchive* a, NativePoint2fArray* b) => Archive.ReadArray(a, b, typeof(NativePoint2fArray));
    public static bool ON_BinaryArchive_ReadArray_Xform(ON_BinaryArchive* a, NativeXformArray* b) => Archive.ReadArray(a, b, typeof(NativeXformArray));
    public static bool ON_BinaryArchive_ReadArray_3dVector(ON_BinaryArchive* a, NativeVector3dArray* b) => Archive.ReadArray(a, b, typeof(NativeVector3dArray));
    public static bool ON_BinaryArchive_ReadArray_2dVector(ON_BinaryArchive* a, NativeVector2dArray* b) => Archive.ReadArray(a, b, typeof(NativeVector2dArray));
    public static bool ON_BinaryArchive_ReadArray_4dPoint(ON_BinaryArchive* a, NativeOn4dPointArray* b) => Archive.ReadArray(a, b, typeof(NativeOn4dPointArray));
    public static bool ON_BinaryArchive_ReadArray_3dPoint(ON_BinaryArchive* a, NativeArrayOn3dPoint* b) => Archive.ReadArray(a, b, typeof(NativeArrayOn3dPoint));
    public static bool ON_BinaryArchive_ReadArray_2dPoint(ON_BinaryArchive* a, NativeOn2dPointArray* b) => Archive.ReadArray(a, b, typeof(NativeOn2dPointArray));
    public static bool ON_BinaryArchive_ReadArray_Color(ON_BinaryArchive* a, NativeColorArray* b) => Archive.ReadArray(a, b, typeof(NativeColorArray));
    public static bool ON_BinaryArchive_WriteBool(ON_BinaryArchive* a, bool b) => Archive.W(a, (byte)(b ? 1 : 0));
    public static bool ON_BinaryArchive_WriteChar_uc(ON_BinaryArchive* a, byte b) => Archive.W(a, b);
    public static bool ON_BinaryArchive_WriteChar_c(ON_BinaryArchive* a, sbyte b) => Archive.W(a, b);
    public static bool ON_BinaryArchive_WriteShort_u(ON_BinaryArchive* a, ushort b) => Archive.W(a, b);
    public static bool ON_BinaryArchive_WriteShort_s(ON_BinaryArchive* a, short b) => Archive.W(a, b);
    public static bool ON_BinaryArchive_WriteInt_u(ON_BinaryArchive* a, uint b) => Archive.W(a, b);
    public static bool ON_BinaryArchive_WriteInt_i(ON_BinaryArchive* a, int b) => Archive.W(a, b);
    public static bool ON_BinaryArchive_WriteLong_u(ON_BinaryArchive* a, uint b) => Archive.W(a, b);
    public static bool ON_BinaryArchive_WriteLong_i(ON_BinaryArchive* a, int b) => Archive.W(a, b);
    public static bool ON_BinaryArchive_WriteSize_u(ON_BinaryArchive* a, uint b) => Archive.W(a, b);
    public static bool ON_BinaryArchive_WriteBigSize_u(ON_BinaryArchive* a, uint b) => Archive.W(a, (ulong)b);
    public static bool ON_BinaryArchive_WriteBigTime(ON_BinaryArchive* a, long b) => Archive.W(a, b);
    public static bool ON_BinaryArchive_WriteFloat(ON_BinaryArchive* a, float b) => Archive.W(a, b);
    public static bool ON_BinaryArchive_WriteDouble(ON_BinaryArchive* a, double b) => Archive.W(a, b);
    public static bool ON_BinaryArchive_WriteColor(ON_BinaryArchive* a, ON_Color* b) => Archive.W(a, b, sizeof(ON_Color));
    public static bool ON_BinaryArchive_WritePoint(ON_BinaryArchive* a, ON_4dPoint* b) => Archive.W(a, b, sizeof(ON_4dPoint));
    public static bool ON_BinaryArchive_WritePoint(ON_BinaryArchive* a, ON_3dPoint* b) => Archive.W(a, b, sizeof(ON_3dPoint));
    public static bool ON_BinaryArchive_WritePoint(ON_BinaryArchive* a, ON_2dPoint* b) => Archive.W(a, b, sizeof(ON_2dPoint));
    public static bool ON_BinaryArchive_WriteVector(ON_BinaryArchive* a, ON_3dVector* b) => Archive.W(a, b, sizeof(ON_3dVector));
    public static bool ON_BinaryArchive_WriteVector(ON_BinaryArchive* a, ON_2dVector* b) => Archive.W(a, b, sizeof(ON_2dVector));
    public static bool ON_BinaryArchive_WriteBoundingBox(ON_BinaryArchive* a, ON_BoundingBox* b) => Archive.W(a, b, sizeof(ON_BoundingBox));
    public static bool ON_BinaryArchive_WriteXform(ON_BinaryArchive* a, ON_Xform* b) => Archive.W(a, b, sizeof(ON_Xform));
    public static bool ON_BinaryArchive_WritePlaneEquation(ON_BinaryArchive* a, ON_PlaneEquation* b) => Archive.W(a, b, sizeof(ON_PlaneEquation));
    public static bool ON_BinaryArchive_WritePlane(ON_BinaryArchive* a, ON_Plane* b) => Archive.W(a, b, sizeof(ON_Plane));
    public static bool ON_BinaryArchive_WriteLine(ON_BinaryArchive* a, ON_Line* b) => Archive.W(a, b, sizeof(ON_Line));
    public static bool ON_BinaryArchive_WriteArc(ON_BinaryArchive* a, ON_Arc* b) => Archive.W(a, b, sizeof(ON_Arc));
    public static bool ON_BinaryArchive_WriteCircle(ON_BinaryArchive* a, ON_Circle* b) => Archive.W(a, b, sizeof(ON_Circle));
    public static bool ON_BinaryArchive_WriteInterval(ON_BinaryArchive* a, ON_Interval* b) => Archive.W(a, b, sizeof(ON_Interval));
    public static bool ON_BinaryArchive_WriteDisplayMaterialRef(ON_BinaryArchive* a, ON_DisplayMaterialRef* b) => Archive.W(a, b, sizeof(ON_DisplayMaterialRef));
    public static bool ON_BinaryArchive_WriteLinetypeSegment(ON_BinaryArchive* a, ON_LinetypeSegment* b) => Archive.W(a, b, sizeof(ON_LinetypeSegment));
    public static bool ON_BinaryArchive_WriteComponentIndex(ON_BinaryArchive* a, ON_COMPONENT_INDEX* b) => Archive.W(a, b, sizeof(ON_COMPONENT_INDEX));
    public static bool ON_BinaryArchive_WriteArray_ObjRef(ON_BinaryArchive* a, NativeObjRefArray* b) => Archive.WriteArray(a, b, typeof(NativeObjRefArray));
    public static bool ON_BinaryArchive_WriteArray_MappingRef(ON_BinaryArchive* a, MappingRefNative* b) => Archive.WriteArray(a, b, typeof(MappingRefNative));
    public static bool ON_BinaryArchive_WriteArray_MaterialRef(ON_BinaryArchive* a, MaterialRefNative* b) => Archive.WriteArray(a, b, typeof(MaterialRefNative));
    public static bool ON_BinaryArchive_WriteArray_MappingChannel(ON_BinaryArchive* a, NativeMappingChannelArray* b) => Archive.WriteArray(a, b, typeof(NativeMappingChannelArray));
    public static bool ON_BinaryArchive_WriteArray_LinetypeSegment(ON_BinaryArchive* a, NativeLinetypeSegmentArray* b) => Archive.WriteArray(a, b, typeof(NativeLinetypeSegmentArray));
    public static bool ON_BinaryArchive_WriteArray_SurfaceCurvature(ON_BinaryArchive* a, NativeSurfaceCurvatureArray* b) => Archive.WriteArray(a, b, typeof(NativeSurfaceCurvatureArray));
    public static bool ON_BinaryArchive_WriteArray_UuidIndex(ON_BinaryArchive* a, NativeUuidIndexArray* b) => Archive.WriteArray(a, b, typeof(NativeUuidIndexArray));
    public static bool ON_BinaryArchive_WriteArray_Xform(ON_BinaryArchive* a, NativeXformArray* b) => Archive.WriteArray(a, b, typeof(NativeXformArray));
    public static bool ON_BinaryArchive_WriteArray_3fVector(ON_BinaryArchive* a, NativeVector3fArray* b) => Archive.WriteArray(a, b, typeof(NativeVector3fArray));
    public static bool ON_BinaryArchive_WriteArray_2fVector(ON_BinaryArchive* a, NativeVector2fArray* b) => Archive.WriteArray(a, b, typeof(NativeVector2fArray));
    public static bool ON_BinaryArchive_WriteArray_4fPoint(ON_BinaryArchive* a, NativePoint4fArray* b) => Archive.WriteArray(a, b, typeof(NativePoint4fArray));
    public static bool ON_BinaryArchive_WriteArray_3fPoint(ON_BinaryArchive* a, NativePoint3fArray* b) => Archive.WriteArray(a, b, typeof(NativePoint3fArray));
    public static bool ON_BinaryArchive_WriteArray_2fPoint(ON_BinaryArchive* a, NativePoint2fArray* b) => Archive.WriteArray(a, b, typeof(NativePoint2fArray));
    public static bool ON_BinaryArchive_WriteArray_3dVector(ON_BinaryArchive* a, NativeVector3dArray* b) => Archive.WriteArray(a, b, typeof(NativeVector3dArray));
    public static bool ON_BinaryArchive_WriteArray_2dVector(ON_BinaryArchive* a, NativeVector2dArray* b) => Archive.WriteArray(a, b, typeof(NativeVector2dArray));
    public static bool ON_BinaryArchive_WriteArray_4dPoint(ON_BinaryArchive* a, NativeOn4dPointArray* b) => Archive.WriteArray(a, b, typeof(NativeOn4dPointArray));
    public static bool ON_BinaryArchive_WriteArray_3dPoint(ON_BinaryArchive* a, NativeArrayOn3dPoint* b) => Archive.WriteArray(a, b, typeof(NativeArrayOn3dPoint));
    public static bool ON_BinaryArchive_WriteArray_2dPoint(ON_BinaryArchive* a, NativeOn2dPointArray* b) => Archive.WriteArray(a, b, typeof(NativeOn2dPointArray));
    public static bool ON_BinaryArchive_WriteArray_Color(ON_BinaryArchive* a, NativeColorArray* b) => Archive.WriteArray(a, b, typeof(NativeColorArray));
    public static int ON_BinaryArchive_ReadObject(ON_BinaryArchive* a, ON_Object* b) => Archive.ReadObject(a, b);
    public static bool ON_BinaryArchive_WriteObject(ON_BinaryArchive* a, ON_Object* b) => Archive.WriteObject(a, b);
    public static bool ON_BinaryArchive_EnableSave3dmRenderMeshes(ON_BinaryArchive* a, int b) => Archive.Enable(a, 1, b);
    public static bool ON_BinaryArchive_Save3dmRenderMeshes(ON_BinaryArchive* a) => Archive.Enable(a, 1, -1);
    public static bool ON_BinaryArchive_EnableSave3dmAnalysisMeshes(ON_BinaryArchive* a, int b) => Archive.Enable(a, 2, b);
    public static bool ON_BinaryArchive_Save3dmAnalysisMeshes(ON_BinaryArchive* a) => Archive.Enable(a, 2, -1);
    public static bool ON_BinaryArchive_EnableSaveUserData(ON_BinaryArchive* a, int b) => Archive.Enable(a, 4, b);
    public static bool ON_BinaryArchive_SaveUserData(ON_BinaryArchive* a) => Archive.Enable(a, 4, -1);
    public static bool ON_BinaryArchive_Write3dmProperties(ON_BinaryArchive* a, ON_3dmProperties* b) => Archive.WriteSection<ON_3dmProperties>(a, Archive.Properties, b);
    public static bool ON_BinaryArchive_Read3dmProperties(ON_BinaryArchive* a, ON_3dmProperties* b) => Archive.ReadSection<ON_3dmProperties>(a, Archive.Properties, b);
    public static bool ON_BinaryArchive_Write3dmSettings(ON_BinaryArchive* a, ON_3dmSettings* b) => Archive.WriteSection<ON_3dmSettings>(a, Archive.Settings, b);
    public static bool ON_BinaryArchive_Read3dmSettings(ON_BinaryArchive* a, ON_3dmSettings* b) => Archive.ReadSection<ON_3dmSettings>(a, Archive.Settings, b);
    public static bool ON_BinaryArchive_BeginWrite3dmBitmapTable(ON_BinaryArchive* a) => Archive.BeginWriteTable(a, Model3dm.T.Bitmap);
    public static bool ON_BinaryArchive_Write3dmBitmap(ON_BinaryArchive* a, ON_Bitmap* b) => Archive.WriteRecord(a, Model3dm.T.Bitmap, b);
    public static bool ON_BinaryArchive_EndWrite3dmBitmapTable(ON_BinaryArchive* a) => Archive.EndWriteTable(a, Model3dm.T.Bitmap);
    public static bool ON_BinaryArchive_BeginRead3dmBitmapTable(ON_BinaryArchive* a) => Archive.BeginReadTable(a, Model3dm.T.Bitmap);
    public static bool ON_BinaryArchive_EndRead3dmBitmapTable(ON_BinaryArchive* a) => Archive.EndReadTable(a, Model3dm.T.Bitmap);
    public static bool ON_BinaryArchive_BeginWrite3dmTextureMappingTable(ON_BinaryArchive* a) => Archive.BeginWriteTable(a, Model3dm.T.Mapping);
    public static bool ON_BinaryArchive_Write3dmTextureMapping(ON_BinaryArchive* a, ON_TextureMapping* b) => Archive.WriteRecord(a, Model3dm.T.Mapping, b);
    public static bool ON_BinaryArchive_EndWrite3dmTextureMappingTable(ON_BinaryArchive* a) => Archive.EndWriteTable(a, Model3dm.T.Mapping);
    public static bool ON_BinaryArchive_BeginRead3dmTextureMappingTable(ON_BinaryArchive* a) => Archive.BeginReadTable(a, Model3dm.T.Mapping);
    public static bool ON_BinaryArchive_EndRead3dmTextureMappingTable(ON_BinaryArchive* a) => Archive.EndReadTable(a, Model3dm.T.Mapping);
    public static bool ON_BinaryArchive_BeginWrite3dmMaterialTable(ON_BinaryArchive* a) => Archive.BeginWriteTable(a, Model3dm.T.Material);
    public static bool ON_BinaryArchive_Write3dmMaterial(ON_BinaryArchive* a, ON_Material* b) => Archive.WriteRecord(a, Model3dm.T.Material, b);
    public static bool ON_BinaryArchive_EndWrite3dmMaterialTable(ON_BinaryArchive* a) => Archive.EndWriteTable(a, Model3dm.T.Material);
    public static bool ON_BinaryArchive_BeginRead3dmMaterialTable(ON_BinaryArchive* a) => Archive.BeginReadTable(a, Model3dm.T.Material);
    public static bool ON_BinaryArchive_EndRead3dmMaterialTable(ON_BinaryArchive* a) => Archive.EndReadTable(a, Model3dm.T.Material);
    public static bool ON_BinaryArchive_BeginWrite3dmLinetypeTable(ON_BinaryArchive* a) => Archive.BeginWriteTable(a, Model3dm.T.Linetype);
    public static bool ON_BinaryArchive_Write3dmLinetype(ON_BinaryArchive* a, ON_Linetype* b) => Archive.WriteRecord(a, Model3dm.T.Linetype, b);
    public static bool ON_BinaryArchive_EndWrite3dmLinetypeTable(ON_BinaryArchive* a) => Archive.EndWriteTable(a, Model3dm.T.Linetype);
    public static bool ON_BinaryArchive_BeginRead3dmLinetypeTable(ON_BinaryArchive* a) => Archive.BeginReadTable(a, Model3dm.T.Linetype);
    public static bool ON_BinaryArchive_EndRead3dmLinetypeTable(ON_BinaryArchive* a) => Archive.EndReadTable(a, Model3dm.T.Linetype);
    public static bool ON_BinaryArchive_BeginWrite3dmLayerTable(ON_BinaryArchive* a) => Archive.BeginWriteTable(a, Model3dm.T.Layer);
    public static bool ON_BinaryArchive_Write3dmLayer(ON_BinaryArchive* a, ON_Layer* b) => Archive.WriteRecord(a, Model3dm.T.Layer, b);
    public static bool ON_BinaryArchive_EndWrite3dmLayerTable(ON_BinaryArchive* a) => Archive.EndWriteTable(a, Model3dm.T.Layer);
    public static bool ON_BinaryArchive_BeginRead3dmLayerTable(ON_BinaryArchive* a) => Archive.BeginReadTable(a, Model3dm.T.Layer);
    public static bool ON_BinaryArchive_EndRead3dmLayerTable(ON_BinaryArchive* a) => Archive.EndReadTable(a, Model3dm.T.Layer);
    public static bool ON_BinaryArchive_BeginWrite3dmGroupTable(ON_BinaryArchive* a) => Archive.BeginWriteTable(a, Model3dm.T.Group);
    public static bool ON_BinaryArchive_Write3dmGroup(ON_BinaryArchive* a, ON_Group* b) => Archive.WriteRecord(a, Model3dm.T.Group, b);
    public static bool ON_BinaryArchive_EndWrite3dmGroupTable(ON_BinaryArchive* a) => Archive.EndWriteTable(a, Model3dm.T.Group);
    public static bool ON_BinaryArchive_BeginRead3dmGroupTable(ON_BinaryArchive* a) => Archive.BeginReadTable(a, Model3dm.T.Group);
    public static bool ON_BinaryArchive_EndRead3dmGroupTable(ON_BinaryArchive* a) => Archive.EndReadTable(a, Model3dm.T.Group);
    public static bool ON_BinaryArchive_BeginWrite3dmFontTable(ON_BinaryArchive* a) => Archive.BeginWriteTable(a, Model3dm.T.Font);
    public static bool ON_BinaryArchive_Write3dmFont(ON_BinaryArchive* a, ON_Font* b) => Archive.WriteRecord(a, Model3dm.T.Font, b);
    public static bool ON_BinaryArchive_EndWrite3dmFontTable(ON_BinaryArchive* a) => Archive.EndWriteTable(a, Model3dm.T.Font);
    public static bool ON_BinaryArchive_BeginRead3dmFontTable(ON_BinaryArchive* a) => Archive.BeginReadTable(a, Model3dm.T.Font);
    public static bool ON_BinaryArchive_EndRead3dmFontTable(ON_BinaryArchive* a) => Archive.EndReadTable(a, Model3dm.T.Font);
    public static bool ON_BinaryArchive_BeginWrite3dmDimStyleTable(ON_BinaryArchive* a) => Archive.BeginWriteTable(a, Model3dm.T.DimStyle);
    public static bool ON_BinaryArchive_Write3dmDimStyle(ON_BinaryArchive* a, ON_DimStyle* b) => Archive.WriteRecord(a, Model3dm.T.DimStyle, b);
    public static bool ON_BinaryArchive_EndWrite3dmDimStyleTable(ON_BinaryArchive* a) => Archive.EndWriteTable(a, Model3dm.T.DimStyle);
    public static bool ON_BinaryArchive_BeginRead3dmDimStyleTable(ON_BinaryArchive* a) => Archive.BeginReadTable(a, Model3dm.T.DimStyle);
    public static bool ON_BinaryArchive_EndRead3dmDimStyleTable(ON_BinaryArchive* a) => Archive.EndReadTable(a, Model3dm.T.DimStyle);
    public static bool ON_BinaryArchive_BeginWrite3dmLightTable(ON_BinaryArchive* a) => Archive.BeginWriteTable(a, Model3dm.T.Light);
    /// <summary>
    /// The attributes argument is ignored here, so only the light goes into the record; openNURBS
    /// writes the light's object attributes along with it.
    /// </summary>
    public static bool ON_BinaryArchive_Write3dmLight(ON_BinaryArchive* a, ON_Light* b, ON_3dmObjectAttributes* c) => Archive.WriteRecord(a, Model3dm.T.Light, b);
    public static bool ON_BinaryArchive_EndWrite3dmLightTable(ON_BinaryArchive* a) => Archive.EndWriteTable(a, Model3dm.T.Light);
    public static bool ON_BinaryArchive_BeginRead3dmLightTable(ON_BinaryArchive* a) => Archive.BeginReadTable(a, Model3dm.T.Light);
    public static bool ON_BinaryArchive_EndRead3dmLightTable(ON_BinaryArchive* a) => Archive.EndReadTable(a, Model3dm.T.Light);
    public static bool ON_BinaryArchive_BeginWrite3dmHatchPatternTable(ON_BinaryArchive* a) => Archive.BeginWriteTable(a, Model3dm.T.HatchPattern);
    public static bool ON_BinaryArchive_Write3dmHatchPattern(ON_BinaryArchive* a, ON_HatchPattern* b) => Archive.WriteRecord(a, Model3dm.T.HatchPattern, b);
    public static bool ON_BinaryArchive_EndWrite3dmHatchPatternTable(ON_BinaryArchive* a) => Archive.EndWriteTable(a, Model3dm.T.HatchPattern);
    public static bool ON_BinaryArchive_BeginRead3dmHatchPatternTable(ON_BinaryArchive* a) => Archive.BeginReadTable(a, Model3dm.T.HatchPattern);
    public static bool ON_BinaryArchive_EndRead3dmHatchPatternTable(ON_BinaryArchive* a) => Archive.EndReadTable(a, Model3dm.T.HatchPattern);
    public static bool ON_BinaryArchive_BeginWrite3dmInstanceDefinitionTable(ON_BinaryArchive* a) => Archive.BeginWriteTable(a, Model3dm.T.IDef);
    public static bool ON_BinaryArchive_Write3dmInstanceDefinition(ON_BinaryArchive* a, ON_InstanceDefinition* b) => Archive.WriteRecord(a, Model3dm.T.IDef, b);
    public static bool ON_BinaryArchive_EndWrite3dmInstanceDefinitionTable(ON_BinaryArchive* a) => Archive.EndWriteTable(a, Model3dm.T.IDef);
    public static bool ON_BinaryArchive_BeginRead3dmInstanceDefinitionTable(ON_BinaryArchive* a) => Archive.BeginReadTable(a, Model3dm.T.IDef);
    public static bool ON_BinaryArchive_EndRead3dmInstanceDefinitionTable(ON_BinaryArchive* a) => Archive.EndReadTable(a, Model3dm.T.IDef);
    public static bool ON_BinaryArchive_BeginWrite3dmObjectTable(ON_BinaryArchive* a) => Archive.BeginWriteTable(a, Model3dm.T.Object);
    /// <summary>
    /// The attributes argument is ignored here, so only the object goes into the record; openNURBS
    /// writes the object's attributes after the object in the same record.
    /// </summary>
    public static bool ON_BinaryArchive_Write3dmObject(ON_BinaryArchive* a, ON_Object* b, ON_3dmObjectAttributes* c) => Archive.WriteRecord(a, Model3dm.T.Object, b);
    public static bool ON_BinaryArchive_EndWrite3dmObjectTable(ON_BinaryArchive* a) => Archive.EndWriteTable(a, Model3dm.T.Object);
    public static bool ON_BinaryArchive_BeginRead3dmObjectTable(ON_BinaryArchive* a) => Archive.BeginReadTable(a, Model3dm.T.Object);
    public static bool ON_BinaryArchive_EndRead3dmObjectTable(ON_BinaryArchive* a) => Archive.EndReadTable(a, Model3dm.T.Object);
    public static bool ON_BinaryArchive_BeginWrite3dmHistoryRecordTable(ON_BinaryArchive* a) => Archive.BeginWriteTable(a, Model3dm.T.HistoryRecord);
    public static bool ON_BinaryArchive_Write3dmHistoryRecord(ON_BinaryArchive* a, ON_HistoryRecord* b) => Archive.WriteRecord(a, Model3dm.T.HistoryRecord, b);
    public static bool ON_BinaryArchive_EndWrite3dmHistoryRecordTable(ON_BinaryArchive* a) => Archive.EndWriteTable(a, Model3dm.T.HistoryRecord);
    public static bool ON_BinaryArchive_BeginRead3dmHistoryRecordTable(ON_BinaryArchive* a) => Archive.BeginReadTable(a, Model3dm.T.HistoryRecord);
    public static bool ON_BinaryArchive_EndRead3dmHistoryRecordTable(ON_BinaryArchive* a) => Archive.EndReadTable(a, Model3dm.T.HistoryRecord);
    public static bool ON_BinaryArchive_Write3dmAnonymousUserTable(ON_BinaryArchive* a, ON_3dmGoo* b) => Archive.WriteGoo(a, b);
    public static bool ON_BinaryArchive_EndWrite3dmUserTable(ON_BinaryArchive* a) => Archive.EndWriteChunk(a);
    public static bool ON_BinaryArchive_Read3dmAnonymousUserTable(ON_BinaryArchive* a, ON_3dmGoo* b) => Archive.ReadGoo(a, b);
    public static bool ON_BinaryArchive_EndRead3dmUserTable(ON_BinaryArchive* a) => Archive.EndReadChunk(a);
    public static bool ON_BinaryArchive_Write3dmEndMark(ON_BinaryArchive* a) => Archive.WriteEndMark(a);
    public static bool ON_BinaryArchive_BeginWrite3dmChunk_with_major_minor_version(ON_BinaryArchive* a, uint b, int c, int d) => Archive.BeginWriteChunk(a, b, c, d);
    public static bool ON_BinaryArchive_BeginWrite3dmChunk_with_value(ON_BinaryArchive* a, uint b, int c) => Archive.BeginWriteChunk(a, b, (long)c);
    public static bool ON_BinaryArchive_EndWrite3dmChunk(ON_BinaryArchive* a) => Archive.EndWriteChunk(a);
    public static bool ON_BinaryArchive_Write3dmGoo(ON_BinaryArchive* a, ON_3dmGoo* b) => Archive.WriteGoo(a, b);
    public static bool ON_BinaryArchive_EndRead3dmChunk(ON_BinaryArchive* a) => Archive.EndReadChunk(a);
    public static bool ON_BinaryArchive_EndWriteDictionary(ON_BinaryArchive* a) => Archive.EndWriteChunk(a);
    public static bool ON_BinaryArchive_EndWriteDictionaryEntry(ON_BinaryArchive* a) => Archive.EndWriteChunk(a);
    public static bool ON_BinaryArchive_EndReadDictionary(ON_BinaryArchive* a) => Archive.EndReadChunk(a);
    public static bool ON_BinaryArchive_EndReadDictionaryEntry(ON_BinaryArchive* a) => Archive.EndReadChunk(a);
    public static bool ON_BinaryArchive_Read3dmGoo(ON_BinaryArchive* a, ON_3dmGoo* b) => Archive.ReadGoo(a, b);
    public static bool ON_BinaryArchive_Seek3dmChunkFromStart(ON_BinaryArchive* a, uint b) => Archive.SeekChunk(a, b, true);
    public static bool ON_BinaryArchive_Seek3dmChunkFromCurrentPosition(ON_BinaryArchive* a, uint b) => Archive.SeekChunk(a, b, false);
    public static bool ON_BinaryArchive_Write3dmChunkVersion(ON_BinaryArchive* a, int b, int c) => Archive.WriteChunkVersion(a, b, c);
    public static int ON_BinaryArchive_Archive3dmVersion(ON_BinaryArchive* a) => ((int*)a)[2];
    public static int ON_BinaryArchive_ArchiveOpenNURBSVersion(ON_BinaryArchive* a) => ((int*)a)[5];
    /// <summary>
    /// Always 0 in this stub, while openNURBS returns the file offset where the 3dm data began,
    /// which is not 0 when the archive sits inside a larger file.
    /// </summary>
    public static ulong ON_BinaryArchive_ArchiveStartOffset(ON_BinaryArchive* a) => 0;
    public static int ON_BinaryArchive_GetCurrentChunk(ON_BinaryArchive* a, ON_3DM_CHUNK* b) => Archive.CurrentChunk(a, b);
    public static uint ON_BinaryArchive_Dump3dmChunk(ON_BinaryArchive* a, ON_TextLog* b, int c) => Archive.DumpChunk(a, b, c);
    public static void ON_BinaryArchive_Dtor_Delete(ON_BinaryArchive* a) => Archive.Delete(a);
    public static ulong ON_BinaryArchive_CurrentPosition(ON_BinaryArchive* a) => Archive.Position(a);
    public static bool ON_BinaryArchive_AtEnd(ON_BinaryArchive* a) => Archive.AtEnd(a);
    public static ON_3dmNotes* ON_3dmNotes_New_ctor(void* a) => (ON_3dmNotes*)a;
    public static ON_3dmNotes* ON_3dmNotes_New_ctor(void* a, ON_3dmNotes* b) => Archive.New<ON_3dmNotes>(a, b);
    public static void ON_3dmNotes_Dtor_Delete(ON_3dmNotes* a) => Archive.Destroy<ON_3dmNotes>(a);
    public static void ON_3dmNotes_Default(ON_3dmNotes* a) => Settings3dm.Default<ON_3dmNotes>(a);
    public static int ON_3dmNotes_IsValid(ON_3dmNotes* a) => WString.IsEmpty(&a->m_notes) ? 0 : 1;
    public static int ON_3dmNotes_Read(ON_3dmNotes* a, ON_BinaryArchive* b) => Archive.Read<ON_3dmNotes>(a, b) ? 1 : 0;
    public static int ON_3dmNotes_Write(ON_3dmNotes* a, ON_BinaryArchive* b) => Archive.Write<ON_3dmNotes>(a, b) ? 1 : 0;
    public static void ON_3dmNotes_Dump(ON_3dmNotes* a, ON_TextLog* b) => Settings3dm.Dump(a, b);
    public static ON_UserData* ON_UserData_CreateNativeUserData(CNativeUserData* a, System.Type b, Guid c) => Refs.NewNativeUserData(a, b, c);
    public static ON_UserData* ON_UserData_New(ON_UserData* a) => Refs.NewUserData(a, "ON_UserData");
    public static ON_Object* ON_UserData_Owner(ON_UserData* a) => (ON_Object*)ONClass.UserDataOwner(a);
    public static ON_UserData* ON_UserData_Next(ON_UserData* a) => (ON_UserData*)ONClass.NextUserData(a);
    public static int ON_UserData_IsUnknownUserData(ON_UserData* a) => ONClass.Cast(a, "ON_UnknownUserData") != null ? 1 : 0;
    public static ON_MappingChannel* ON_MappingChannel_New_ConstructMappingChannel(ON_MappingChannel* a) => Refs.NewChannel(a);
    public static void ON_MappingChannel_Default(ON_MappingChannel* a) => Refs.NewChannel(a);
    public static int ON_MappingChannel_Compare(ON_MappingChannel* a, ON_MappingChannel* b) => Refs.Compare(a, b);
    public static bool ON_MappingChannel_Write(ON_MappingChannel* a, ON_BinaryArchive* b) => Archive.Write<ON_MappingChannel>(a, b);
    public static bool ON_MappingChannel_Read(ON_MappingChannel* a, ON_BinaryArchive* b) => Archive.Read<ON_MappingChannel>(a, b);
    public static bool ON_3dmObjectAttributes_FindDisplayMaterialId(ON_3dmObjectAttributes* a, Guid b, ref Guid c) { var r = new ON_DisplayMaterialRef(); if (!Components.FindRef(a, b, Guid.Empty, &r)) return false; c = *(Guid*)&r.m_display_material_id; return true; }
    public static double ON_3dmUnitsAndTolerances_UnitScale(ON_3dmUnitsAndTolerances* a, ON_3dmUnitsAndTolerances* b) => Settings3dm.UnitScale(&a->m_unit_system, &b->m_unit_system);
    public static double ON_3dmUnitsAndTolerances_UnitScale(ON_UnitSystem* a, MIROZO.OpenNURBS.OnEnumerations.unit_system b) => Settings3dm.UnitScale(a->m_unit_system, (int)b);
    public static double ON_3dmUnitsAndTolerances_UnitScale(MIROZO.OpenNURBS.OnEnumerations.unit_system a, ON_UnitSystem* b) => Settings3dm.UnitScale((int)a, b->m_unit_system);
    public static double ON_3dmUnitsAndTolerances_UnitScale(ON_UnitSystem* a, ON_UnitSystem* b) => Settings3dm.UnitScale(a, b);
    public static double ON_3dmUnitsAndTolerances_UnitScale(MIROZO.OpenNURBS.OnEnumerations.unit_system a, MIROZO.OpenNURBS.OnEnumerations.unit_system b) => Settings3dm.UnitScale((int)a, (int)b);
    public static bool ON_WriteOneObjectArchive(ON_BinaryArchive* a, int b, ON_Object* c) => Model3dm.WriteOne(a, b, c);
    public static char* ON_Font_FontName(ON_Font* a) => WString.Array(&a->m_font_name);
    public static void ON_Font_SetFontIndex(ON_Font* a, int b) => a->m_font_index = b;
    public static int ON_Font_FontIndex(ON_Font* a) => a->m_font_index;
    public static double ON_Font_LinefeedRatio(ON_Font* a) => a->m_linefeed_ratio;
    public static void ON_Font_SetLinefeedRatio(ON_Font* a, double b) => a->m_linefeed_ratio = b;
    /// <summary>
    /// Returns the same string as the font name here, while openNURBS keeps the face name in a
    /// separate field from the font name.
    /// </summary>
    public static char* ON_Font_FontFaceName(ON_Font* a) => WString.Array(&a->m_font_name);
    public static int ON_Font_FontWeight(ON_Font* a) => a->m_font_weight;
    public static void ON_Font_SetFontWeight(ON_Font* a, int b) => a->m_font_weight = b > 0 ? b : a->m_font_weight;
    public static bool ON_Font_IsItalic(ON_Font* a) => a->m_font_italic;
    public static void ON_Font_SetIsItalic(ON_Font* a, bool b) => a->m_font_italic = b;
    public static bool ON_Font_IsBold(ON_Font* a) => a->m_font_weight >= 700;
    public static void ON_Font_SetBold(ON_Font* a, bool b) => a->m_font_weight = b ? 700 : 400;
    public static void ON_Font_Defaults(ON_Font* a) { WString.Set(&a->m_font_name, "Arial"); a->m_font_weight = 400; a->m_font_italic = false; a->m_linefeed_ratio = 1.6; a->m_font_index = -1; *(Guid*)&a->m_font_id = Guid.Empty; }
    public static int ON_Font_HeightOfI(ON_Font* a) => 256;
    public static int ON_Font_HeightOfLinefeed(ON_Font* a) => (int)Math.Ceiling(a->m_linefeed_ratio * 256);
    public static double ON_Font_AscentRatio(ON_Font* a) => 1.0;
    public static ON_Font* ON_Font_Duplicate(ON_Font* a) => (ON_Font*)ONClass.Duplicate(a);
    public static void ON_Font_GetFontName(ON_Font* a, ref string b) => b = WString.Get(&a->m_font_name);
    /// <summary>
    /// Gives the font name here, like FontFaceName above, not a separately stored face name as in
    /// openNURBS.
    /// </summary>
    public static void ON_Font_GetFontFaceName(ON_Font* a, ref string b) => b = WString.Get(&a->m_font_name);
    public static void ON_Layer_Default(ON_Layer* a) { WString.Destroy(&a->m_name); for (int k = 12; k < sizeof(ON_Layer); k++) ((byte*)a)[k] = 0; Components.NewLayer(a); }
    public static ON_wString* ON_Layer_LayerName(ON_Layer* a) => &a->m_name;
    public static void ON_Layer_SetColor(ON_Layer* a, ON_Color b) => a->m_color = b;
    public static void ON_Layer_SetPlotColor(ON_Layer* a, ON_Color b) => a->m_plot_color = b;
    public static bool ON_Layer_SetLinetypeIndex(ON_Layer* a, int b) { if (b < -1) return false; a->m_linetype_index = b; return true; }
    public static int ON_Layer_LinetypeIndex(ON_Layer* a) => a->m_linetype_index;
    public static bool ON_Layer_IsVisible(ON_Layer* a) => a->m_bVisible;
    public static void ON_Layer_SetVisible(ON_Layer* a, bool b) => a->m_bVisible = b;
    public static bool ON_Layer_IsLocked(ON_Layer* a) => a->m_bLocked;
    public static void ON_Layer_SetLocked(ON_Layer* a, bool b) => a->m_bLocked = b;
    public static bool ON_Layer_IsVisibleAndNotLocked(ON_Layer* a) => a->m_bVisible && !a->m_bLocked;
    public static bool ON_Layer_IsVisibleAndLocked(ON_Layer* a) => a->m_bVisible && a->m_bLocked;
    public static bool ON_Layer_SetRenderMaterialIndex(ON_Layer* a, int b) { a->m_material_index = b; return true; }
    public static bool ON_Layer_SetIgesLevel(ON_Layer* a, int b) { a->m_iges_level = b; return true; }
    public static int ON_Layer_IgesLevel(ON_Layer* a) => a->m_iges_level;
    public static double ON_Layer_PlotWeight(ON_Layer* a) => a->m_plot_weight_mm;
    public static void ON_Layer_SetPlotWeight(ON_Layer* a, double b) => a->m_plot_weight_mm = b > 0 || b == -1 ? b : 0;
    public static ON_Layer* ON_Layer_Duplicate(ON_Layer* a) => (ON_Layer*)ONClass.Duplicate(a);
    public static void ON_Layer_Color(ON_Layer* a, ON_Color* b) => *b = a->m_color;
    public static void ON_Layer_PlotColor(ON_Layer* a, ON_Color* b) => *b = a->m_plot_color;
    public static void ON_Texture_Default(ON_Texture* a) { ONClass.Destroy(a); for (int k = 12; k < sizeof(ON_Texture); k++) ((byte*)a)[k] = 0; Components.NewTexture(a); }
    public static int ON_Texture_Compare(ON_Texture* a, ON_Texture* b) => Components.Compare(a, b);
    public static bool ON_Texture_ReverseTextureCoordinate(ON_Texture* a, int b) => Components.Uvw((double*)&a->m_uvw, b, b, -1, 1);
    public static bool ON_Texture_SwapTextureCoordinate(ON_Texture* a, int b, int c) => Components.Swap((double*)&a->m_uvw, b, c);
    public static bool ON_Texture_TileTextureCoordinate(ON_Texture* a, int b, double c, double d) => Components.Uvw((double*)&a->m_uvw, b, b, c, d);
    public static MIROZO.OpenNURBS.IOnTexture.TYPE ON_Texture_TypeFromInt(int a) => (MIROZO.OpenNURBS.IOnTexture.TYPE)a;
    public static MIROZO.OpenNURBS.IOnTexture.MODE ON_Texture_ModeFromInt(int a) => (MIROZO.OpenNURBS.IOnTexture.MODE)a;
    public static MIROZO.OpenNURBS.IOnTexture.FILTER ON_Texture_FilterFromInt(int a) => (MIROZO.OpenNURBS.IOnTexture.FILTER)a;
    public static MIROZO.OpenNURBS.IOnTexture.WRAP ON_Texture_WrapFromInt(int a) => (MIROZO.OpenNURBS.IOnTexture.WRAP)a;
    public static ON_Texture* ON_Texture_Duplicate(ON_Texture* a) => (ON_Texture*)ONClass.Duplicate(a);
    public static bool ON_Texture_IsTiled(ON_Texture* a, int b, ref double c, ref double d) { double* m = (double*)&a->m_uvw + 4 * b; if (b < 0 || b > 2) return false; c = m[b]; d = m[3]; for (int j = 0; j < 3; j++) if (j != b && m[j] != 0) return false; return true; }
    public static ON_3dmProperties* ONX_Model_get_m_properties(ONX_Model* a) => Model3dm.Properties(a);
    public static void ONX_Model_set_m_properties(ONX_Model* a, ON_3dmProperties* b) => Model3dm.SetProperties(a, b);
    public static ON_3dmSettings* ONX_Model_get_m_settings(ONX_Model* a) => Model3dm.Settings(a);
    public static void ONX_Model_set_m_settings(ONX_Model* a, ON_3dmSettings* b) => Archive.Copy<ON_3dmSettings>(Model3dm.Settings(a), b);
    public static void ONX_Model_MappingTable_op_assign(IntPtr a, IntPtr b) => Model3dm.AssignTable((void*)a, Model3dm.T.Mapping, (void*)b);
    public static void ONX_Model_MaterialTable_op_assign(IntPtr a, IntPtr b) => Model3dm.AssignTable((void*)a, Model3dm.T.Material, (void*)b);
    public static void ONX_Model_LinetypeTable_op_assign(IntPtr a, IntPtr b) => Model3dm.AssignTable((void*)a, Model3dm.T.Linetype, (void*)b);
    public static void ONX_Model_LayerTable_op_assign(IntPtr a, IntPtr b) => Model3dm.AssignTable((void*)a, Model3dm.T.Layer, (void*)b);
    public static void ONX_Model_GroupTable_op_assign(IntPtr a, IntPtr b) => Model3dm.AssignTable((void*)a, Model3dm.T.Group, (void*)b);
    public static void ONX_Model_FontTable_op_assign(IntPtr a, IntPtr b) => Model3dm.AssignTable((void*)a, Model3dm.T.Font, (void*)b);
    public static void ONX_Model_DimStyleTable_op_assign(IntPtr a, IntPtr b) => Model3dm.AssignTable((void*)a, Model3dm.T.DimStyle, (void*)b);
    public static void ONX_Model_set_m_light_table(ONX_Model* a, IntPtr b) => Model3dm.AssignTable(Model3dm.Table(a, Model3dm.T.Light), Model3dm.T.Light, (void*)b);
    public static void ONX_Model_HatchPatternTable_op_assign(IntPtr a, IntPtr b) => Model3dm.AssignTable((void*)a, Model3dm.T.HatchPattern, (void*)b);
    public static void ONX_Model_IDefTable_op_assign(IntPtr a, IntPtr b) => Model3dm.AssignTable((void*)a, Model3dm.T.IDef, (void*)b);
    public static void ONX_Model_set_m_object_table(ONX_Model* a, IntPtr b) => Model3dm.AssignTable(Model3dm.Table(a, Model3dm.T.Object), Model3dm.T.Object, (void*)b);
    public static void ONX_Model_GetRenderMaterial(ONX_Model* a, int b, ON_Material* c) => Model3dm.GetRenderMaterial(a, b, c);
    public static void ONX_Model_GetRenderMaterial(ONX_Model* a, ON_3dmObjectAttributes* b, ON_Material* c) => Model3dm.GetRenderMaterial(a, Model3dm.MaterialIndex(a, (byte*)b), c);
    public static void ONX_Model_GetLinetype(ONX_Model* a, int b, ON_Linetype* c) => Model3dm.GetLinetype(a, b, c);
    public static void ONX_Model_GetLinetype(ONX_Model* a, ON_3dmObjectAttributes* b, ON_Linetype* c) => Model3dm.GetLinetype(a, Model3dm.LinetypeIndex(a, (byte*)b), c);
    public static void ONX_Model_Dump(ONX_Model* a, ON_TextLog* b) => Model3dm.Dump(a, b, true);
    public static void ONX_Model_DumpSummary(ONX_Model* a, ON_TextLog* b) => Model3dm.Dump(a, b, false);
    public static void ONX_Model_DumpBitmapTable(ONX_Model* a, ON_TextLog* b) => Model3dm.DumpTable(a, Model3dm.T.Bitmap, b);
    public static void ONX_Model_DumpTextureMappingTable(ONX_Model* a, ON_TextLog* b) => Model3dm.DumpTable(a, Model3dm.T.Mapping, b);
    public static void ONX_Model_DumpMaterialTable(ONX_Model* a, ON_TextLog* b) => Model3dm.DumpTable(a, Model3dm.T.Material, b);
    public static void ONX_Model_DumpLinetypeTable(ONX_Model* a, ON_TextLog* b) => Model3dm.DumpTable(a, Model3dm.T.Linetype, b);
    public static void ONX_Model_DumpLayerTable(ONX_Model* a, ON_TextLog* b) => Model3dm.DumpTable(a, Model3dm.T.Layer, b);
    public static void ONX_Model_DumpLightTable(ONX_Model* a, ON_TextLog* b) => Model3dm.DumpTable(a, Model3dm.T.Light, b);
    public static void ONX_Model_DumpGroupTable(ONX_Model* a, ON_TextLog* b) => Model3dm.DumpTable(a, Model3dm.T.Group, b);
    public static void ONX_Model_DumpFontTable(ONX_Model* a, ON_TextLog* b) => Model3dm.DumpTable(a, Model3dm.T.Font, b);
    public static void ONX_Model_DumpDimStyleTable(ONX_Model* a, ON_TextLog* b) => Model3dm.DumpTable(a, Model3dm.T.DimStyle, b);
    public static void ONX_Model_DumpHatchPatternTable(ONX_Model* a, ON_TextLog* b) => Model3dm.DumpTable(a, Model3dm.T.HatchPattern, b);
    public static void ONX_Model_DumpIDefTable(ONX_Model* a, ON_TextLog* b) => Model3dm.DumpTable(a, Model3dm.T.IDef, b);
    public static void ONX_Model_DumpObjectTable(ONX_Model* a, ON_TextLog* b) => Model3dm.DumpTable(a, Model3dm.T.Object, b);
    public static void ONX_Model_DumpHistoryRecordTable(ONX_Model* a, ON_TextLog* b) => Model3dm.DumpTable(a, Model3dm.T.HistoryRecord, b);
    public static void ONX_Model_DumpUserDataTable(ONX_Model* a, ON_TextLog* b) => Model3dm.DumpTable(a, Model3dm.T.UserData, b);
    /// <summary>
    /// Does nothing in this stub, while openNURBS clears the model's cached lookup tables here.
    /// </summary>
    public static void ONX_Model_DestroyCache(ONX_Model* a) { }
    public static void ON_EmbeddedBitmap_EmergencyDestroy(ON_EmbeddedBitmap* a) { *(int*)((byte*)a + 40) = 0; a->m_sizeof_buffer = a->m_free_buffer = 0; }
    public static void ON_EmbeddedBitmap_Destroy(ON_EmbeddedBitmap* a) => Refs.DestroyBuffer(a);
    public static void ON_EmbeddedBitmap_Create(ON_EmbeddedBitmap* a, int b) => Refs.CreateBuffer(a, b);
    public static ON_EmbeddedBitmap* ON_EmbeddedBitmap_Duplicate(ON_EmbeddedBitmap* a) => (ON_EmbeddedBitmap*)ONClass.Duplicate(a);
    public static ON_UnitSystem* ON_UnitSystem_New(ON_UnitSystem* a) { Settings3dm.Default<ON_UnitSystem>(a); a->m_unit_system = 2; a->m_custom_unit_scale = 1; return a; }
    public static ON_UnitSystem* ON_UnitSystem_New(ON_UnitSystem* a, MIROZO.OpenNURBS.OnEnumerations.unit_system b) { ON_UnitSystem_New(a); a->m_unit_system = (int)b; return a; }
    public static void ON_UnitSystem_Dtor(ON_UnitSystem* a) => Archive.Destroy<ON_UnitSystem>(a);
    public static bool ON_UnitSystem_IsValid(ON_UnitSystem* a) => a->m_unit_system >= 0 && a->m_unit_system <= 25 && (a->m_unit_system != 11 || a->m_custom_unit_scale > 0);
    public static void ON_UnitSystem_Default(ON_UnitSystem* a) => ON_UnitSystem_New(a);
    public static bool ON_UnitSystem_Read(ON_UnitSystem* a, ON_BinaryArchive* b) => Archive.Read<ON_UnitSystem>(a, b);
    public static bool ON_UnitSystem_Write(ON_UnitSystem* a, ON_BinaryArchive* b) => Archive.Write<ON_UnitSystem>(a, b);
    public static void ON_UnitSystem_Dump(ON_UnitSystem* a, ON_TextLog* b) => TextLog.Print(b, $"Unit system: {(MIROZO.OpenNURBS.OnEnumerations.unit_system)a->m_unit_system}" + (a->m_unit_system == 11 ? $" ({WString.Get(&a->m_custom_unit_name)}, {TextLog.G(a->m_custom_unit_scale)} per meter)" : "") + "\n");
    public static void ON_Light_op_Assign(ON_Light* a, ON_Light* b) => Model3dm.Assign(a, b, sizeof(ON_Light));
    public static void ON_DimStyle_EmergencyDestroy(ON_DimStyle* a) { foreach (int o in new[] { 12, 160, 164, 168, 172 }) *(int*)((byte*)a + o) = 0; }
    public static char* ON_DimStyle_Name(ON_DimStyle* a) => WString.Array(&a->m_dimstyle_name);
    public static void ON_DimStyle_SetIndex(ON_DimStyle* a, int b) => a->m_dimstyle_index = b;
    public static int ON_DimStyle_Index(ON_DimStyle* a) => a->m_dimstyle_index;
    public static void ON_DimStyle_SetDefaults(ON_DimStyle* a) => Components.DimStyleDefaults(a);
    public static double ON_DimStyle_ExtExtension(ON_DimStyle* a) => a->m_extextension;
    public static void ON_DimStyle_SetExtExtension(ON_DimStyle* a, double b) { a->m_extextension = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_extextension, true); }
    public static double ON_DimStyle_ExtOffset(ON_DimStyle* a) => a->m_extoffset;
    public static void ON_DimStyle_SetExtOffset(ON_DimStyle* a, double b) { a->m_extoffset = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_extoffset, true); }
    public static double ON_DimStyle_ArrowSize(ON_DimStyle* a) => a->m_arrowsize;
    public static void ON_DimStyle_SetArrowSize(ON_DimStyle* a, double b) { a->m_arrowsize = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_arrowsize, true); }
    public static double ON_DimStyle_LeaderArrowSize(ON_DimStyle* a) => a->m_leaderarrowsize;
    public static void ON_DimStyle_SetLeaderArrowSize(ON_DimStyle* a, double b) { a->m_leaderarrowsize = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_leaderarrowsize, true); }
    public static double ON_DimStyle_CenterMark(ON_DimStyle* a) => a->m_centermark;
    public static void ON_DimStyle_SetCenterMark(ON_DimStyle* a, double b) { a->m_centermark = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_centermark, true); }
    public static int ON_DimStyle_TextAlignment(ON_DimStyle* a) => a->m_textalign;
    public static void ON_DimStyle_SetTextAlignment(ON_DimStyle* a, MIROZO.OpenNURBS.OnEnumerations.eTextDisplayMode b) { a->m_textalign = (int)b; Components.Valid(a, (int)ON_DimStyle.eField.fn_textalign, true); }
    public static int ON_DimStyle_ArrowType(ON_DimStyle* a) => a->m_arrowtype;
    public static void ON_DimStyle_SetArrowType(ON_DimStyle* a, ON_DimStyle.eArrowType b) { a->m_arrowtype = (int)b; Components.Valid(a, (int)ON_DimStyle.eField.fn_arrowtype, true); }
    public static int ON_DimStyle_LeaderArrowType(ON_DimStyle* a) => a->m_leaderarrowtype;
    public static void ON_DimStyle_SetLeaderArrowType(ON_DimStyle* a, ON_DimStyle.eArrowType b) { a->m_leaderarrowtype = (int)b; Components.Valid(a, (int)ON_DimStyle.eField.fn_leaderarrowtype, true); }
    public static int ON_DimStyle_AngularUnits(ON_DimStyle* a) => a->m_angularunits;
    public static void ON_DimStyle_SetAngularUnits(ON_DimStyle* a, int b) { a->m_angularunits = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_angularunits, true); }
    public static int ON_DimStyle_LengthFormat(ON_DimStyle* a) => a->m_lengthformat;
    public static void ON_DimStyle_SetLengthFormat(ON_DimStyle* a, int b) { a->m_lengthformat = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_lengthformat, true); }
    public static int ON_DimStyle_AngleFormat(ON_DimStyle* a) => a->m_angleformat;
    public static void ON_DimStyle_SetAngleFormat(ON_DimStyle* a, int b) { a->m_angleformat = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_angleformat, true); }
    public static int ON_DimStyle_LengthResolution(ON_DimStyle* a) => a->m_lengthresolution;
    public static void ON_DimStyle_SetLengthResolution(ON_DimStyle* a, int b) { a->m_lengthresolution = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_lengthresolution, true); }
    public static int ON_DimStyle_AngleResolution(ON_DimStyle* a) => a->m_angleresolution;
    public static void ON_DimStyle_SetAngleResolution(ON_DimStyle* a, int b) { a->m_angleresolution = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_angleresolution, true); }
    public static int ON_DimStyle_FontIndex(ON_DimStyle* a) => a->m_fontindex;
    public static double ON_DimStyle_TextGap(ON_DimStyle* a) => a->m_textgap;
    public static void ON_DimStyle_SetTextGap(ON_DimStyle* a, double b) { a->m_textgap = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_textgap, true); }
    public static double ON_DimStyle_TextHeight(ON_DimStyle* a) => a->m_textheight;
    public static void ON_DimStyle_SetTextHeight(ON_DimStyle* a, double b) { a->m_textheight = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_textheight, true); }
    public static double ON_DimStyle_LengthFactor(ON_DimStyle* a) => a->m_lengthfactor;
    public static void ON_DimStyle_SetLengthactor(ON_DimStyle* a, double b) { a->m_lengthfactor = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_lengthfactor, true); }
    public static bool ON_DimStyle_Alternate(ON_DimStyle* a) => a->m_bAlternate;
    public static void ON_DimStyle_SetAlternate(ON_DimStyle* a, bool b) { a->m_bAlternate = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_bAlternate, true); }
    public static double ON_DimStyle_AlternateLengthFactor(ON_DimStyle* a) => a->m_alternate_lengthfactor;
    public static void ON_DimStyle_SetAlternateLengthactor(ON_DimStyle* a, double b) { a->m_alternate_lengthfactor = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_alternate_lengthfactor, true); }
    public static int ON_DimStyle_AlternateLengthFormat(ON_DimStyle* a) => a->m_alternate_lengthformat;
    public static void ON_DimStyle_SetAlternateLengthFormat(ON_DimStyle* a, int b) { a->m_alternate_lengthformat = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_alternate_lengthformat, true); }
    public static int ON_DimStyle_AlternateLengthResolution(ON_DimStyle* a) => a->m_alternate_lengthresolution;
    public static void ON_DimStyle_SetAlternateLengthResolution(ON_DimStyle* a, int b) { a->m_alternate_lengthresolution = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_alternate_lengthresolution, true); }
    public static int ON_DimStyle_AlternateAngleFormat(ON_DimStyle* a) => a->m_alternate_angleformat;
    public static void ON_DimStyle_SetAlternateAngleFormat(ON_DimStyle* a, int b) { a->m_alternate_angleformat = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_alternate_angleformat, true); }
    public static int ON_DimStyle_AlternateAngleResolution(ON_DimStyle* a) => a->m_alternate_angleresolution;
    public static void ON_DimStyle_SetAlternateAngleResolution(ON_DimStyle* a, int b) { a->m_alternate_angleresolution = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_alternate_angleresolution, true); }
    public static char* ON_DimStyle_Prefix(ON_DimStyle* a) => WString.Array(&a->m_prefix);
    public static char* ON_DimStyle_Suffix(ON_DimStyle* a) => WString.Array(&a->m_suffix);
    public static char* ON_DimStyle_AlternatePrefix(ON_DimStyle* a) => WString.Array(&a->m_alternate_prefix);
    public static char* ON_DimStyle_AlternateSuffix(ON_DimStyle* a) => WString.Array(&a->m_alternate_suffix);
    public static bool ON_DimStyle_SuppressExtension1(ON_DimStyle* a) => a->m_bSuppressExtension1;
    public static void ON_DimStyle_SetSuppressExtension1(ON_DimStyle* a, bool b) { a->m_bSuppressExtension1 = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_suppressextension1, true); }
    public static bool ON_DimStyle_SuppressExtension2(ON_DimStyle* a) => a->m_bSuppressExtension2;
    public static void ON_DimStyle_SetSuppressExtension2(ON_DimStyle* a, bool b) { a->m_bSuppressExtension2 = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_suppressextension2, true); }
    public static void ON_DimStyle_Composite(ON_DimStyle* a, ON_DimStyle* b) => Components.Composite(a, b);
    public static void ON_DimStyle_InvalidateField(ON_DimStyle* a, ON_DimStyle.eField b) => Components.Valid(a, (int)b, false);
    public static void ON_DimStyle_InvalidateAllFields(ON_DimStyle* a) => a->m_valid = 0;
    public static void ON_DimStyle_ValidateField(ON_DimStyle* a, ON_DimStyle.eField b) => Components.Valid(a, (int)b, true);
    public static bool ON_DimStyle_IsFieldValid(ON_DimStyle* a, ON_DimStyle.eField b) => (a->m_valid >> (int)b & 1) != 0;
    public static double ON_DimStyle_DimExtension(ON_DimStyle* a) => a->m_dimextension;
    public static void ON_DimStyle_SetDimExtension(ON_DimStyle* a, double b) { a->m_dimextension = b; Components.Valid(a, (int)ON_DimStyle.eField.fn_dimextension, true); }
    public static ON_DimStyle* ON_DimStyle_Duplicate(ON_DimStyle* a) => (ON_DimStyle*)ONClass.Duplicate(a);
    public static void ON_DimStyle_GetName(ON_DimStyle* a, ref string b) => b = WString.Get(&a->m_dimstyle_name);
    public static void ON_DimStyle_GetPrefix(ON_DimStyle* a, ref string b) => b = WString.Get(&a->m_prefix);
    public static void ON_DimStyle_GetSuffix(ON_DimStyle* a, ref string b) => b = WString.Get(&a->m_suffix);
    public static void ON_DimStyle_GetAlternatePrefix(ON_DimStyle* a, ref string b) => b = WString.Get(&a->m_alternate_prefix);
    public static void ON_DimStyle_GetAlternateSuffix(ON_DimStyle* a, ref string b) => b = WString.Get(&a->m_alternate_suffix);
    public static ON_3dmPageSettings* ON_3dmPageSettings_ON_3dmPageSettings() => (ON_3dmPageSettings*)NativeHeap.New(sizeof(ON_3dmPageSettings));
    public static ON_3dmPageSettings* ON_3dmPageSettings_ON_3dmPageSettings(IntPtr a) => Archive.New<ON_3dmPageSettings>(NativeHeap.New(sizeof(ON_3dmPageSettings)), (void*)a);
    public static void ON_3dmPageSettings_Dtor_Delete(ON_3dmPageSettings* a) => Archive.Destroy<ON_3dmPageSettings>(a);
    public static void ON_3dmPageSettings_Delete(ON_3dmPageSettings* a) => NativeHeap.Delete(a);
    public static bool ON_3dmPageSettings_IsValid(ON_3dmPageSettings* a, ON_TextLog* b) => a->m_width_mm >= 0 && a->m_height_mm >= 0 && a->m_left_margin_mm >= 0 && a->m_right_margin_mm >= 0 && a->m_top_margin_mm >= 0 && a->m_bottom_margin_mm >= 0 && (a->m_width_mm == 0) == (a->m_height_mm == 0);
    public static void ON_3dmPageSettings_Default(ON_3dmPageSettings* a) => Settings3dm.Default<ON_3dmPageSettings>(a);
    public static bool ON_3dmPageSettings_Write(ON_3dmPageSettings* a, ON_BinaryArchive* b) => Archive.Write<ON_3dmPageSettings>(a, b);
    public static bool ON_3dmPageSettings_Read(ON_3dmPageSettings* a, ON_BinaryArchive* b) => Archive.Read<ON_3dmPageSettings>(a, b);
    public static void ON_WindowsBitmap_EmergencyDestroy(ON_WindowsBitmap* a) => *(int*)((byte*)a + 40) = 0;
    public static void ON_WindowsBitmap_Destroy(ON_WindowsBitmap* a) => Refs.Destroy(a);
    public static bool ON_WindowsBitmap_Create(ON_WindowsBitmap* a, int b, int c, int d) => Refs.Create(a, b, c, d);
    /// <summary>
    /// Goes through the same call as the uncompressed writer below, so both write the same bytes
    /// here, unlike openNURBS, where this version compresses the bitmap data.
    /// </summary>
    public static bool ON_WindowsBitmap_WriteCompressed(ON_WindowsBitmap* a, ON_BinaryArchive* b) => Refs.Write(a, b);
    /// <summary>
    /// Uses the same reader as the uncompressed version below, so only data written by this stub's
    /// shared writer is expected.
    /// </summary>
    public static bool ON_WindowsBitmap_ReadCompressed(ON_WindowsBitmap* a, ON_BinaryArchive* b) => Refs.Read(a, b);
    public static bool ON_WindowsBitmap_WriteUncompressed(ON_WindowsBitmap* a, ON_BinaryArchive* b) => Refs.Write(a, b);
    public static bool ON_WindowsBitmap_ReadUncompressed(ON_WindowsBitmap* a, ON_BinaryArchive* b) => Refs.Read(a, b);
    public static int ON_WindowsBitmap_PaletteColorCount(ON_WindowsBitmap* a) => Refs.Colors(a);
    public static int ON_WindowsBitmap_SizeofPalette(ON_WindowsBitmap* a) => 4 * Refs.Colors(a);
    public static bool ON_WindowsBitmap_IsContiguous(ON_WindowsBitmap* a) => Refs.Width(a) > 0;
    public static ON_WindowsBitmap* ON_WindowsBitmap_Duplicate(ON_WindowsBitmap* a) => (ON_WindowsBitmap*)ONClass.Duplicate(a);
    public static void ON_ObjectRenderingAttributes_Default(ON_ObjectRenderingAttributes* a) => Refs.DefaultObjectRendering(a);
    public static int ON_ObjectRenderingAttributes_Compare(ON_ObjectRenderingAttributes* a, ON_ObjectRenderingAttributes* b) => Refs.Compare(a, b);
    public static bool ON_ObjectRenderingAttributes_Write(ON_ObjectRenderingAttributes* a, ON_BinaryArchive* b) => Archive.Write<ON_ObjectRenderingAttributes>(a, b);
    public static bool ON_ObjectRenderingAttributes_Read(ON_ObjectRenderingAttributes* a, ON_BinaryArchive* b) => Archive.Read<ON_ObjectRenderingAttributes>(a, b);
    public static bool ON_ObjectRenderingAttributes_IsValid(ON_ObjectRenderingAttributes* a, ON_TextLog* b) => Refs.Unique(a, sizeof(ON_MaterialRef), b) && Refs.Unique(&a->m_mappings, sizeof(ON_MappingRef), b);
    public static bool ON_ObjectRenderingAttributes_Transform(ON_ObjectRenderingAttributes* a, ON_Xform* b) => Refs.Transform(a, (double*)b);
    public static ON_MappingRef* ON_ObjectRenderingAttributes_MappingRef(ON_ObjectRenderingAttributes* a, ref Guid b) => Refs.MappingRef(a, b);
    public static ON_MappingChannel* ON_ObjectRenderingAttributes_MappingChannel(ON_ObjectRenderingAttributes* a, ref Guid b, ref Guid c) { ON_MappingRef* r = Refs.MappingRef(a, b); return r == null ? null : Refs.Channel(r, c); }
    public static ON_MappingChannel* ON_ObjectRenderingAttributes_MappingChannel(ON_ObjectRenderingAttributes* a, ref Guid b, int c) { ON_MappingRef* r = Refs.MappingRef(a, b); return r == null ? null : Refs.Channel(r, c); }
    public static void ONX_Model_Object_Dump(ONX_Model_Object* a, ON_TextLog* b) => TextLog.Print(b, Model3dm.Describe((byte*)a) + "\n");
    public static ON_3dmAnnotationSettings* ON_3dmAnnotationSettings_New(ON_3dmAnnotationSettings* a) => Settings3dm.Default(a);
    public static ON_3dmAnnotationSettings* ON_3dmAnnotationSettings_New_New1(ON_3dmAnnotationSettings* a, ON_3dmAnnotationSettings* b) => Archive.New<ON_3dmAnnotationSettings>(a, b);
    public static void ON_3dmAnnotationSettings_Dtor_Delete(ON_3dmAnnotationSettings* a) => Archive.Destroy<ON_3dmAnnotationSettings>(a);
    public static void ON_3dmAnnotationSettings_Default(ON_3dmAnnotationSettings* a) => Settings3dm.Default(a);
    public static bool ON_3dmAnnotationSettings_Read(ON_3dmAnnotationSettings* a, ON_BinaryArchive* b) => Archive.Read<ON_3dmAnnotationSettings>(a, b);
    public static bool ON_3dmAnnotationSettings_Write(ON_3dmAnnotationSettings* a, ON_BinaryArchive* b) => Archive.Write<ON_3dmAnnotationSettings>(a, b);
    public static void ON_3dmAnnotationSettings_Dump(ON_3dmAnnotationSettings* a, ON_TextLog* b) => Settings3dm.Dump(a, b);
    public static void ON_PlugInRef_Assign(ON_PlugInRef* a, ON_PlugInRef* b) => Archive.Copy<ON_PlugInRef>(a, b);
    public static ON_3dmSettings* ON_3dmSettings_New(ON_3dmSettings* a) => Settings3dm.Default(a);
    public static ON_3dmSettings* ON_3dmSettings_New(ON_3dmSettings* a, ON_3dmSettings* b) => Archive.New<ON_3dmSettings>(a, b);
    public static void ON_3dmSettings_Dtor(ON_3dmSettings* a) => Archive.Destroy<ON_3dmSettings>(a);
    public static void ON_3dmSettings_set_m_earth_anchor_point(ON_EarthAnchorPoint* a, ON_EarthAnchorPoint* b) => Archive.Copy<ON_EarthAnchorPoint>(a, b);
    public static void ON_3dmSettings_set_m_ModelUnitsAndTolerances(ON_3dmUnitsAndTolerances* a, ON_3dmUnitsAndTolerances* b) => Archive.Copy<ON_3dmUnitsAndTolerances>(a, b);
    public static void ON_3dmSettings_set_m_AnnotationSettings(ON_3dmAnnotationSettings* a, ON_3dmAnnotationSettings* b) => Archive.Copy<ON_3dmAnnotationSettings>(a, b);
    public static void ON_3dmSettings_set_m_named_cplanes(ConstructionPlaneNative* a, ConstructionPlaneNative* b) => Archive.Copy<ConstructionPlaneNative>(a, b);
    public static void ON_3dmSettings_set_m_named_views(Native3dmViewArray* a, Native3dmViewArray* b) => Archive.Copy<Native3dmViewArray>(a, b);
    public static void ON_3dmSettings_set_m_RenderSettings(ON_3dmRenderSettings* a, ON_3dmRenderSettings* b) => Archive.Copy<ON_3dmRenderSettings>(a, b);
    public static void ON_3dmSettings_set_m_GridDefaults(ON_3dmConstructionPlaneGridDefaults* a, ON_3dmConstructionPlaneGridDefaults* b) => Archive.Copy<ON_3dmConstructionPlaneGridDefaults>(a, b);
    public static void ON_3dmSettings_set_m_plugin_list(NativeArrayHeader* a, NativeArrayHeader* b) => Archive.CopyArray<ON_PlugInRef>(a, b);
    public static void ON_3dmSettings_Default(ON_3dmSettings* a) => Settings3dm.Default(a);
    public static bool ON_3dmSettings_Read(ON_3dmSettings* a, ON_BinaryArchive* b) => Archive.Read<ON_3dmSettings>(a, b);
    public static bool ON_3dmSettings_Write(ON_3dmSettings* a, ON_BinaryArchive* b) => Archive.Write<ON_3dmSettings>(a, b);
    public static void ON_3dmSettings_Dump(ON_3dmSettings* a, ON_TextLog* b) => Settings3dm.Dump(a, b);
    /// <summary>
    /// Does nothing and reports success here, while openNURBS applies the transform to the mapping
    /// references held in the attributes' rendering settings.
    /// </summary>
    public static bool ON_3dmObjectAttributes_Transform(ON_3dmObjectAttributes* a, ON_Xform* b) => true;
    public static bool ON_3dmObjectAttributes_op_Eq(ON_3dmObjectAttributes* a, ON_3dmObjectAttributes* b) => Components.SameAttributes(a, b);
    public static void ON_3dmObjectAttributes_Default(ON_3dmObjectAttributes* a) => Components.DefaultAttributes(a);
    public static MIROZO.OpenNURBS.OnEnumerations.object_mode ON_3dmObjectAttributes_Mode(ON_3dmObjectAttributes* a) => (MIROZO.OpenNURBS.OnEnumerations.object_mode)((byte*)a)[133];
    public static void ON_3dmObjectAttributes_SetMode(ON_3dmObjectAttributes* a, MIROZO.OpenNURBS.OnEnumerations.object_mode b) => ((byte*)a)[133] = (byte)b;
    public static bool ON_3dmObjectAttributes_IsInstanceDefinitionObject(ON_3dmObjectAttributes* a) => ((byte*)a)[133] == 3;
    public static bool ON_3dmObjectAttributes_IsVisible(ON_3dmObjectAttributes* a) => ((byte*)a)[132] != 0;
    public static void ON_3dmObjectAttributes_SetVisible(ON_3dmObjectAttributes* a, bool b) => ((byte*)a)[132] = (byte)(b ? 1 : 0);
    public static MIROZO.OpenNURBS.OnEnumerations.object_linetype_source ON_3dmObjectAttributes_LinetypeSource(ON_3dmObjectAttributes* a) => (MIROZO.OpenNURBS.OnEnumerations.object_linetype_source)((byte*)a)[138];
    public static void ON_3dmObjectAttributes_SetLinetypeSource(ON_3dmObjectAttributes* a, MIROZO.OpenNURBS.OnEnumerations.object_linetype_source b) => ((byte*)a)[138] = (byte)b;
    public static MIROZO.OpenNURBS.OnEnumerations.object_color_source ON_3dmObjectAttributes_ColorSource(ON_3dmObjectAttributes* a) => (MIROZO.OpenNURBS.OnEnumerations.object_color_source)((byte*)a)[134];
    public static void ON_3dmObjectAttributes_SetColorSource(ON_3dmObjectAttributes* a, MIROZO.OpenNURBS.OnEnumerations.object_color_source b) => ((byte*)a)[134] = (byte)b;
    public static MIROZO.OpenNURBS.OnEnumerations.plot_color_source ON_3dmObjectAttributes_PlotColorSource(ON_3dmObjectAttributes* a) => (MIROZO.OpenNURBS.OnEnumerations.plot_color_source)((byte*)a)[135];
    public static void ON_3dmObjectAttributes_SetPlotColorSource(ON_3dmObjectAttributes* a, MIROZO.OpenNURBS.OnEnumerations.plot_color_source b) => ((byte*)a)[135] = (byte)b;
    public static MIROZO.OpenNURBS.OnEnumerations.plot_weight_source ON_3dmObjectAttributes_PlotWeightSource(ON_3dmObjectAttributes* a) => (MIROZO.OpenNURBS.OnEnumerations.plot_weight_source)((byte*)a)[136];
    public static void ON_3dmObjectAttributes_SetPlotWeightSource(ON_3dmObjectAttributes* a, MIROZO.OpenNURBS.OnEnumerations.plot_weight_source b) => ((byte*)a)[136] = (byte)b;
    public static MIROZO.OpenNURBS.OnEnumerations.display_mode ON_3dmObjectAttributes_DisplayMode(ON_3dmObjectAttributes* a) => (MIROZO.OpenNURBS.OnEnumerations.display_mode)((byte*)a)[139];
    public static void ON_3dmObjectAttributes_SetDisplayMode(ON_3dmObjectAttributes* a, MIROZO.OpenNURBS.OnEnumerations.display_mode b) => ((byte*)a)[139] = (byte)b;
    public static uint ON_3dmObjectAttributes_ApplyParentalControl(ON_3dmObjectAttributes* a, ON_3dmObjectAttributes* b, uint c) => Components.ApplyParentalControl((byte*)a, (byte*)b, c);
    public static int ON_3dmObjectAttributes_GroupCount(ON_3dmObjectAttributes* a) => NativeArray.Count(Components.Groups(a));
    public static int ON_3dmObjectAttributes_GetGroupList(ON_3dmObjectAttributes* a, GroupIdBuffer* b) { NativeArray.Copy(b, Components.Groups(a), 4); return NativeArray.Count(b); }
    public static int ON_3dmObjectAttributes_TopGroup(ON_3dmObjectAttributes* a) { int n = NativeArray.Count(Components.Groups(a)); return n > 0 ? ((int*)NativeArray.Items(Components.Groups(a)))[n - 1] : -1; }
    public static int ON_3dmObjectAttributes_IsInGroup(ON_3dmObjectAttributes* a, int b) => Components.FindGroup(a, b) >= 0 ? 1 : 0;
    public static int ON_3dmObjectAttributes_IsInGroups(ON_3dmObjectAttributes* a, GroupIdBuffer* b) => Components.IsInGroups(a, b);
    public static void ON_3dmObjectAttributes_AddToGroup(ON_3dmObjectAttributes* a, int b) => Components.AddToGroup(a, b);
    public static void ON_3dmObjectAttributes_RemoveFromGroup(ON_3dmObjectAttributes* a, int b) => Components.RemoveFromGroup(a, b);
    public static void ON_3dmObjectAttributes_RemoveFromTopGroup(ON_3dmObjectAttributes* a) { int n = NativeArray.Count(Components.Groups(a)); if (n > 0) NativeArray.Remove(Components.Groups(a), 4, n - 1); }
    public static void ON_3dmObjectAttributes_RemoveFromAllGroups(ON_3dmObjectAttributes* a) => NativeArray.Empty(Components.Groups(a));
    public static bool ON_3dmObjectAttributes_FindDisplayMaterialRef(ON_3dmObjectAttributes* a, ON_DisplayMaterialRef* b, ON_DisplayMaterialRef* c) => Components.FindRef(a, *(Guid*)b, *(Guid*)&b->m_display_material_id, c);
    public static bool ON_3dmObjectAttributes_AddDisplayMaterialRef(ON_3dmObjectAttributes* a, ON_DisplayMaterialRef b) => Components.AddRef(a, b);
    public static void ON_3dmObjectAttributes_RemoveAllDisplayMaterialRefs(ON_3dmObjectAttributes* a) => Components.RemoveRefs(a);
    public static int ON_3dmObjectAttributes_DisplayMaterialRefCount(ON_3dmObjectAttributes* a) => Components.RefCount(a);
    public static ON_3dmObjectAttributes* ON_3dmObjectAttributes_Duplicate(ON_3dmObjectAttributes* a) => (ON_3dmObjectAttributes*)ONClass.Duplicate(a);
}
