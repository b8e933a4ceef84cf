// Part of the replacement of the native openNURBS layer: ONX_Model, its tables, and 3dm files read and written through Rhino3dm.
using System;
using System.Drawing;
using System.IO;
using R = Rhino.DocObjects;
using Rhino.FileIO;

/// <summary>
/// ONX_Model (256 bytes): +0 m_3dm_file_version, +4 m_3dm_opennurbs_version, +8 long m_file_length, +16 m_crc_error_count,
/// +20 handle of its ON_3dmProperties (made on first use),
/// +32 fourteen 16-byte table headers in the order of <see cref="T"/>. ONX_Model_Object (192): +0 byte m_bDeleteObject,
/// +4 handle m_object, +8 m_attributes. ONX_Model_RenderLight (400): +0 m_light, +224 m_attributes.
/// ON_BinaryFile (64): +0 archive mode, +4 the FILE* (a stream handle), +8 3dm version read or written.
/// </summary>
internal static unsafe class Model3dm
{
    public enum T { Mapping, Material, Linetype, Layer, Group, Font, DimStyle, Light, HatchPattern, IDef, Object, Bitmap, HistoryRecord, UserData }
    const int LightSize = 400, LightAttributes = 224, ObjectSize = 192;

    public static int* Int(void* p, int off) => (int*)((byte*)p + off);
    public static void* Table(void* model, T t) => (byte*)model + 32 + 16 * (int)t;
    static int Count(void* model, T t) => NativeArray.Count(Table(model, t));
    static byte* At(void* model, T t, int i) => NativeArray.At(Table(model, t), Size(t), i);

    public static int Size(T t)
    {
        switch (t)
        {
            case T.Material: return sizeof(ON_Material);
            case T.Linetype: return sizeof(ON_Linetype);
            case T.Layer: return sizeof(ON_Layer);
            case T.Group: return sizeof(ON_Group);
            case T.Font: return sizeof(ON_Font);
            case T.DimStyle: return sizeof(ON_DimStyle);
            case T.Light: return LightSize;
            case T.HatchPattern: return sizeof(ON_HatchPattern);
            case T.IDef: return sizeof(ON_InstanceDefinition);
            case T.Object: return ObjectSize;
            case T.Mapping: return sizeof(ON_TextureMapping);
            default: return 4; // bitmaps, history records and user data are held by pointer
        }
    }

    public static ONX_Model* New() => (ONX_Model*)NativeHeap.New(32 + 16 * 14);

    /// <summary>ONX_Model::Destroy: empties every table (what the tables own goes with them).</summary>
    public static void Destroy(void* model)
    {
        foreach (T t in Enum.GetValues(typeof(T)))
        {
            for (int i = 0; i < Count(model, t); i++) DestroyElement(t, At(model, t, i));
            NativeArray.Destroy(Table(model, t));
        }
        void* pr = Handles.Ptr(*Int(model, 20));
        if (pr != null) { ClearProperties(pr); NativeHeap.Delete(pr); }
        *(long*)((byte*)model + 8) = 0;
        *Int(model, 0) = *Int(model, 4) = *Int(model, 16) = *Int(model, 20) = 0;
    }

    // m_properties: revision history, notes and application (their strings are the model's own)
    static readonly int[] PropertyStrings = { 0, 4, 84, 164, 168, 172 };
    public static ON_3dmProperties* Properties(void* model)
    {
        if (*Int(model, 20) == 0) *Int(model, 20) = Handles.Of(NativeHeap.New(sizeof(ON_3dmProperties)));
        return (ON_3dmProperties*)Handles.Ptr(*Int(model, 20));
    }
    static void ClearProperties(void* p) { foreach (int o in PropertyStrings) WString.Destroy((ON_wString*)((byte*)p + o)); }
    /// <summary>m_properties = src (the preview image is not copied).</summary>
    public static void SetProperties(void* model, ON_3dmProperties* src)
    {
        ON_3dmProperties* p = Properties(model);
        if (p == src) return;
        ClearProperties(p);
        NativeHeap.Copy(p, src, sizeof(ON_3dmProperties));
        foreach (int o in PropertyStrings) WString.Unshare((ON_wString*)((byte*)p + o));
        for (int k = 112; k < 164; k++) ((byte*)p)[k] = 0;
    }

