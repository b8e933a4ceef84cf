// Part of the replacement of the native openNURBS layer: the native functions of the 3dm model and mesh path (bodies in Model3dm, Components, MeshOps).
using System;
using MIROZO.OpenNURBS;

static unsafe partial class OnNative
{
    public static _iobuf* ON_OpenFile(string a, string b) => (_iobuf*)Files.Open(a, b);
    public static ON_BinaryFile* ON_BinaryFile_New(ON_BinaryFile* a, OnEnumerations.archive_mode b, _iobuf* c) => Model3dm.NewArchive(a, (int)b, c);
    public static void ON_wString_Set(ON_wString* a, string b) => WString.Set(a, b);

    public static ONX_Model* ONX_Model_New() => Model3dm.New();
    public static void ONX_Model_Destroy(ONX_Model* a) => Model3dm.Destroy(a);
    public static void ONX_Model_Polish(ONX_Model* a) => Model3dm.Polish(a);
    public static bool ONX_Model_IsValid(ONX_Model* a, ON_TextLog* b) => Model3dm.IsValid(a, b);
    public static bool ONX_Model_Read(ONX_Model* a, ON_BinaryArchive* b, ON_TextLog* c) => Model3dm.Read(a, b, c);
    /// <summary>
    /// The argument d is dropped: only the archive, the version c and the last argument reach
    /// Model3dm.Write. openNURBS's ONX_Model::Write also takes a start-section comment, which it
    /// writes into the archive.
    /// </summary>
    public static bool ONX_Model_Write(ONX_Model* a, ON_BinaryArchive* b, int c, void* d, void* e) => Model3dm.Write(a, b, c, e);
    public static int ONX_Model_get_m_3dm_file_version(ONX_Model* a) => *Model3dm.Int(a, 0);
    public static void ONX_Model_set_m_3dm_file_version(ONX_Model* a, int b) => *Model3dm.Int(a, 0) = b;
    public static int ONX_Model_get_m_3dm_opennurbs_version(ONX_Model* a) => *Model3dm.Int(a, 4);
    public static void ONX_Model_set_m_3dm_opennurbs_version(ONX_Model* a, int b) => *Model3dm.Int(a, 4) = b;
    public static ulong ONX_Model_get_m_file_length_big(ONX_Model* a) => (ulong)*(long*)Model3dm.Int(a, 8);
    public static int ONX_Model_get_m_crc_error_count(ONX_Model* a) => *Model3dm.Int(a, 16);
    public static void ONX_Model_set_m_crc_error_count(ONX_Model* a, int b) => *Model3dm.Int(a, 16) = b;
    public static IntPtr ONX_Model_get_m_mapping_table(ONX_Model* a) => (IntPtr)Model3dm.Table(a, Model3dm.T.Mapping);
    public static IntPtr ONX_Model_get_m_material_table(ONX_Model* a) => (IntPtr)Model3dm.Table(a, Model3dm.T.Material);
    public static IntPtr ONX_Model_get_m_linetype_table(ONX_Model* a) => (IntPtr)Model3dm.Table(a, Model3dm.T.Linetype);
    public static IntPtr ONX_Model_get_m_layer_table(ONX_Model* a) => (IntPtr)Model3dm.Table(a, Model3dm.T.Layer);
    public static IntPtr ONX_Model_get_m_group_table(ONX_Model* a) => (IntPtr)Model3dm.Table(a, Model3dm.T.Group);
    public static IntPtr ONX_Model_get_m_font_table(ONX_Model* a) => (IntPtr)Model3dm.Table(a, Model3dm.T.Font);
    public static IntPtr ONX_Model_get_m_dimstyle_table(ONX_Model* a) => (IntPtr)Model3dm.Table(a, Model3dm.T.DimStyle);
    public static IntPtr ONX_Model_get_m_light_table(ONX_Model* a) => (IntPtr)Model3dm.Table(a, Model3dm.T.Light);
    public static IntPtr ONX_Model_get_m_hatch_pattern_table(ONX_Model* a) => (IntPtr)Model3dm.Table(a, Model3dm.T.HatchPattern);
    public static IntPtr ONX_Model_get_m_idef_table(ONX_Model* a) => (IntPtr)Model3dm.Table(a, Model3dm.T.IDef);
    public static IntPtr ONX_Model_get_m_object_table(ONX_Model* a) => (IntPtr)Model3dm.Table(a, Model3dm.T.Object);
    public static void ONX_Model_MaterialTable_Reserve(IntPtr a, int b) => Model3dm.Reserve((void*)a, Model3dm.T.Material, b);
    public static void ONX_Model_LayerTable_Reserve(IntPtr a, int b) => Model3dm.Reserve((void*)a, Model3dm.T.Layer, b);
    public static void ONX_Model_ObjectTable_Reserve(IntPtr a, int b) => Model3dm.Reserve((void*)a, Model3dm.T.Object, b);
    public static void ONX_Model_LightTable_Reserve(IntPtr a, int b) => Model3dm.Reserve((void*)a, Model3dm.T.Light, b);
    public static void ONX_Model_MaterialTable_Append(IntPtr a, ON_Material* b) => Model3dm.Append((void*)a, Model3dm.T.Material, b);
    public static void ONX_Model_LayerTable_Append(IntPtr a, ON_Layer* b) => Model3dm.Append((void*)a, Model3dm.T.Layer, b);
    public static void ONX_Model_ObjectTable_Append(IntPtr a, ONX_Model_Object* b) => Model3dm.Append((void*)a, Model3dm.T.Object, b);
    public static void ONX_Model_LightTable_Append(IntPtr a, ONX_Model_RenderLight* b) => Model3dm.Append((void*)a, Model3dm.T.Light, b);
    public static ONX_Model_Object* ONX_Model_Object_New(ONX_Model_Object* a) => Model3dm.ObjectNew(a);
    public static ONX_Model_Object* ONX_Model_Object_New(ONX_Model_Object* a, ONX_Model_Object* b) => Model3dm.ObjectNew(a, b);
    public static void ONX_Model_Object_Dtor(ONX_Model_Object* a) => Model3dm.ObjectDtor(a);
    public static ONX_Model_RenderLight* ONX_Model_RenderLight_New(ONX_Model_RenderLight* a) => Model3dm.LightNew(a);
    public static ONX_Model_RenderLight* ONX_Model_RenderLight_New(ONX_Model_RenderLight* a, ONX_Model_RenderLight* b) => Model3dm.LightNew(a, b);
    public static void ONX_Model_RenderLight_Dtor(ONX_Model_RenderLight* a) => Model3dm.LightDtor(a);

