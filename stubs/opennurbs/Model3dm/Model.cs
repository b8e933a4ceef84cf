// Part of the replacement of the native openNURBS layer: ONX_Model, its tables, and 3dm files read and written through Rhino3dm.
using System;
using System.Drawing;
using System.IO;
using R = Rhino.DocObjects;
using Rhino.FileIO;

/// <summary>
/// ONX_Model (256 bytes): +0 m_3dm_file_version, +4 m_3dm_opennurbs_version, +8 long m_file_length, +16 m_crc_error_count,
/// +20 handle of its ON_3dmProperties, +24 of its ON_3dmSettings (made on first use),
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

    public static ONX_Model* New() { Components.Init(); return (ONX_Model*)NativeHeap.New(32 + 16 * 14); }

    /// <summary>ONX_Model::Destroy: empties every table (what the tables own goes with them).</summary>
    public static void Destroy(void* model)
    {
        foreach (T t in Enum.GetValues(typeof(T)))
        {
            for (int i = 0; i < Count(model, t); i++) DestroyElement(t, At(model, t, i));
            NativeArray.Destroy(Table(model, t));
        }
        void* pr = Handles.Ptr(*Int(model, 20)), st = Handles.Ptr(*Int(model, 24));
        if (pr != null) { ClearProperties(pr); NativeHeap.Delete(pr); }
        if (st != null) { Archive.Destroy<ON_3dmSettings>(st); NativeHeap.Delete(st); }
        *(long*)((byte*)model + 8) = 0;
        *Int(model, 0) = *Int(model, 4) = *Int(model, 16) = *Int(model, 20) = *Int(model, 24) = 0;
    }

    // m_properties: revision history, notes and application (their strings are the model's own)
    static readonly int[] PropertyStrings = { 0, 4, 84, 164, 168, 172 };
    public static ON_3dmProperties* Properties(void* model)
    {
        if (*Int(model, 20) == 0) *Int(model, 20) = Handles.Of(NativeHeap.New(sizeof(ON_3dmProperties)));
        return (ON_3dmProperties*)Handles.Ptr(*Int(model, 20));
    }
    /// <summary>m_settings (+24: its handle), made with the defaults on first use.</summary>
    public static ON_3dmSettings* Settings(void* model)
    {
        if (*Int(model, 24) == 0) *Int(model, 24) = Handles.Of(Settings3dm.Default((ON_3dmSettings*)NativeHeap.New(sizeof(ON_3dmSettings))));
        return (ON_3dmSettings*)Handles.Ptr(*Int(model, 24));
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

    /// <summary>operator= of an ON_Object of es bytes.</summary>
    public static void Assign(void* dst, void* src, int es) { if (dst != src) { ONClass.Destroy(dst); CopyInto(dst, src, es); } }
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

    /// <summary>table = a copy of src (operator= of the ON_ClassArray).</summary>
    public static void AssignTable(void* table, T t, void* src)
    {
        if (table == src) return;
        for (int i = 0; i < NativeArray.Count(table); i++) DestroyElement(t, NativeArray.At(table, Size(t), i));
        NativeArray.Empty(table);
        NativeArray.Reserve(table, Size(t), NativeArray.Count(src));
        for (int i = 0; i < NativeArray.Count(src); i++) Append(table, t, NativeArray.At(src, Size(t), i));
    }

    /// <summary>ONX_Model::GetRenderMaterial / GetLinetype: a copy of the table entry (by index, or as the attributes choose it), else the default.</summary>
    public static void GetRenderMaterial(void* model, int i, ON_Material* m)
    {
        ONClass.Destroy(m);
        if (i >= 0 && i < Count(model, T.Material)) CopyInto(m, At(model, T.Material, i), Size(T.Material));
        else { for (int k = 12; k < Size(T.Material); k++) ((byte*)m)[k] = 0; Components.NewMaterial(m); }
    }
    public static int MaterialIndex(void* model, byte* a)
    {
        int li = *Int(a, 36);
        return Components.MaterialSource(a) == 1 ? *Int(a, 44) : li >= 0 && li < Count(model, T.Layer) ? ((ON_Layer*)At(model, T.Layer, li))->m_material_index : -1;
    }
    public static void GetLinetype(void* model, int i, ON_Linetype* l)
    {
        ONClass.Destroy(l);
        if (i >= 0 && i < Count(model, T.Linetype)) CopyInto(l, At(model, T.Linetype, i), Size(T.Linetype));
        else { for (int k = 12; k < Size(T.Linetype); k++) ((byte*)l)[k] = 0; l->m_linetype_index = -1; }
    }
    public static int LinetypeIndex(void* model, byte* a)
    {
        int li = *Int(a, 36);
        return a[138] == 1 ? *Int(a, 40) : li >= 0 && li < Count(model, T.Layer) ? ((ON_Layer*)At(model, T.Layer, li))->m_linetype_index : -1;
    }

    /// <summary>ONX_Model::Dump*: a table's count and one line per element (its class and name).</summary>
    public static void DumpTable(void* model, T t, void* log)
    {
        int n = Count(model, t);
        Log(log, $"{t} table: {n} item{(n == 1 ? "" : "s")}");
        TextLog.PushIndent(log);
        for (int i = 0; i < n; i++) Log(log, $"{i}: {Describe(t, At(model, t, i))}");
        TextLog.PopIndent(log);
    }
    static string Describe(T t, byte* e)
    {
        if (t == T.Object) return Describe(e);
        if (Size(t) == 4) return ONClass.Of(Handles.Ptr(*(int*)e))?.Name;
        int name = t == T.Material ? 32 : t == T.Layer ? 96 : t == T.Light ? 32 : t == T.Linetype ? 32 : t == T.HatchPattern ? 16 : t == T.Group || t == T.Font || t == T.DimStyle ? 12 : 0;
        return ONClass.Of(e)?.Name + (name > 0 ? " \"" + WString.Get((ON_wString*)(e + name)) + "\"" : "");
    }
    public static string Describe(byte* o) => $"{ONClass.Of(Handles.Ptr(*Int(o, 4)))?.Name ?? "no object"} \"{Components.GetName(o + 8)}\" on layer {*Int(o, 8 + 36)}";
    public static void Dump(void* model, void* log, bool all)
    {
        Log(log, $"File version: {*Int(model, 0)}\nFile length: {*(long*)((byte*)model + 8)} bytes");
        foreach (T t in Enum.GetValues(typeof(T)))
            if (all) DumpTable(model, t, log); else Log(log, $"{t} table: {Count(model, t)} items");
    }

    public static ONX_Model_Object* ObjectNew(void* a) { Components.NewAttributes((ON_3dmObjectAttributes*)((byte*)a + 8)); return (ONX_Model_Object*)a; }
    public static ONX_Model_Object* ObjectNew(void* a, void* b)
    {
        *(byte*)a = *(byte*)b; *Int(a, 4) = *(byte*)b != 0 ? Handles.Of(ONClass.Duplicate(Handles.Ptr(*Int(b, 4)))) : *Int(b, 4);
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
        Components.DefaultLight((ON_Light*)a);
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
    static void FromColor(void* c, Color k) => OnNative.ON_Color_New((ON_Color*)c, k.R, k.G, k.B);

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
        for (int i = 0; i < Count(model, T.Linetype); i++)
        {
            var l = (ON_Linetype*)At(model, T.Linetype, i);
            var rl = new R.Linetype { Name = WString.Get(&l->m_linetype_name) };
            for (int k = 0; k < NativeArray.Count(&l->m_segments); k++)
            {
                var g = (ON_LinetypeSegment*)NativeArray.At(&l->m_segments, sizeof(ON_LinetypeSegment), k);
                rl.AppendSegment(g->m_length, g->m_seg_type == 0);
            }
            f.AllLinetypes.Add(rl);
        }
        for (int i = 0; i < Count(model, T.DimStyle); i++)
        {
            var d = (ON_DimStyle*)At(model, T.DimStyle, i);
            f.AllDimStyles.Add(new R.DimensionStyle
            {
                Name = WString.Get(&d->m_dimstyle_name), TextHeight = d->m_textheight, ArrowLength = d->m_arrowsize, TextGap = d->m_textgap,
                ExtensionLineExtension = d->m_extextension, ExtensionLineOffset = d->m_extoffset, LengthFactor = d->m_lengthfactor,
                LengthResolution = d->m_lengthresolution, AngleResolution = d->m_angleresolution, Prefix = WString.Get(&d->m_prefix), Suffix = WString.Get(&d->m_suffix),
            });
        }
        for (int i = 0; i < Count(model, T.HatchPattern); i++)
        {
            var h = (ON_HatchPattern*)At(model, T.HatchPattern, i);
            var rh = new R.HatchPattern { Name = WString.Get(&h->m_hatchpattern_name), Description = WString.Get(&h->m_description), FillType = (R.HatchPatternFillType)h->m_type };
            for (int k = 0; k < NativeArray.Count(&h->m_lines); k++)
            {
                var hl = (ON_HatchLine*)NativeArray.At(&h->m_lines, sizeof(ON_HatchLine), k);
                var rl = new R.HatchLine { Angle = hl->m_angle, BasePoint = new Rhino.Geometry.Point2d(hl->m_base.x, hl->m_base.y), Offset = new Rhino.Geometry.Vector2d(hl->m_offset.x, hl->m_offset.y) };
                for (int j = 0; j < NativeArray.Count(&hl->m_dashes); j++) rl.AppendDash(((double*)NativeArray.Items(&hl->m_dashes))[j]);
                rh.AddHatchLine(rl);
            }
            f.AllHatchPatterns.Add(rh);
        }
        // In this stub a layer is written with its name, color, visibility, lock and material
        // index only. Its linetype index and parent id, which Read sets, are left out. openNURBS
        // writes the whole layer.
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
            Rhino.Geometry.GeometryBase r = ToRhino(g);
            if (r == null) { Log(log, $"ONX_Model::Write - m_object_table[{i}]: no 3dm form for this object."); continue; }
            // The attributes built by ToRhino(byte*) carry only name, layer, material index and
            // source, object color and source, and visibility. Read also sets the linetype index,
            // which is not written back here.
            Ann.Add(f.Objects, r, ToRhino(o + 8));
            written++;
        }
        // Lights are not written in this stub, and neither are groups, fonts, instance
        // definitions, texture mappings, bitmaps, history records or user data. openNURBS's
        // ONX_Model::Write writes each of those tables.
        if (Count(model, T.Light) > 0) Log(log, "ONX_Model::Write - the light table is not written (no 3dm form for lights).");
        var st = (ON_3dmSettings*)Handles.Ptr(*Int(model, 24));
        if (st != null)
        {
            ON_3dmUnitsAndTolerances* u = &st->m_ModelUnitsAndTolerances;
            f.Settings.ModelUnitSystem = (Rhino.UnitSystem)u->m_unit_system.m_unit_system;
            f.Settings.ModelAbsoluteTolerance = u->m_absolute_tolerance; f.Settings.ModelAngleToleranceRadians = u->m_angle_tolerance;
            f.Settings.ModelRelativeTolerance = u->m_relative_tolerance; f.Settings.ModelUrl = WString.Get(&st->m_model_URL);
            u = &st->m_PageUnitsAndTolerances; ON_3dmRenderSettings* q = &st->m_RenderSettings; var rs = f.Settings.RenderSettings;
            f.Settings.PageUnitSystem = (Rhino.UnitSystem)u->m_unit_system.m_unit_system; f.Settings.PageAbsoluteTolerance = u->m_absolute_tolerance;
            f.Settings.PageAngleToleranceRadians = u->m_angle_tolerance; f.Settings.PageRelativeTolerance = u->m_relative_tolerance;
            f.Settings.ModelBasepoint = new Rhino.Geometry.Point3d(st->m_model_basepoint.x, st->m_model_basepoint.y, st->m_model_basepoint.z);
            rs.ImageSize = new Size(q->m_image_width, q->m_image_height); rs.ImageDpi = q->m_image_dpi; rs.ImageUnitSystem = (Rhino.UnitSystem)q->m_image_us;
            rs.AmbientLight = ToColor(&q->m_ambient_light); rs.BackgroundStyle = (Rhino.Display.BackgroundStyle)q->m_background_style;
            rs.BackgroundColorTop = ToColor(&q->m_background_color); rs.BackgroundColorBottom = ToColor(&q->m_background_bottom_color);
            rs.UseHiddenLights = q->m_bUseHiddenLights != 0; rs.DepthCue = q->m_bDepthCue != 0; rs.FlatShade = q->m_bFlatShade != 0;
            rs.RenderBackfaces = q->m_bRenderBackfaces != 0; rs.RenderPoints = q->m_bRenderPoints != 0; rs.RenderCurves = q->m_bRenderCurves != 0;
            rs.RenderIsoparams = q->m_bRenderIsoparams != 0; rs.RenderMeshEdges = q->m_bRenderMeshEdges != 0; rs.RenderAnnotations = q->m_bRenderAnnotation != 0;
            rs.AntialiasLevel = (Rhino.AntialiasLevel)q->m_antialias_style; rs.ShadowmapLevel = q->m_shadowmap_style;
            for (ON_3dmConstructionPlane* c = st->m_named_cplanes.m_a; c < st->m_named_cplanes.m_a + st->m_named_cplanes.m_count; c++)
                f.NamedConstructionPlanes.Add(new R.ConstructionPlane { Name = WString.Get(&c->m_name), Plane = Ann.ToRhino(&c->m_plane), GridSpacing = c->m_grid_spacing,
                    SnapSpacing = c->m_snap_spacing, GridLineCount = c->m_grid_line_count, ThickLineFrequency = c->m_grid_thick_frequency, DepthBuffered = c->m_bDepthBuffer });
            ToRhino(&st->m_views, f.Views); ToRhino(&st->m_named_views, f.NamedViews);
            ON_EarthAnchorPoint* e = &st->m_earth_anchor_point;
            f.EarthAnchorPoint = new R.EarthAnchorPoint
            {
                EarthBasepointLatitude = e->m_earth_basepoint_latitude, EarthBasepointLongitude = e->m_earth_basepoint_longitude, EarthBasepointElevation = e->m_earth_basepoint_elevation,
                EarthBasepointElevationZero = (R.BasepointZero)e->m_earth_basepoint_elevation_zero, ModelBasePoint = Ann.P3(VG.R(&e->m_model_basepoint)),
                ModelNorth = (Rhino.Geometry.Vector3d)Ann.P3(VG.R(&e->m_model_north)), ModelEast = (Rhino.Geometry.Vector3d)Ann.P3(VG.R(&e->m_model_east)),
                Name = WString.Get(&e->m_name), Description = WString.Get(&e->m_description),
            };
        }
        byte[] bytes = f.ToByteArray(new File3dmWriteOptions { Version = version });
        if (bytes == null || bytes.Length == 0) { Log(log, $"ONX_Model::Write - version {version} can not be written."); return false; }
        s.Write(bytes, 0, bytes.Length);
        s.Flush();
        *Int(archive, 8) = version;
        *Int(model, 0) = version;
        return written == Count(model, T.Object);
    }

    /// <summary>ON_WriteOneObjectArchive: a model holding the object alone (on a default layer), written as a 3dm file.</summary>
    public static bool WriteOne(void* archive, int version, void* o)
    {
        ONX_Model* m = New();
        byte* e = NativeArray.AppendNew(Table(m, T.Object), ObjectSize);
        ObjectNew(e);
        *Int(e, 4) = Handles.Of(o);
        Polish(m);
        bool ok = Write(m, archive, version, null);
        Destroy(m);
        NativeHeap.Delete(m);
        return ok;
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
            r.SetTexture(rt, (R.TextureType)t->m_type);
        }
        return r;
    }

    static void FromRhino(ON_Light* l, Rhino.Geometry.Light r)
    {
        WString.Set(&l->m_light_name, r.Name);
        l->m_bOn = r.IsEnabled ? 1 : 0; l->m_style = (int)r.LightStyle;
        *(Rhino.Geometry.Point3d*)&l->m_location = r.Location; *(Rhino.Geometry.Vector3d*)&l->m_direction = r.Direction;
        FromColor(&l->m_ambient, r.Ambient); FromColor(&l->m_diffuse, r.Diffuse); FromColor(&l->m_specular, r.Specular);
        l->m_intensity = r.Intensity; l->m_spot_angle = r.SpotAngleRadians; l->m_spot_exponent = r.SpotExponent; l->m_hotspot = r.HotSpot;
        *(Rhino.Geometry.Vector3d*)&l->m_length = r.Length; *(Rhino.Geometry.Vector3d*)&l->m_width = r.Width; l->m_shadow_intensity = r.ShadowIntensity;
        *(Guid*)&l->m_light_id = r.Id;
    }

    static R.ObjectAttributes ToRhino(byte* a) => new R.ObjectAttributes
    {
        Name = Components.GetName(a), LayerIndex = *Int(a, 36), MaterialIndex = *Int(a, 44),
        MaterialSource = (R.ObjectMaterialSource)Components.MaterialSource(a), ObjectColor = ToColor(a + 84),
        ColorSource = (R.ObjectColorSource)a[134], Visible = a[132] != 0,
    };

    /// <summary>The 3dm form of an annotation, mesh or brep, or of a curve or surface as NURBS; null for other objects.</summary>
    static Rhino.Geometry.GeometryBase ToRhino(void* g)
    {
        if (Ann.ToRhino(g) is Rhino.Geometry.GeometryBase an) return an;
        if (ONClass.Cast(g, "ON_Mesh") != null) return ToRhino((ON_Mesh*)g);
        if (ONClass.Cast(g, "ON_Brep") != null) return BrepOps.ToRhino((ON_Brep*)g, p => ToRhino((void*)p));
        bool curve = ONClass.Cast(g, "ON_Curve") != null;
        if (!curve && ONClass.Cast(g, "ON_Surface") == null) return null;
        void* n = ONClass.Cast(g, curve ? "ON_NurbsCurve" : "ON_NurbsSurface");
        bool own = n == null;
        if (own && (curve ? Crv.NurbForm(g, (ON_NurbsCurve*)(n = Crv.NewNurbs())) : Srf.NurbForm(g, (ON_NurbsSurface*)(n = Srf.NewNurbs()))) == 0) { ONClass.Delete(n); return null; }
        Rhino.Geometry.GeometryBase r = curve ? (Rhino.Geometry.GeometryBase)ToRhino((ON_NurbsCurve*)n) : ToRhino((ON_NurbsSurface*)n);
        if (own) ONClass.Delete(n);
        return r;
    }
    static void* FromRhino(Rhino.Geometry.GeometryBase r)
    {
        void* an = Ann.FromRhino(r);
        if (an != null) return an;
        if (r is Rhino.Geometry.Mesh m) return FromRhino(m);
        if (r is Rhino.Geometry.Brep br) return BrepOps.FromRhino(br, x => (IntPtr)FromRhino(x));
        if (r is Rhino.Geometry.Curve c) return FromRhino(c.ToNurbsCurve());
        if (r is Rhino.Geometry.Surface s) return FromRhino(s.ToNurbsSurface());
        return null;
    }
    static Rhino.Geometry.Point3d Euclid(double* cv, int dim, bool rat, out double w)
    {
        w = rat ? cv[dim] : 1;
        return new Rhino.Geometry.Point3d(cv[0] / w, dim > 1 ? cv[1] / w : 0, dim > 2 ? cv[2] / w : 0);
    }
    // views: name, projection (1 parallel, 2 perspective), camera and frustum
    static void ToRhino(Native3dmViewArray* a, System.Collections.Generic.IList<R.ViewInfo> l)
    {
        for (ON_3dmView* w = a->m_a; w < a->m_a + a->m_count; w++)
        {
            var v = new R.ViewInfo { Name = WString.Get(&w->m_name) }; var vp = v.Viewport; ON_Viewport* p = &w->m_vp;
            vp.IsPerspectiveProjection = p->m_projection == 2;
            if (p->m_bValidCamera)
            {
                vp.SetCameraLocation(Ann.P3(VG.R(&p->m_CamLoc))); vp.SetCameraDirection((Rhino.Geometry.Vector3d)Ann.P3(VG.R(&p->m_CamDir)));
                vp.SetCameraUp((Rhino.Geometry.Vector3d)Ann.P3(VG.R(&p->m_CamUp)));
            }
            if (p->m_bValidFrustum) vp.SetFrustum(p->m_frus_left, p->m_frus_right, p->m_frus_bottom, p->m_frus_top, p->m_frus_near, p->m_frus_far);
            l.Add(v);
        }
    }
    static void FromRhino(Native3dmViewArray* a, System.Collections.Generic.IList<R.ViewInfo> l)
    {
        foreach (R.ViewInfo v in l)
        {
            var w = (ON_3dmView*)NativeArray.AppendNew(a, sizeof(ON_3dmView)); var vp = v.Viewport; ON_Viewport* p = &w->m_vp;
            OnNative.ON_3dmView_Default(w); WString.Set(&w->m_name, v.Name);
            p->m_projection = vp.IsPerspectiveProjection ? 2 : 1;
            VG.R(&p->m_CamLoc) = Ann.V3(vp.CameraLocation); VG.R(&p->m_CamDir) = Ann.V3((Rhino.Geometry.Point3d)vp.CameraDirection);
            VG.R(&p->m_CamUp) = Ann.V3((Rhino.Geometry.Point3d)vp.CameraUp); View.Frame(p);
            if (vp.IsValidFrustum) OnNative.ON_Viewport_SetFrustum(p, vp.FrustumLeft, vp.FrustumRight, vp.FrustumBottom, vp.FrustumTop, vp.FrustumNear, vp.FrustumFar);
        }
    }
    static void Homogeneous(double* cv, int dim, bool rat, Rhino.Geometry.ControlPoint p)
    {
        double w = rat ? p.Weight : 1;
        cv[0] = p.Location.X * w;
        if (dim > 1) cv[1] = p.Location.Y * w;
        if (dim > 2) cv[2] = p.Location.Z * w;
        if (rat) cv[dim] = w;
    }
    internal static Rhino.Geometry.NurbsCurve ToRhino(ON_NurbsCurve* c)
    {
        bool rat = c->m_is_rat != 0;
        var r = new Rhino.Geometry.NurbsCurve(c->m_dim, rat, c->m_order, c->m_cv_count);
        for (int i = 0; i < Crv.KnotCount(c); i++) r.Knots[i] = Crv.Knot(c)[i];
        for (int i = 0; i < c->m_cv_count; i++) r.Points.SetPoint(i, Euclid(Crv.CV(c, i), c->m_dim, rat, out double w), w);
        return r;
    }
    internal static ON_NurbsCurve* FromRhino(Rhino.Geometry.NurbsCurve r)
    {
        ON_NurbsCurve* c = Crv.NewNurbs(r.Dimension, r.IsRational, r.Order, r.Points.Count);
        for (int i = 0; i < Crv.KnotCount(c); i++) Crv.Knot(c)[i] = r.Knots[i];
        for (int i = 0; i < c->m_cv_count; i++) Homogeneous(Crv.CV(c, i), c->m_dim, r.IsRational, r.Points[i]);
        return c;
    }
    static Rhino.Geometry.NurbsSurface ToRhino(ON_NurbsSurface* s)
    {
        bool rat = s->m_is_rat != 0;
        var r = Rhino.Geometry.NurbsSurface.Create(s->m_dim, rat, s->m_order[0], s->m_order[1], s->m_cv_count[0], s->m_cv_count[1]);
        for (int i = 0; i < Srf.KnotCount(s, 0); i++) r.KnotsU[i] = Srf.Knot(s, 0)[i];
        for (int i = 0; i < Srf.KnotCount(s, 1); i++) r.KnotsV[i] = Srf.Knot(s, 1)[i];
        for (int i = 0; i < s->m_cv_count[0]; i++)
            for (int j = 0; j < s->m_cv_count[1]; j++) r.Points.SetPoint(i, j, Euclid(Srf.CV(s, i, j), s->m_dim, rat, out double w), w);
        return r;
    }
    static ON_NurbsSurface* FromRhino(Rhino.Geometry.NurbsSurface r)
    {
        ON_NurbsSurface* s = Srf.NewNurbs();
        Srf.Create(s, 3, r.IsRational, r.OrderU, r.OrderV, r.Points.CountU, r.Points.CountV);
        for (int i = 0; i < Srf.KnotCount(s, 0); i++) Srf.Knot(s, 0)[i] = r.KnotsU[i];
        for (int i = 0; i < Srf.KnotCount(s, 1); i++) Srf.Knot(s, 1)[i] = r.KnotsV[i];
        for (int i = 0; i < s->m_cv_count[0]; i++)
            for (int j = 0; j < s->m_cv_count[1]; j++) Homogeneous(Srf.CV(s, i, j), 3, r.IsRational, r.Points.GetControlPoint(i, j));
        return s;
    }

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
        *Int(model, 0) = *Int(archive, 8) = f.ArchiveVersion;
        *(long*)((byte*)model + 8) = len;
        ON_3dmUnitsAndTolerances* u = &Settings(model)->m_ModelUnitsAndTolerances;
        u->m_unit_system.m_unit_system = (int)f.Settings.ModelUnitSystem;
        u->m_absolute_tolerance = f.Settings.ModelAbsoluteTolerance; u->m_angle_tolerance = f.Settings.ModelAngleToleranceRadians;
        u->m_relative_tolerance = f.Settings.ModelRelativeTolerance; WString.Set(&Settings(model)->m_model_URL, f.Settings.ModelUrl);
        u = &Settings(model)->m_PageUnitsAndTolerances; ON_3dmRenderSettings* q = &Settings(model)->m_RenderSettings; var rs = f.Settings.RenderSettings;
        u->m_unit_system.m_unit_system = (int)f.Settings.PageUnitSystem; u->m_absolute_tolerance = f.Settings.PageAbsoluteTolerance;
        u->m_angle_tolerance = f.Settings.PageAngleToleranceRadians; u->m_relative_tolerance = f.Settings.PageRelativeTolerance;
        var bp = f.Settings.ModelBasepoint; Settings(model)->m_model_basepoint.x = bp.X; Settings(model)->m_model_basepoint.y = bp.Y; Settings(model)->m_model_basepoint.z = bp.Z;
        q->m_image_width = rs.ImageSize.Width; q->m_image_height = rs.ImageSize.Height; q->m_image_dpi = rs.ImageDpi; q->m_image_us = (int)rs.ImageUnitSystem;
        FromColor(&q->m_ambient_light, rs.AmbientLight); q->m_background_style = (int)rs.BackgroundStyle;
        FromColor(&q->m_background_color, rs.BackgroundColorTop); FromColor(&q->m_background_bottom_color, rs.BackgroundColorBottom);
        q->m_bUseHiddenLights = rs.UseHiddenLights ? 1 : 0; q->m_bDepthCue = rs.DepthCue ? 1 : 0; q->m_bFlatShade = rs.FlatShade ? 1 : 0;
        q->m_bRenderBackfaces = rs.RenderBackfaces ? 1 : 0; q->m_bRenderPoints = rs.RenderPoints ? 1 : 0; q->m_bRenderCurves = rs.RenderCurves ? 1 : 0;
        q->m_bRenderIsoparams = rs.RenderIsoparams ? 1 : 0; q->m_bRenderMeshEdges = rs.RenderMeshEdges ? 1 : 0; q->m_bRenderAnnotation = rs.RenderAnnotations ? 1 : 0;
        q->m_antialias_style = (int)rs.AntialiasLevel; q->m_shadowmap_style = rs.ShadowmapLevel;
        ON_3dmSettings* st = Settings(model);
        foreach (R.ConstructionPlane rc in f.NamedConstructionPlanes)
        {
            var c = (ON_3dmConstructionPlane*)NativeArray.AppendNew(&st->m_named_cplanes, sizeof(ON_3dmConstructionPlane));
            OnNative.ON_3dmConstructionPlane_Default(c); WString.Set(&c->m_name, rc.Name); Ann.FromRhino(&c->m_plane, rc.Plane);
            c->m_grid_spacing = rc.GridSpacing; c->m_snap_spacing = rc.SnapSpacing; c->m_grid_line_count = rc.GridLineCount;
            c->m_grid_thick_frequency = rc.ThickLineFrequency; c->m_bDepthBuffer = rc.DepthBuffered;
        }
        FromRhino(&st->m_views, f.Views); FromRhino(&st->m_named_views, f.NamedViews);
        R.EarthAnchorPoint ea = f.EarthAnchorPoint; ON_EarthAnchorPoint* ep = &st->m_earth_anchor_point;
        ep->m_earth_basepoint_latitude = ea.EarthBasepointLatitude; ep->m_earth_basepoint_longitude = ea.EarthBasepointLongitude;
        ep->m_earth_basepoint_elevation = ea.EarthBasepointElevation; ep->m_earth_basepoint_elevation_zero = (int)ea.EarthBasepointElevationZero;
        VG.R(&ep->m_model_basepoint) = Ann.V3(ea.ModelBasePoint); VG.R(&ep->m_model_north) = Ann.V3((Rhino.Geometry.Point3d)ea.ModelNorth);
        VG.R(&ep->m_model_east) = Ann.V3((Rhino.Geometry.Point3d)ea.ModelEast); WString.Set(&ep->m_name, ea.Name); WString.Set(&ep->m_description, ea.Description);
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
        // This stub fills only the material, linetype, layer, dimension style, hatch pattern and
        // group tables, and the object and light tables from the file's objects. Fonts, instance
        // definitions, texture mappings, bitmaps, history records and user data stay empty,
        // whereas openNURBS's ONX_Model::Read reads them all.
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
                t->m_type = (int)rt.TextureType;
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
            for (int k = 0; k < rl.SegmentCount; k++)
            {
                rl.GetSegment(k, out double sl, out bool solid);
                var g = new ON_LinetypeSegment { m_length = sl, m_seg_type = solid ? 0 : 1 };
                NativeArray.Append(&l->m_segments, sizeof(ON_LinetypeSegment), &g);
            }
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
        // Only a few dimension style fields are taken from the file here; the rest keep the values
        // from Components.DimStyleDefaults. openNURBS reads every field of the stored dimension
        // style.
        foreach (R.DimensionStyle rd in f.AllDimStyles)
        {
            var d = (ON_DimStyle*)ONClass.Init(NativeArray.AppendNew(Table(model, T.DimStyle), Size(T.DimStyle)), "ON_DimStyle");
            Components.DimStyleDefaults(d);
            d->m_dimstyle_index = Count(model, T.DimStyle) - 1;
            *(Guid*)&d->m_dimstyle_id = rd.Id;
            WString.Set(&d->m_dimstyle_name, rd.Name); WString.Set(&d->m_prefix, rd.Prefix); WString.Set(&d->m_suffix, rd.Suffix);
            d->m_textheight = rd.TextHeight; d->m_arrowsize = rd.ArrowLength; d->m_textgap = rd.TextGap; d->m_extextension = rd.ExtensionLineExtension;
            d->m_extoffset = rd.ExtensionLineOffset; d->m_lengthfactor = rd.LengthFactor; d->m_lengthresolution = rd.LengthResolution; d->m_angleresolution = rd.AngleResolution;
        }
        foreach (R.HatchPattern rh in f.AllHatchPatterns)
        {
            var h = (ON_HatchPattern*)ONClass.Init(NativeArray.AppendNew(Table(model, T.HatchPattern), Size(T.HatchPattern)), "ON_HatchPattern");
            h->m_hatchpattern_index = Count(model, T.HatchPattern) - 1;
            *(Guid*)&h->m_hatchpattern_id = rh.Id;
            WString.Set(&h->m_hatchpattern_name, rh.Name); WString.Set(&h->m_description, rh.Description);
            h->m_type = (int)rh.FillType;
            foreach (R.HatchLine rl in rh.HatchLines)
            {
                var hl = (ON_HatchLine*)NativeArray.AppendNew(&h->m_lines, sizeof(ON_HatchLine));
                hl->m_angle = rl.Angle; hl->m_base.x = rl.BasePoint.X; hl->m_base.y = rl.BasePoint.Y; hl->m_offset.x = rl.Offset.X; hl->m_offset.y = rl.Offset.Y;
                foreach (double dash in rl.GetDashes) NativeArray.Append(&hl->m_dashes, 8, &dash);
            }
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
            void* g = light ? null : FromRhino(ro.Geometry);
            if (!light && g == null) { Log(log, $"ONX_Model::Read - object {ro.Id}: no replacement for {ro.Geometry?.GetType().Name}."); continue; }
            byte* e = NativeArray.AppendNew(Table(model, light ? T.Light : T.Object), light ? LightSize : ObjectSize);
            byte* a = e + (light ? LightAttributes : 8);
            if (light) LightNew(e); else ObjectNew(e);
            if (!light) { *e = 1; *Int(e, 4) = Handles.Of(g); }
            else { FromRhino((ON_Light*)e, (Rhino.Geometry.Light)ro.Geometry); ((ON_Light*)e)->m_light_index = Count(model, T.Light) - 1; }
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