    static void DestroyElement(T t, byte* e)
    {
        if (t == T.Object) ObjectDtor(e);
        else if (t == T.Light) LightDtor(e);
        else if (Size(t) == 4) ONClass.Delete(Handles.Ptr(*(int*)e));
        else ONClass.Destroy(e);
    }

    // table elements: copy construction in place
    static void CopyInto(void* dst, void* src, int es)
    {
        NativeHeap.Copy(dst, src, es);
        ((int*)dst)[1] = 0;
        ONClass.Of(src)?.Find<CopyFn>()?.Invoke(dst, src);
        ONClass.CopyUserData(dst, src);
    }
    public static void Reserve(void* table, T t, int n) => NativeArray.Reserve(table, Size(t), n);
    /// <summary>Appends a copy of x (operator= of the element's class).</summary>
    public static void Append(void* table, T t, void* x)
    {
        byte* e = NativeArray.AppendNew(table, Size(t));
        if (t == T.Object) ObjectNew(e, x);
        else if (t == T.Light) LightNew(e, x);
        else CopyInto(e, x, Size(t));
    }

    public static ONX_Model_Object* ObjectNew(void* a) { Components.NewAttributes((ON_3dmObjectAttributes*)((byte*)a + 8)); return (ONX_Model_Object*)a; }
    public static ONX_Model_Object* ObjectNew(void* a, void* b)
    {
        *(byte*)a = *(byte*)b; *Int(a, 4) = *Int(b, 4);
        Components.NewAttributes((ON_3dmObjectAttributes*)((byte*)a + 8), (ON_3dmObjectAttributes*)((byte*)b + 8));
        return (ONX_Model_Object*)a;
    }
    public static void ObjectDtor(void* a)
    {
        if (*(byte*)a != 0) ONClass.Delete(Handles.Ptr(*Int(a, 4)));
        *(byte*)a = 0; *Int(a, 4) = 0;
        ONClass.Destroy((byte*)a + 8);
    }
    public static ONX_Model_RenderLight* LightNew(void* a)
    {
        ONClass.Init(a, "ON_Light");
        Components.NewAttributes((ON_3dmObjectAttributes*)((byte*)a + LightAttributes));
        return (ONX_Model_RenderLight*)a;
    }
    public static ONX_Model_RenderLight* LightNew(void* a, void* b)
    {
        CopyInto(a, b, LightAttributes);
        Components.NewAttributes((ON_3dmObjectAttributes*)((byte*)a + LightAttributes), (ON_3dmObjectAttributes*)((byte*)b + LightAttributes));
        return (ONX_Model_RenderLight*)a;
    }
    public static void LightDtor(void* a) { ONClass.Destroy(a); ONClass.Destroy((byte*)a + LightAttributes); }

    public static ON_BinaryFile* NewArchive(void* a, int mode, void* fp) { *Int(a, 0) = mode; *Int(a, 4) = (int)fp; return (ON_BinaryFile*)a; }
    static Stream StreamOf(void* archive) => archive == null ? null : Files.Stream((void*)*Int(archive, 4));