    public static ON_Layer* ON_Layer_New(ON_Layer* a) => Components.NewLayer(a);
    public static bool ON_Layer_SetLayerName(ON_Layer* a, string b) => Components.SetLayerName(a, b);
    public static bool ON_Layer_SetLayerIndex(ON_Layer* a, int b) => Components.SetLayerIndex(a, b);
    public static int ON_Layer_LayerIndex(ON_Layer* a) => a->m_layer_index;
    public static int ON_Layer_RenderMaterialIndex(ON_Layer* a) => a->m_material_index;
    public static ON_Texture* ON_Texture_New(ON_Texture* a) => Components.NewTexture(a);
    public static ON_Material* ON_Material_New(ON_Material* a) => Components.NewMaterial(a);
    public static double ON_Material_MaxShine() => Components.MaxShine;
    public static void ON_Material_SetShine(ON_Material* a, double b) => Components.SetShine(a, b);
    public static void ON_Material_SetTransparency(ON_Material* a, double b) => Components.SetTransparency(a, b);
    public static int ON_Material_AddTexture(ON_Material* a, ON_Texture* b) => Components.AddTexture(a, b);
    public static ON_3dmObjectAttributes* ON_3dmObjectAttributes_New(ON_3dmObjectAttributes* a) => Components.NewAttributes(a);
    public static ON_3dmObjectAttributes* ON_3dmObjectAttributes_New(ON_3dmObjectAttributes* a, ON_3dmObjectAttributes* b) => Components.NewAttributes(a, b);
    public static void ON_3dmObjectAttributes_set_m_attributes(ON_3dmObjectAttributes* a, ON_3dmObjectAttributes* b) => Components.Assign(a, b);
    public static OnEnumerations.object_material_source ON_3dmObjectAttributes_MaterialSource(ON_3dmObjectAttributes* a) => (OnEnumerations.object_material_source)Components.MaterialSource(a);
    public static void ON_3dmObjectAttributes_SetMaterialSource(ON_3dmObjectAttributes* a, OnEnumerations.object_material_source b) => Components.SetMaterialSource(a, (int)b);

