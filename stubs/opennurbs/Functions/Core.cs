// Part of the replacement of the native openNURBS layer: memory, strings, UUIDs, object and geometry base, text log, checksum, ON_Sum.
using System;
using System.Reflection;
using System.Runtime.InteropServices;

static unsafe partial class OnNative
{
    public static ON_UuidIndexList* ON_UuidIndexList_New(ON_UuidIndexList* a) => (ON_UuidIndexList*)Uuid.InitList(a, 20, 0);
    public static ON_UuidIndexList* ON_UuidIndexList_New(ON_UuidIndexList* a, int b) => (ON_UuidIndexList*)Uuid.InitList(a, 20, b);
    public static ON_UuidIndexList* ON_UuidIndexList_New(ON_UuidIndexList* a, ON_UuidIndexList* b) => (ON_UuidIndexList*)Uuid.CopyList(a, b, 20);
    public static int ON_UuidIndexList_Count(ON_UuidIndexList* a) => Uuid.Count(a);
    public static void ON_UuidIndexList_Empty(ON_UuidIndexList* a) => Uuid.Empty(a);
    public static ON_Viewport* ON_Viewport_Cast(ON_Object* a) => (ON_Viewport*)ONClass.Cast(a, "ON_Viewport");
    public static ON_BrepRegion* ON_BrepRegion_Cast(ON_Object* a) => (ON_BrepRegion*)ONClass.Cast(a, "ON_BrepRegion");
    public static ON_TextEntity* ON_TextEntity_Cast(ON_Object* a) => (ON_TextEntity*)ONClass.Cast(a, "ON_TextEntity");
    public static string ON_TextEntity_FaceName(ON_TextEntity* a) => WString.Get(&a->m_facename);
    public static Guid ON_UUID_Get(_GUID* a) => Uuid.Get(a);
    public static ON_UuidPair* ON_UuidPair_New(ON_UuidPair* a) => (ON_UuidPair*)Uuid.InitPair(a);
    public static void ON_UUID_Set(ref Guid a, _GUID* b) => Uuid.Set(ref a, b);
    public static ON_AngularDimension2* ON_AngularDimension2_Cast(ON_Object* a) => (ON_AngularDimension2*)ONClass.Cast(a, "ON_AngularDimension2");
    public static char* ON_wString_Array(ON_wString* a) => WString.Array(a);
    public static ON_Light* ON_Light_Cast(ON_Object* a) => (ON_Light*)ONClass.Cast(a, "ON_Light");
    public static ON_PointGrid* ON_PointGrid_Cast(ON_Object* a) => (ON_PointGrid*)ONClass.Cast(a, "ON_PointGrid");
    public static ON_HistoryRecord* ON_HistoryRecord_Cast(ON_Object* a) => (ON_HistoryRecord*)ONClass.Cast(a, "ON_HistoryRecord");
    public static ON_MeshVertexRef* ON_MeshVertexRef_Cast(ON_Object* a) => (ON_MeshVertexRef*)ONClass.Cast(a, "ON_MeshVertexRef");
    public static ON_HatchPattern* ON_HatchPattern_Cast(ON_Object* a) => (ON_HatchPattern*)ONClass.Cast(a, "ON_HatchPattern");
    public static ON_TextEntity2* ON_TextEntity2_Cast(ON_Object* a) => (ON_TextEntity2*)ONClass.Cast(a, "ON_TextEntity2");
    public static void ON_wString_Assign(ON_wString* a, ON_wString* b) => WString.Assign(a, b);
    public static void ON_wString_Release(ON_wString* a) => WString.Destroy(a);
    public static ON_NurbsSurface* ON_NurbsSurface_Cast(ON_Object* a) => (ON_NurbsSurface*)ONClass.Cast(a, "ON_NurbsSurface");
    public static ON_Bitmap* ON_Bitmap_Cast(ON_Object* a) => (ON_Bitmap*)ONClass.Cast(a, "ON_Bitmap");
    public static ON_PolyCurve* ON_PolyCurve_Cast(ON_Object* a) => (ON_PolyCurve*)ONClass.Cast(a, "ON_PolyCurve");
    public static ON_BrepLoop* ON_BrepLoop_Cast(ON_Object* a) => (ON_BrepLoop*)ONClass.Cast(a, "ON_BrepLoop");
    public static ON_MeshFaceRef* ON_MeshFaceRef_Cast(ON_Object* a) => (ON_MeshFaceRef*)ONClass.Cast(a, "ON_MeshFaceRef");
    public static ON_LineCurve* ON_LineCurve_Cast(ON_Object* a) => (ON_LineCurve*)ONClass.Cast(a, "ON_LineCurve");
    public static int ON_LineCurve_Dimension(ON_LineCurve* a) => ONClass.Dimension(a);
    public static bool ON_LineCurve_IsDeformable(ON_LineCurve* a) => ONClass.Test(a, "IsDeformable");
    public static bool ON_LineCurve_IsMorphable(ON_LineCurve* a) => ONClass.Test(a, "IsMorphable");
    public static int ON_Object_IsKindOf(ON_Object* a, ON_ClassId* b) => ONClass.IsKindOf(a, b) ? 1 : 0;
    public static void ON_Object_PurgeUserData(ON_Object* a) => ONClass.PurgeUserData(a);
    public static void ON_Object_TransformUserData(ON_Object* a, ON_Xform* b) => ONClass.TransformUserData(a, (double*)b);
    public static void ON_Object_CopyUserData(ON_Object* a, ON_Object* b) => ONClass.CopyUserData(a, b);
    public static void ON_Object_MoveUserData(ON_Object* a, ON_Object* b) => ONClass.MoveUserData(a, b);
    public static ON_Object* ON_Object_DuplicateOnObject(ON_Object* a) => (ON_Object*)ONClass.Duplicate(a);
    public static ON_Object* ON_Object_Cast(ON_Object* a) => (ON_Object*)ONClass.Cast(a, "ON_Object");
    public static void ON_Object_Delete(ON_Object* a) => ONClass.Delete(a);
    public static bool ON_Object_IsValid(ON_Object* a) => ONClass.IsValid(a, null);
    public static bool ON_Object_IsValid(ON_Object* a, ON_TextLog* b) => ONClass.IsValid(a, b);
    public static void ON_Object_Dump(ON_Object* a, ON_TextLog* b) => ONClass.Dump(a, b);
    public static uint ON_Object_SizeOf(ON_Object* a) => (uint)ONClass.SizeOf(a);
    public static uint ON_Object_DataCRC(ON_Object* a, uint b) => ONClass.DataCRC(a, b);
    public static bool ON_Object_Write(ON_Object* a, ON_BinaryArchive* b) => Archive.WriteObjectData(a, b);
    public static MIROZO.OpenNURBS.OnEnumerations.object_type ON_Object_ObjectType(ON_Object* a) => (MIROZO.OpenNURBS.OnEnumerations.object_type)ONClass.ObjectTypeOf(a);
    static readonly (string cls, string id)[] modelIds = { ("ON_Bitmap", "m_bitmap_id"), ("ON_DimStyle", "m_dimstyle_id"), ("ON_Font", "m_font_id"), ("ON_Group", "m_uuid"),
        ("ON_HatchPattern", "m_hatchpattern_id"), ("ON_InstanceDefinition", "m_uuid"), ("ON_Layer", "m_layer_id"), ("ON_Light", "m_light_id"),
        ("ON_Linetype", "m_linetype_id"), ("ON_Material", "m_material_id"), ("ON_TextureMapping", "m_mapping_id") };
    /// <summary>The id of a model component (layer, material, ...); nil for other objects.</summary>
    public static Guid ON_Object_ModelObjectId(ON_Object* a)
    {
        foreach (var (c, f) in modelIds)
            if (ONClass.Cast(a, c) != null) return *(Guid*)((byte*)a + typeof(OnNative).Assembly.GetType(c).GetField(f).GetCustomAttribute<FieldOffsetAttribute>().Value);
        return Guid.Empty;
    }
    public static bool ON_Object_SetUserString(ON_Object* a, string b, string c) => UserStrings.Set(a, b, c);
    public static bool ON_Object_GetUserString(ON_Object* a, string b, ref string c) => UserStrings.Get(a, b, ref c);
    public static int ON_Object_GetUserStringKeys(ON_Object* a, ref string[] b) => UserStrings.Keys(a, ref b);
    public static ON_ClassId* ON_Object_ClassId(ON_Object* a) => (ON_ClassId*)ONClass.ClassId(a);
    public static ON_PlaneSurface* ON_PlaneSurface_Cast(ON_Object* a) => (ON_PlaneSurface*)ONClass.Cast(a, "ON_PlaneSurface");
    public static int ON_PlaneSurface_Dimension(ON_PlaneSurface* a) => ONClass.Dimension(a);
    public static void ON_PlaneSurface_Extents(ON_PlaneSurface* a, int b, ON_Interval* c) { double* e = (double*)((byte*)a + 176 + 16 * b); c->m_t[0] = e[0]; c->m_t[1] = e[1]; }
    public static _GUID* ON_UuidList_get_m_viewport_ids(ON_UuidList* a) => (_GUID*)Uuid.Array(a);
    public static int ON_UuidList_Count(ON_UuidList* a) => Uuid.Count(a);
    public static ON_OrdinateDimension2* ON_OrdinateDimension2_Cast(ON_Object* a) => (ON_OrdinateDimension2*)ONClass.Cast(a, "ON_OrdinateDimension2");
    public static ON_NurbsCurve* ON_NurbsCurve_Cast(ON_Object* a) => (ON_NurbsCurve*)ONClass.Cast(a, "ON_NurbsCurve");
    public static ON_BrepFaceSide* ON_BrepFaceSide_Cast(ON_Object* a) => (ON_BrepFaceSide*)ONClass.Cast(a, "ON_BrepFaceSide");
    public static ON_BrepFace* ON_BrepFace_Cast(ON_Object* a) => (ON_BrepFace*)ONClass.Cast(a, "ON_BrepFace");
    public static Native_ON_TextLog* ON_TextLog_New(System.IO.TextWriter a) => (Native_ON_TextLog*)TextLog.New(a);
    public static void ON_TextLog_PushIndent(ON_TextLog* a) => TextLog.PushIndent(a);
    public static void ON_TextLog_PopIndent(ON_TextLog* a) => TextLog.PopIndent(a);
    public static int ON_TextLog_IndentSize(ON_TextLog* a) => TextLog.IndentSize(a);
    public static void ON_TextLog_SetIndentSize(ON_TextLog* a, int b) => TextLog.SetIndentSize(a, b);
    public static void ON_TextLog_Print(ON_TextLog* a, ON_COMPONENT_INDEX* b) => TextLog.Print(a, $"{*(int*)b} {((int*)b)[1]}");
    public static void ON_TextLog_Print(ON_TextLog* a, ON_Xform* b) => TextLog.PrintXform(a, (double*)b);
    public static void ON_TextLog_Print(ON_TextLog* a, ON_3dVector* b) => TextLog.PrintPoint(a, (double*)b, 3);
    public static void ON_TextLog_Print(ON_TextLog* a, ON_2dVector* b) => TextLog.PrintPoint(a, (double*)b, 2);
    public static void ON_TextLog_Print(ON_TextLog* a, ON_4dPoint* b) => TextLog.PrintPoint(a, (double*)b, 4);
    public static void ON_TextLog_Print(ON_TextLog* a, ON_3dPoint* b) => TextLog.PrintPoint(a, (double*)b, 3);
    public static void ON_TextLog_Print(ON_TextLog* a, ON_2dPoint* b) => TextLog.PrintPoint(a, (double*)b, 2);
    public static void ON_TextLog_Print(ON_TextLog* a, double b) => TextLog.Print(a, (double)b);
    public static void ON_TextLog_Print(ON_TextLog* a, float b) => TextLog.Print(a, (double)b);
    public static void ON_TextLog_Print(ON_TextLog* a, string b) => TextLog.Print(a, b);
    public static void ON_TextLog_Print(ON_TextLog* a, ON_3dPointArray* b, int c) { for (int i = 0; i < NativeArray.Count(b); i++) { TextLog.PrintPoint(a, (double*)NativeArray.At(b, 24, i), 3); TextLog.Print(a, "\n"); } }
    /// <summary>"preamble (r rows c columns)", then each row numbered; c: optional char* preamble ("Matrix").</summary>
    public static void ON_TextLog_Print(ON_TextLog* a, ON_Matrix* b, void* c, int d)
    {
        TextLog.Print(a, $"{(c == null ? "Matrix" : new string((sbyte*)c))} ({b->m_row_count} rows {b->m_col_count} columns)\n");
        for (int i = 0; i < b->m_row_count; i++)
        {
            TextLog.Print(a, $"{i,5}:");
            for (int j = 0; j < b->m_col_count; j++) TextLog.Print(a, " " + TextLog.G(VG.E(b, i, j)));
            TextLog.Print(a, "\n");
        }
    }
    public static void ON_TextLog_PrintRGB(ON_TextLog* a, ON_Color* b) => TextLog.PrintRGB(a, *(uint*)b);
    /// <summary>
    /// Always gives "%g" and ignores the log; in openNURBS the log's current double format is
    /// returned, which SetDoubleFormat can change from its "%g" default.
    /// </summary>
    public static string ON_TextLog_GetDoubleFormat(ON_TextLog* a) => "%g";
    /// <summary>
    /// Fixed "%g" as well, whatever float format the log may have been given; openNURBS reports the
    /// log's current float format.
    /// </summary>
    public static string ON_TextLog_GetFloatFormat(ON_TextLog* a) => "%g";
    public static void ON_TextLog_op_LeftShift(ON_TextLog* a, ON_Xform* b) => TextLog.PrintXform(a, (double*)b);
    public static void ON_TextLog_op_LeftShift(ON_TextLog* a, ON_3dVector* b) => TextLog.PrintPoint(a, (double*)b, 3);
    public static void ON_TextLog_op_LeftShift(ON_TextLog* a, ON_2dVector* b) => TextLog.PrintPoint(a, (double*)b, 2);
    public static void ON_TextLog_op_LeftShift(ON_TextLog* a, ON_4dPoint* b) => TextLog.PrintPoint(a, (double*)b, 4);
    public static void ON_TextLog_op_LeftShift(ON_TextLog* a, ON_3dPoint* b) => TextLog.PrintPoint(a, (double*)b, 3);
    public static void ON_TextLog_op_LeftShift(ON_TextLog* a, ON_2dPoint* b) => TextLog.PrintPoint(a, (double*)b, 2);
    public static void ON_TextLog_op_LeftShift(ON_TextLog* a, double b) => TextLog.Print(a, b);
    public static void ON_TextLog_op_LeftShift(ON_TextLog* a, float b) => TextLog.Print(a, (double)b);
    public static void ON_TextLog_op_LeftShift(ON_TextLog* a, int b) => TextLog.Print(a, b);
    public static void ON_TextLog_op_LeftShift(ON_TextLog* a, short b) => TextLog.Print(a, (int)b);
    public static void ON_TextLog_op_LeftShift(ON_TextLog* a, sbyte b) => TextLog.Print(a, (int)b);
    public static void ON_TextLog_Delete(ON_TextLog* a) => TextLog.Delete(a);
    public static ON_NurbsCage* ON_Object_doCast(ON_Object* a) => (ON_NurbsCage*)ONClass.Cast(a, "ON_NurbsCage");
    public static ON_NurbsCage* ON_Object_doConstCast(ON_Object* a) => (ON_NurbsCage*)ONClass.Cast(a, "ON_NurbsCage");
    public static ON_UuidList* ON_UuidList_New(ON_UuidList* a) => (ON_UuidList*)Uuid.InitList(a, 16, 0);
    public static ON_UuidList* ON_UuidList_New(ON_UuidList* a, int b) => (ON_UuidList*)Uuid.InitList(a, 16, b);
    public static ON_UuidList* ON_UuidList_New(ON_UuidList* a, ON_UuidList* b) => (ON_UuidList*)Uuid.CopyList(a, b, 16);
    public static void ON_UuidList_Empty(ON_UuidList* a) => Uuid.Empty(a);
    public static void ON_UuidList_Destroy(ON_UuidList* a) => Uuid.Destroy(a, 16);
    public static void ON_UuidList_Reserve(ON_UuidList* a, int b) => NativeArray.Reserve(a, 16, b);
    public static void ON_UuidList_Compact(ON_UuidList* a) => Uuid.Compact(a);
    const uint AnonymousChunk = 0x40008000;
    /// <summary>An anonymous chunk, version 1.0, holding the ids as an array.</summary>
    public static bool ON_UuidList_Write(ON_UuidList* a, ON_BinaryArchive* b) => Archive.BeginWriteChunk(b, AnonymousChunk, 1, 0) && Archive.WriteArray(b, a, typeof(ON_UuidList)) & Archive.EndWriteChunk(b);
    public static bool ON_UuidList_Read(ON_UuidList* a, ON_BinaryArchive* b)
    {
        Uuid.Empty(a);
        byte v = 0;
        if (!Archive.BeginReadChunk(b, AnonymousChunk)) return false;
        bool ok = Archive.R(b, &v, 1) && v >> 4 == 1 && Archive.ReadArray(b, a, typeof(ON_UuidList));
        return Archive.EndReadChunk(b) && ok;
    }
    public static ON_ArcCurve* ON_ArcCurve_Cast(ON_Object* a) => (ON_ArcCurve*)ONClass.Cast(a, "ON_ArcCurve");
    public static ON_Material* ON_Material_Cast(ON_Object* a) => (ON_Material*)ONClass.Cast(a, "ON_Material");
    public static ON_Curve* ON_Curve_Cast(ON_Object* a) => (ON_Curve*)ONClass.Cast(a, "ON_Curve");
    public static ON_Leader2* ON_Leader2_Cast(ON_Object* a) => (ON_Leader2*)ONClass.Cast(a, "ON_Leader2");
    public static ON_LinearDimension2* ON_LinearDimension2_Cast(ON_Object* a) => (ON_LinearDimension2*)ONClass.Cast(a, "ON_LinearDimension2");
    public static ON_Linetype* ON_Linetype_Cast(ON_Object* a) => (ON_Linetype*)ONClass.Cast(a, "ON_Linetype");
    public static ON_WindowsBitmapEx* ON_WindowsBitmapEx_Cast(ON_Object* a) => (ON_WindowsBitmapEx*)ONClass.Cast(a, "ON_WindowsBitmapEx");
    public static ON_Annotation* ON_Annotation_Cast(ON_Object* a) => (ON_Annotation*)ONClass.Cast(a, "ON_Annotation");
    public static ON_Group* ON_Group_Cast(ON_Object* a) => (ON_Group*)ONClass.Cast(a, "ON_Group");
    public static ON_Brep* ON_Brep_Cast(ON_Object* a) => (ON_Brep*)ONClass.Cast(a, "ON_Brep");
    public static ON_Surface* ON_Surface_Cast(ON_Object* a) => (ON_Surface*)ONClass.Cast(a, "ON_Surface");
    public static ON_AngularDimension* ON_AngularDimension_Cast(ON_Object* a) => (ON_AngularDimension*)ONClass.Cast(a, "ON_AngularDimension");
    public static ON_TextureMapping* ON_TextureMapping_Cast(ON_Object* a) => (ON_TextureMapping*)ONClass.Cast(a, "ON_TextureMapping");
    public static ON_Annotation2* ON_Annotation2_Cast(ON_Object* a) => (ON_Annotation2*)ONClass.Cast(a, "ON_Annotation2");
    public static int ON_Geometry_OnGeometryBase_GetBoundingBox_0(ON_Geometry* a, ON_3dPoint* b, ON_3dPoint* c, int d) => ONClass.GetBBox(a, (double*)b, (double*)c, d != 0) ? 1 : 0;
    public static int ON_Geometry_OnGeometryBase_GetBoundingBox_1(ON_Geometry* a, ON_BoundingBox* b, int c) => ONClass.GetBBox(a, (double*)b, (double*)b + 3, c != 0) ? 1 : 0;
    public static int ON_Geometry_OnGeometryBase_Rotate_0(ON_Geometry* a, double b, ON_3dVector* c, ON_3dPoint* d) => ONClass.Rotate(a, b, (double*)c, (double*)d) ? 1 : 0;
    public static int ON_Geometry_OnGeometryBase_Rotate_1(ON_Geometry* a, double b, double c, ON_3dVector* d, ON_3dPoint* e) => ONClass.Rotate(a, b, c, (double*)d, (double*)e) ? 1 : 0;
    public static int ON_Geometry_OnGeometryBase_Translate(ON_Geometry* a, ON_3dVector* b) => ONClass.Translate(a, (double*)b) ? 1 : 0;
    public static int ON_Geometry_OnGeometryBase_Scale_0(ON_Geometry* a, double b) => ONClass.Scale(a, b) ? 1 : 0;
    public static ON_Geometry* ON_Geometry_Duplicate(ON_Geometry* a) => (ON_Geometry*)ONClass.Duplicate(a);
    public static ON_Geometry* ON_Object_to_OnGeometry(ON_Object* a) => (ON_Geometry*)ONClass.Cast(a, "ON_Geometry");
    public static ON_Geometry* ON_Object_geometry_cast(ON_Object* a) => (ON_Geometry*)ONClass.Cast(a, "ON_Geometry");
    public static void ON_Geometry_BoundingBox(ON_Geometry* a, ON_BoundingBox* b) => ONClass.BoundingBox(a, (double*)b);
    public static bool ON_Geometry_GetBoundingBox(ON_Geometry* a, ref MIROZO.OpenNURBS.ValueTypes.BoundingBox b, bool c) { fixed (MIROZO.OpenNURBS.ValueTypes.BoundingBox* p = &b) return ONClass.GetBBox(a, (double*)p, (double*)p + 3, c); }
    public static int ON_Geometry_Dimension(ON_Geometry* a) => ONClass.Dimension(a);
    public static bool ON_Geometry_GetTightBoundingBox(ON_Geometry* a, ON_BoundingBox* b) => ONClass.GetTightBBox(a, (double*)b, (double*)b + 3, false, null);
    public static bool ON_Geometry_GetTightBoundingBox(ON_Geometry* a, ON_BoundingBox* b, int c) => ONClass.GetTightBBox(a, (double*)b, (double*)b + 3, c != 0, null);
    public static bool ON_Geometry_GetTightBoundingBox(ON_Geometry* a, ref MIROZO.OpenNURBS.ValueTypes.BoundingBox b, bool c, MIROZO.OpenNURBS.ValueTypes.Xform d) { fixed (MIROZO.OpenNURBS.ValueTypes.BoundingBox* p = &b) return ONClass.GetTightBBox(a, (double*)p, (double*)p + 3, c, d.m_xform); }
    public static bool ON_Geometry_GetTightBoundingBox(ON_Geometry* a, ON_BoundingBox* b, int c, ON_Xform* d) => ONClass.GetTightBBox(a, (double*)b, (double*)b + 3, c != 0, (double*)d);
    public static bool ON_Geometry_IsDeformable(ON_Geometry* a) => ONClass.Test(a, "IsDeformable");
    public static bool ON_Geometry_IsMorphable(ON_Geometry* a) => ONClass.Test(a, "IsMorphable");
    public static bool ON_Geometry_HasBrepForm(ON_Geometry* a) => ONClass.Test(a, "HasBrepForm");
    public static ON_Brep* ON_Geometry_BrepForm(ON_Geometry* a) => (ON_Brep*)ONClass.BrepForm(a, null);
    public static ON_Brep* ON_Geometry_BrepForm(ON_Geometry* a, ON_Brep* b) => (ON_Brep*)ONClass.BrepForm(a, b);
    public static void ON_Geometry_ComponentIndex(ON_Geometry* a, ON_COMPONENT_INDEX* b) => ONClass.ComponentIndex(a, (int*)b);
    public static bool ON_Geometry_EvaluatePoint(ON_Geometry* a, ON_ObjRef* b, ON_3dPoint* c) => ONClass.EvaluatePoint(a, b, (double*)c);
    static int debugWrites;
    /// <summary>Dumps the object to the debug output; the number of this debug write, 0 for no object.</summary>
    public static int ON_DebugWriteObject(ON_Object* a)
    {
        // Unlike openNURBS, which writes the object to a debug archive file, this stub sends the
        // object's text dump to the debug output and counts every non-null call.
        if (a == null) return 0;
        var w = new System.IO.StringWriter();
        void* log = TextLog.New(w);
        ONClass.Dump(a, log);
        TextLog.Delete(log);
        System.Diagnostics.Debug.WriteLine(w.ToString());
        return ++debugWrites;
    }
    public static ON_RadialDimension* ON_RadialDimension_Cast(ON_Object* a) => (ON_RadialDimension*)ONClass.Cast(a, "ON_RadialDimension");
    public static ON_MeshEdgeRef* ON_MeshEdgeRef_Cast(ON_Object* a) => (ON_MeshEdgeRef*)ONClass.Cast(a, "ON_MeshEdgeRef");
    public static ON_Leader* ON_Leader_Cast(ON_Object* a) => (ON_Leader*)ONClass.Cast(a, "ON_Leader");
    public static ON_Mesh* ON_Mesh_Cast(ON_Object* a) => (ON_Mesh*)ONClass.Cast(a, "ON_Mesh");
    public static ON_Font* ON_Font_Cast(ON_Object* a) => (ON_Font*)ONClass.Cast(a, "ON_Font");
    public static ON_MorphControl* ON_MorphControl_Cast(ON_Object* a) => (ON_MorphControl*)ONClass.Cast(a, "ON_MorphControl");
    public static void ON_CheckSum_Destroy(ON_CheckSum* a) => CheckSum.Zero(a);
    public static ON_CurveOnSurface* ON_CurveOnSurface_Cast(ON_Object* a) => (ON_CurveOnSurface*)ONClass.Cast(a, "ON_CurveOnSurface");
    public static int ON_CurveOnSurface_Dimension(ON_CurveOnSurface* a) => ONClass.Dimension(a);
    public static ON_Layer* ON_Layer_Cast(ON_Object* a) => (ON_Layer*)ONClass.Cast(a, "ON_Layer");
    public static ON_CheckSum* ON_CheckSum_New(ON_CheckSum* a) => (ON_CheckSum*)CheckSum.Init(a);
    public static void ON_CheckSum_Zero(ON_CheckSum* a) => CheckSum.Zero(a);
    public static bool ON_CheckSum_IsSet(ON_CheckSum* a) => CheckSum.IsSet(a);
    public static bool ON_CheckSum_SetFileCheckSum(ON_CheckSum* a, _iobuf* b) => CheckSum.SetFileCheckSum(a, b);
    public static bool ON_CheckSum_CheckFile(ON_CheckSum* a, _iobuf* b, bool c) => CheckSum.CheckFile(a, b, c);
    public static bool ON_CheckSum_CheckFile(ON_CheckSum* a, string b) { void* f = Files.Open(b, "rb"); try { return f != null && CheckSum.CheckFile(a, f, false); } finally { if (f != null) Files.Close(f); } }
    public static bool ON_CheckSum_CheckFile(ON_CheckSum* a, string b, bool c) { void* f = Files.Open(b, "rb"); try { return f != null && CheckSum.CheckFile(a, f, c); } finally { if (f != null) Files.Close(f); } }
    /// <summary>Size (8 bytes), time (8 bytes), the eight CRCs.</summary>
    public static bool ON_CheckSum_Write(ON_CheckSum* a, ON_BinaryArchive* b) => Archive.W(b, (long)a->m_size) && Archive.W(b, &a->m_time, 40);
    public static bool ON_CheckSum_Read(ON_CheckSum* a, ON_BinaryArchive* b)
    {
        long n = 0;
        bool ok = Archive.R(b, &n, 8) && Archive.R(b, &a->m_time, 40);
        if (ok) a->m_size = (int)n; else CheckSum.Zero(a);
        return ok;
    }
    public static ON_RadialDimension2* ON_RadialDimension2_Cast(ON_Object* a) => (ON_RadialDimension2*)ONClass.Cast(a, "ON_RadialDimension2");
    public static ON_ClippingPlaneSurface* ON_ClippingPlaneSurface_Cast(ON_Object* a) => (ON_ClippingPlaneSurface*)ONClass.Cast(a, "ON_ClippingPlaneSurface");
    public static ON_Texture* ON_Texture_Cast(ON_Object* a) => (ON_Texture*)ONClass.Cast(a, "ON_Texture");
    public static ON_OffsetSurface* ON_OffsetSurface_Cast(ON_Object* a) => (ON_OffsetSurface*)ONClass.Cast(a, "ON_OffsetSurface");
    public static ON_EmbeddedBitmap* ON_EmbeddedBitmap_Cast(ON_Object* a) => (ON_EmbeddedBitmap*)ONClass.Cast(a, "ON_EmbeddedBitmap");
    public static ON_DimStyle* ON_DimStyle_Cast(ON_Object* a) => (ON_DimStyle*)ONClass.Cast(a, "ON_DimStyle");
    public static ON_PolylineCurve* ON_PolylineCurve_Cast(ON_Object* a) => (ON_PolylineCurve*)ONClass.Cast(a, "ON_PolylineCurve");
    public static ON_Hatch* ON_Hatch_Cast(ON_Object* a) => (ON_Hatch*)ONClass.Cast(a, "ON_Hatch");
    public static void ON_AnnotationArrow_Vector(ON_AnnotationArrow* a, ON_3dVector* b) => VG.R(b) = VG.R(&a->m_head) - VG.R(&a->m_tail);
    public static void ON_AnnotationArrow_Head(ON_AnnotationArrow* a, ON_3dPoint* b) => *b = a->m_head;
    public static void ON_AnnotationArrow_Tail(ON_AnnotationArrow* a, ON_3dPoint* b) => *b = a->m_tail;
    public static ON_WindowsBitmap* ON_WindowsBitmap_Cast(ON_Object* a) => (ON_WindowsBitmap*)ONClass.Cast(a, "ON_WindowsBitmap");
    public static ON_Sum* ON_Sum_New() => (ON_Sum*)Sum.New();
    public static void ON_Sum_Dtor(ON_Sum* a) => Sum.Delete(a);
    public static void ON_Sum_op_AddAssign(ON_Sum* a, double b) => Sum.Plus(a, b);
    public static void ON_Sum_op_SubAssign(ON_Sum* a, double b) => Sum.Plus(a, -b);
    public static void ON_Sum_Begin(ON_Sum* a, double b) => Sum.Begin(a, b);
    public static void ON_Sum_Plus(ON_Sum* a, double b) => Sum.Plus(a, b);
    /// <summary>
    /// The int argument is ignored, so no error estimate is reported; openNURBS's ON_Sum::Total can
    /// return an error estimate through its argument.
    /// </summary>
    public static double ON_Sum_Total(ON_Sum* a, int b) => Sum.Total(a);
    public static int ON_Sum_SummandCount(ON_Sum* a) => Sum.SummandCount(a);
    public static ON_LinearDimension* ON_LinearDimension_Cast(ON_Object* a) => (ON_LinearDimension*)ONClass.Cast(a, "ON_LinearDimension");
    public static void ON_ClassId_Dtor_Delete(ON_ClassId* a) => NativeHeap.Delete(a);
    public static int ON_ClassId_IncrementMark() => ONClass.IncrementMark();
    public static int ON_ClassId_Purge(int a) => ONClass.Purge(a);
    public static void ON_ClassId_Dump(ON_TextLog* a) => ONClass.DumpAll(a);
    public static char* ON_ClassId_ClassName(ON_ClassId* a) => ONClass.ClassName(a);
    public static char* ON_ClassId_BaseClassName(ON_ClassId* a) => ONClass.BaseClassName(a);
    public static ON_ClassId* ON_ClassId_BaseClass(ON_ClassId* a) => (ON_ClassId*)ONClass.BaseClass(a);
    public static int ON_ClassId_IsDerivedFrom(ON_ClassId* a, ON_ClassId* b) => (ONClass.FromId(a)?.IsDerivedFrom(ONClass.FromId(b)) ?? false) ? 1 : 0;
    public static ON_Object* ON_ClassId_New_Create(ON_ClassId* a) => (ON_Object*)ONClass.Create(a);
    public static int ON_ClassId_Mark(ON_ClassId* a) => ONClass.GetMark(a);
    public static Guid ON_ClassId_Uuid(ON_ClassId* a) => ONClass.FromId(a)?.Uuid ?? Guid.Empty;
    public static ON_TextDot* ON_TextDot_Cast(ON_Object* a) => (ON_TextDot*)ONClass.Cast(a, "ON_TextDot");
    public static ON_DetailView* ON_DetailView_Cast(ON_Object* a) => (ON_DetailView*)ONClass.Cast(a, "ON_DetailView");
    public static ON_3dmObjectAttributes* ON_3dmObjectAttributes_Cast(ON_Object* a) => (ON_3dmObjectAttributes*)ONClass.Cast(a, "ON_3dmObjectAttributes");
    public static ON_AnnotationTextDot* ON_AnnotationTextDot_Cast(ON_Object* a) => (ON_AnnotationTextDot*)ONClass.Cast(a, "ON_AnnotationTextDot");
    public static ON_AnnotationArrow* ON_AnnotationArrow_Cast(ON_Object* a) => (ON_AnnotationArrow*)ONClass.Cast(a, "ON_AnnotationArrow");
}