    /// <summary>ONX_Model::Polish: table indices match positions, ids are set, a default layer exists, object indices are in range.</summary>
    public static void Polish(void* model)
    {
        for (int i = 0; i < Count(model, T.Material); i++)
        {
            var m = (ON_Material*)At(model, T.Material, i);
            m->m_material_index = i;
            if (*(Guid*)&m->m_material_id == Guid.Empty) *(Guid*)&m->m_material_id = Guid.NewGuid();
        }
        if (Count(model, T.Layer) == 0)
        {
            var l = (ON_Layer*)NativeArray.AppendNew(Table(model, T.Layer), Size(T.Layer));
            Components.NewLayer(l);
            Components.SetLayerName(l, "Default");
        }
        for (int i = 0; i < Count(model, T.Layer); i++)
        {
            var l = (ON_Layer*)At(model, T.Layer, i);
            l->m_layer_index = i;
            if (*(Guid*)&l->m_layer_id == Guid.Empty) *(Guid*)&l->m_layer_id = Guid.NewGuid();
        }
        for (int i = 0; i < Count(model, T.Object); i++)
        {
            byte* a = At(model, T.Object, i) + 8;
            if (*(Guid*)(a + 12) == Guid.Empty) *(Guid*)(a + 12) = Guid.NewGuid();
            if (*Int(a, 36) < 0 || *Int(a, 36) >= Count(model, T.Layer)) *Int(a, 36) = 0;
            if (*Int(a, 44) < -1 || *Int(a, 44) >= Count(model, T.Material)) *Int(a, 44) = -1;
        }
    }

    /// <summary>ONX_Model::IsValid: layers and materials at their index, every object present, valid and on a layer.</summary>
    public static bool IsValid(void* model, void* log)
    {
        bool ok = true;
        for (int i = 0; i < Count(model, T.Layer); i++) if (((ON_Layer*)At(model, T.Layer, i))->m_layer_index != i) { Log(log, $"m_layer_table[{i}].LayerIndex() != {i}"); ok = false; }
        for (int i = 0; i < Count(model, T.Material); i++) if (((ON_Material*)At(model, T.Material, i))->m_material_index != i) { Log(log, $"m_material_table[{i}].MaterialIndex() != {i}"); ok = false; }
        for (int i = 0; i < Count(model, T.Object); i++)
        {
            byte* o = At(model, T.Object, i);
            void* g = Handles.Ptr(*Int(o, 4));
            if (g == null || !ONClass.IsValid(g, log)) { Log(log, $"m_object_table[{i}].m_object is not valid"); ok = false; }
            int li = *Int(o, 8 + 36);
            if (li < 0 || li >= Count(model, T.Layer)) { Log(log, $"m_object_table[{i}].m_attributes.m_layer_index = {li} is not valid"); ok = false; }
        }
        return ok;
    }

    static void Log(void* log, string s) { if (log != null) TextLog.Print(log, s + "\n"); }

    static Color ToColor(void* c) { byte* b = (byte*)c; return Color.FromArgb(b[0], b[1], b[2]); }
    static void FromColor(void* c, Color k) => *(uint*)c = (uint)(k.R | k.G << 8 | k.B << 16);