    public static ON_Mesh* ON_Mesh_New(ON_Mesh* a, int b, int c, bool d, bool e) => MeshOps.New(a, b, c, d, e);
    public static bool ON_Mesh_SetVertex(ON_Mesh* a, int b, ON_3fPoint* c) => MeshOps.SetVertex(a, b, c->x, c->y, c->z);
    public static bool ON_Mesh_SetVertex(ON_Mesh* a, int b, ON_3dPoint* c) => MeshOps.SetVertex(a, b, c->x, c->y, c->z);
    public static bool ON_Mesh_SetVertexNormal(ON_Mesh* a, int b, ON_3fVector* c) => MeshOps.SetVertexNormal(a, b, c->x, c->y, c->z);
    public static bool ON_Mesh_SetVertexNormal(ON_Mesh* a, int b, ON_3dVector* c) => MeshOps.SetVertexNormal(a, b, c->x, c->y, c->z);
    public static bool ON_Mesh_SetTextureCoord(ON_Mesh* a, int b, double c, double d) => MeshOps.SetTextureCoord(a, b, c, d);
    public static bool ON_Mesh_SetTriangle(ON_Mesh* a, int b, int c, int d, int e) => MeshOps.SetTriangle(a, b, c, d, e);
    public static bool ON_Mesh_SetQuad(ON_Mesh* a, int b, int c, int d, int e, int f) => MeshOps.SetQuad(a, b, c, d, e, f);
    public static int ON_Mesh_VertexCount(ON_Mesh* a) => MeshOps.VCount(a);
    public static int ON_Mesh_FaceCount(ON_Mesh* a) => MeshOps.FCount(a);
    public static int ON_Mesh_QuadCount(ON_Mesh* a) => MeshOps.QuadCount(a);
    public static int ON_Mesh_TriangleCount(ON_Mesh* a) => MeshOps.TriangleCount(a);
    public static bool ON_Mesh_HasVertexNormals(ON_Mesh* a) => MeshOps.HasVertexNormals(a);
    public static bool ON_Mesh_HasTextureCoordinates(ON_Mesh* a) => MeshOps.HasTextureCoordinates(a);
    public static bool ON_Mesh_ComputeVertexNormals(ON_Mesh* a) => MeshOps.ComputeVertexNormals(a);
    public static bool ON_Mesh_ComputeFaceNormals(ON_Mesh* a) => MeshOps.ComputeFaceNormals(a);
    public static bool ON_Mesh_ConvertTrianglesToQuads(ON_Mesh* a, double b, double c) => MeshOps.ConvertTrianglesToQuads(a, b, c);
    public static bool ON_Mesh_ReverseTextureCoordinates(ON_Mesh* a, int b) => MeshOps.ReverseTextureCoordinates(a, b);
    public static bool ON_MeshFace_IsTriangle(ON_MeshFace* a) => ((int*)a)[2] == ((int*)a)[3];
    public static bool ON_MeshFace_IsQuad(ON_MeshFace* a) => ((int*)a)[2] != ((int*)a)[3];
}