    // ---- writing: the model's tables become a File3dm ----
    public static bool Write(void* model, void* archive, int version, void* log)
    {
        Stream s = StreamOf(archive);
        if (s == null || !s.CanWrite) { Log(log, "ONX_Model::Write - the archive is not open for writing."); return false; }
        var f = new File3dm();
        var pr = (ON_3dmProperties*)Handles.Ptr(*Int(model, 20));
        if (pr != null)
        {
            ON_3dmNotes* n = &pr->m_Notes;
            f.Notes = new File3dmNotes
            {
                Notes = WString.Get(&n->m_notes), IsHtml = n->m_bHTML != 0, IsVisible = n->m_bVisible != 0,
                WindowRectangle = Rectangle.FromLTRB(n->m_window_left, n->m_window_top, n->m_window_right, n->m_window_bottom),
            };
            f.ApplicationName = WString.Get(&pr->m_Application.m_application_name);
            f.ApplicationUrl = WString.Get(&pr->m_Application.m_application_URL);
            f.ApplicationDetails = WString.Get(&pr->m_Application.m_application_details);
        }
        for (int i = 0; i < Count(model, T.Material); i++) f.AllMaterials.Add(ToRhino((ON_Material*)At(model, T.Material, i)));
        for (int i = 0; i < Count(model, T.Layer); i++)
        {
            var l = (ON_Layer*)At(model, T.Layer, i);
            f.AllLayers.Add(new R.Layer
            {
                Name = WString.Get(&l->m_name), Color = ToColor(&l->m_color), IsVisible = *(byte*)&l->m_bVisible != 0,
                IsLocked = *(byte*)&l->m_bLocked != 0, RenderMaterialIndex = l->m_material_index,
            });
        }
        int written = 0;
        for (int i = 0; i < Count(model, T.Object); i++)
        {
            byte* o = At(model, T.Object, i);
            var g = Handles.Ptr(*Int(o, 4));
            Rhino.Geometry.Mesh mesh = ONClass.Cast(g, "ON_Mesh") != null ? ToRhino((ON_Mesh*)g) : null;
            if (mesh == null) { Log(log, $"ONX_Model::Write - m_object_table[{i}]: no 3dm form for this object."); continue; }
            f.Objects.AddMesh(mesh, ToRhino(o + 8));
            written++;
        }
        byte[] bytes = f.ToByteArray(new File3dmWriteOptions { Version = version });
        if (bytes == null || bytes.Length == 0) { Log(log, $"ONX_Model::Write - version {version} can not be written."); return false; }
        s.Write(bytes, 0, bytes.Length);
        s.Flush();
        *Int(archive, 8) = version;
        *Int(model, 0) = version;
        return written == Count(model, T.Object);
    }

    static R.Material ToRhino(ON_Material* m)
    {
        var r = new R.Material
        {
            Name = WString.Get(&m->m_material_name), AmbientColor = ToColor(&m->m_ambient), DiffuseColor = ToColor(&m->m_diffuse),
            EmissionColor = ToColor(&m->m_emission), SpecularColor = ToColor(&m->m_specular), Shine = m->m_shine,
            Transparency = m->m_transparency, Reflectivity = m->m_reflectivity, IndexOfRefraction = m->m_index_of_refraction,
        };
        for (int k = 0; k < NativeArray.Count(&m->m_textures); k++)
        {
            var t = (ON_Texture*)NativeArray.At(&m->m_textures, sizeof(ON_Texture), k);
            var rt = new R.Texture { FileName = WString.Get(&t->m_filename), Enabled = *(byte*)&t->m_bOn != 0 };
            r.SetTexture(rt, (R.TextureType)(*(int*)&t->m_type));
        }
        return r;
    }

    static R.ObjectAttributes ToRhino(byte* a) => new R.ObjectAttributes
    {
        Name = Components.GetName(a), LayerIndex = *Int(a, 36), MaterialIndex = *Int(a, 44),
        MaterialSource = (R.ObjectMaterialSource)Components.MaterialSource(a), ObjectColor = ToColor(a + 84),
        ColorSource = (R.ObjectColorSource)a[134], Visible = a[132] != 0,
    };

    static Rhino.Geometry.Mesh ToRhino(ON_Mesh* m)
    {
        var r = new Rhino.Geometry.Mesh();
        int n = MeshOps.VCount(m);
        for (int i = 0; i < n; i++) { float* v = MeshOps.V(m, i); r.Vertices.Add(v[0], v[1], v[2]); }
        if (MeshOps.HasVertexNormals(m)) for (int i = 0; i < n; i++) { float* v = (float*)NativeArray.At(&m->m_N, 12, i); r.Normals.Add(v[0], v[1], v[2]); }
        if (MeshOps.HasTextureCoordinates(m)) for (int i = 0; i < n; i++) { float* v = (float*)NativeArray.At(&m->m_T, 8, i); r.TextureCoordinates.Add(v[0], v[1]); }
        for (int i = 0; i < MeshOps.FCount(m); i++) { int* f = MeshOps.F(m, i); r.Faces.AddFace(f[0], f[1], f[2], f[3]); }
        return r;
    }

    // ---- reading: a File3dm fills the model's tables ----
    public static bool Read(void* model, void* archive, void* log)
    {
        Stream s = StreamOf(archive);
        File3dm f = null;
        long len = 0;
        if (s != null && s.CanRead)
        {
            len = s.Length;
            var bytes = new byte[len - s.Position];
            int got = 0, k;
            while (got < bytes.Length && (k = s.Read(bytes, got, bytes.Length - got)) > 0) got += k;
            f = File3dm.FromByteArray(bytes);
        }
        if (f == null) { Log(log, "ONX_Model::Read - the archive is not a readable 3dm file."); return false; }
        Destroy(model);
        int v = f.ArchiveVersion;
        *Int(model, 0) = *Int(archive, 8) = v >= 50 ? v / 10 : v;
        *(long*)((byte*)model + 8) = len;
        ON_3dmProperties* pr = Properties(model);
        ON_3dmNotes* n = &pr->m_Notes;
        WString.Set(&n->m_notes, f.Notes.Notes);
        n->m_bHTML = f.Notes.IsHtml ? 1 : 0; n->m_bVisible = f.Notes.IsVisible ? 1 : 0;
        Rectangle r = f.Notes.WindowRectangle;
        n->m_window_left = r.Left; n->m_window_top = r.Top; n->m_window_right = r.Right; n->m_window_bottom = r.Bottom;
        WString.Set(&pr->m_Application.m_application_name, f.ApplicationName);
        WString.Set(&pr->m_Application.m_application_URL, f.ApplicationUrl);
        WString.Set(&pr->m_Application.m_application_details, f.ApplicationDetails);
        WString.Set(&pr->m_RevisionHistory.m_sCreatedBy, f.CreatedBy);
        WString.Set(&pr->m_RevisionHistory.m_sLastEditedBy, f.LastEditedBy);
        pr->m_RevisionHistory.m_revision_count = f.Revision;
        Tm((int*)((byte*)pr + 8), f.Created);
        Tm((int*)((byte*)pr + 44), f.LastEdited);
        foreach (R.Material rm in f.AllMaterials)
        {
            var m = Components.NewMaterial((ON_Material*)NativeArray.AppendNew(Table(model, T.Material), Size(T.Material)));
            m->m_material_index = Count(model, T.Material) - 1;
            *(Guid*)&m->m_material_id = rm.Id;
            WString.Set(&m->m_material_name, rm.Name);
            FromColor(&m->m_ambient, rm.AmbientColor); FromColor(&m->m_diffuse, rm.DiffuseColor);
            FromColor(&m->m_emission, rm.EmissionColor); FromColor(&m->m_specular, rm.SpecularColor);
            m->m_shine = rm.Shine; m->m_transparency = rm.Transparency;
            m->m_reflectivity = rm.Reflectivity; m->m_index_of_refraction = rm.IndexOfRefraction;
            foreach (R.Texture rt in rm.GetTextures())
            {
                ON_Texture* t = Components.NewTexture((ON_Texture*)NativeHeap.New(sizeof(ON_Texture)));
                WString.Set(&t->m_filename, rt.FileName);
                *(int*)&t->m_type = (int)rt.TextureType;
                *(byte*)&t->m_bOn = (byte)(rt.Enabled ? 1 : 0);
                *(Guid*)&t->m_texture_id = rt.Id;
                Components.AddTexture(m, t);
                ONClass.Delete(t);
            }
        }
        foreach (R.Linetype rl in f.AllLinetypes)
        {
            var l = (ON_Linetype*)ONClass.Init(NativeArray.AppendNew(Table(model, T.Linetype), Size(T.Linetype)), "ON_Linetype");
            l->m_linetype_index = Count(model, T.Linetype) - 1;
            WString.Set(&l->m_linetype_name, rl.Name);
        }
        foreach (R.Layer rl in f.AllLayers)
        {
            var l = Components.NewLayer((ON_Layer*)NativeArray.AppendNew(Table(model, T.Layer), Size(T.Layer)));
            l->m_layer_index = Count(model, T.Layer) - 1;
            WString.Set(&l->m_name, rl.Name);
            *(Guid*)&l->m_layer_id = rl.Id; *(Guid*)&l->m_parent_layer_id = rl.ParentLayerId;
            FromColor(&l->m_color, rl.Color);
            *(byte*)&l->m_bVisible = (byte)(rl.IsVisible ? 1 : 0); *(byte*)&l->m_bLocked = (byte)(rl.IsLocked ? 1 : 0);
            l->m_material_index = rl.RenderMaterialIndex; l->m_linetype_index = rl.LinetypeIndex;
        }
        foreach (R.Group rg in f.AllGroups)
        {
            var g = (ON_Group*)ONClass.Init(NativeArray.AppendNew(Table(model, T.Group), Size(T.Group)), "ON_Group");
            g->m_index = Count(model, T.Group) - 1;
            WString.Set(&g->m_name, rg.Name);
        }
        foreach (File3dmObject ro in f.Objects)
        {
            bool light = ro.Geometry is Rhino.Geometry.Light;
            if (!light && !(ro.Geometry is Rhino.Geometry.Mesh)) { Log(log, $"ONX_Model::Read - object {ro.Id}: no replacement for {ro.Geometry?.GetType().Name}."); continue; }
            byte* e = NativeArray.AppendNew(Table(model, light ? T.Light : T.Object), light ? LightSize : ObjectSize);
            byte* a = e + (light ? LightAttributes : 8);
            if (light) LightNew(e); else ObjectNew(e);
            if (!light) { *e = 1; *Int(e, 4) = Handles.Of(FromRhino((Rhino.Geometry.Mesh)ro.Geometry)); }
            R.ObjectAttributes ra = ro.Attributes;
            *(Guid*)(a + 12) = ra.ObjectId;
            Components.SetName(a, ra.Name);
            *Int(a, 36) = ra.LayerIndex; *Int(a, 40) = ra.LinetypeIndex; *Int(a, 44) = ra.MaterialIndex;
            FromColor(a + 84, ra.ObjectColor);
            a[132] = (byte)(ra.Visible ? 1 : 0); a[134] = (byte)ra.ColorSource;
            Components.SetMaterialSource(a, (int)ra.MaterialSource);
        }
        return true;
    }

    /// <summary>struct tm: sec, min, hour, mday, mon (0-11), year - 1900, wday, yday, isdst.</summary>
    static void Tm(int* t, DateTime d)
    {
        t[0] = d.Second; t[1] = d.Minute; t[2] = d.Hour; t[3] = d.Day; t[4] = d.Month - 1; t[5] = d.Year - 1900;
        t[6] = (int)d.DayOfWeek; t[7] = d.DayOfYear - 1; t[8] = 0;
    }

    static ON_Mesh* FromRhino(Rhino.Geometry.Mesh r)
    {
        int n = r.Vertices.Count;
        var m = MeshOps.New((ON_Mesh*)NativeHeap.New(sizeof(ON_Mesh)), r.Faces.Count, n, r.Normals.Count == n, r.TextureCoordinates.Count == n);
        for (int i = 0; i < n; i++) { var p = r.Vertices[i]; MeshOps.SetVertex(m, i, p.X, p.Y, p.Z); }
        if (r.Normals.Count == n) for (int i = 0; i < n; i++) { var p = r.Normals[i]; MeshOps.SetVertexNormal(m, i, p.X, p.Y, p.Z); }
        if (r.TextureCoordinates.Count == n) for (int i = 0; i < n; i++) { var p = r.TextureCoordinates[i]; MeshOps.SetTextureCoord(m, i, p.X, p.Y); }
        for (int i = 0; i < r.Faces.Count; i++) { var q = r.Faces[i]; MeshOps.SetQuad(m, i, q.A, q.B, q.C, q.D); }
        return m;
    }
}
