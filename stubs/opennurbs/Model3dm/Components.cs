// Part of the replacement of the native openNURBS layer: layers, materials, textures and object attributes of a 3dm model.
using System;

/// <summary>
/// ON_3dmObjectAttributes (176 bytes; public fields at the offsets the wrapper reads): +12 uuid, +28 name, +32 url,
/// +36 layer, +40 linetype, +44 material index, +84 color, +88 plot color, +96 plot weight, +104 decoration,
/// +108 wire density, +112 viewport id, +128 active space; private: +132 visible, +133 mode, +134 color source,
/// +135 plot color source, +136 plot weight source, +137 material source, +138 linetype source, +139 display mode, +140 group list (16),
/// +156 display material references (16).
/// </summary>
internal static unsafe class Components
{
    public const int AttributesSize = 176;
    public const double MaxShine = 255.0;

    static Components()
    {
        Hook("ON_Layer", p => WString.Unshare(&((ON_Layer*)p)->m_name), p => WString.Destroy(&((ON_Layer*)p)->m_name));
        Hook("ON_Texture", p => WString.Unshare(&((ON_Texture*)p)->m_filename), p => WString.Destroy(&((ON_Texture*)p)->m_filename));
        Hook("ON_Material", UnshareMaterial, DestroyMaterial);
        Hook("ON_3dmObjectAttributes", UnshareAttributes, DestroyAttributes);
        Hook("ON_Light", p => WString.Unshare(&((ON_Light*)p)->m_light_name), p => WString.Destroy(&((ON_Light*)p)->m_light_name));
        foreach (string c in new[] { "ON_Linetype", "ON_Group", "ON_Font", "ON_DimStyle", "ON_HatchPattern", "ON_InstanceDefinition" }) Archive.Hook(c);
        foreach (var (c, n) in new[] { ("ON_Bitmap", sizeof(ON_Bitmap)), ("ON_WindowsBitmap", sizeof(ON_WindowsBitmap)), ("ON_WindowsBitmapEx", sizeof(ON_WindowsBitmapEx)), ("ON_EmbeddedBitmap", sizeof(ON_EmbeddedBitmap)) }) ONClass.Get(c).Size = n;
        foreach (var (c, n, f) in new (string, int, CtorFn)[] { ("ON_Layer", sizeof(ON_Layer), p => NewLayer((ON_Layer*)p)), ("ON_Material", sizeof(ON_Material), p => NewMaterial((ON_Material*)p)), ("ON_Group", sizeof(ON_Group), p => OnNative.ON_Group_New((ON_Group*)p)), ("ON_Linetype", sizeof(ON_Linetype), p => OnNative.ON_Linetype_New((ON_Linetype*)p)), ("ON_Texture", sizeof(ON_Texture), p => NewTexture((ON_Texture*)p)), ("ON_Light", sizeof(ON_Light), p => DefaultLight((ON_Light*)p)), ("ON_InstanceDefinition", sizeof(ON_InstanceDefinition), p => OnNative.ON_InstanceDefinition_New((ON_InstanceDefinition*)p)), ("ON_Font", sizeof(ON_Font), p => OnNative.ON_Font_New((ON_Font*)p)), ("ON_3dmObjectAttributes", sizeof(ON_3dmObjectAttributes), p => NewAttributes((ON_3dmObjectAttributes*)p)), ("ON_DimStyle", sizeof(ON_DimStyle), p => OnNative.ON_DimStyle_New((ON_DimStyle*)p)), ("ON_HatchPattern", sizeof(ON_HatchPattern), p => OnNative.ON_HatchPattern_New((ON_HatchPattern*)p)), ("ON_HistoryRecord", sizeof(ON_HistoryRecord), p => OnNative.ON_HistoryRecord_New((ON_HistoryRecord*)p)) }) { ONClass.Get(c).Size = n; ONClass.Get(c).Set(f); }
        Archive.Hook("ON_Bitmap");
        ONClass bm = ONClass.Get("ON_Bitmap"); CopyFn names = bm.Find<CopyFn>(); DestroyFn free = bm.Find<DestroyFn>();
        bm.Set<CopyFn>((d, s) => { names(d, s); global::Refs.CopyBits(d, s); });
        bm.Set<DestroyFn>(p => { free(p); OnNative.ON_Bitmap_Destroy((ON_Bitmap*)p); });
        Dumps();
    }

    static Guid Id(void* g) => *(Guid*)g;
    static string RGB(void* c) => TextLog.RGB(*(uint*)c);
    static string Head(int index, void* id, ON_wString* name) => $"index = {index}, id = {Id(id)}, name = \"{WString.Get(name)}\"";
    static void Dumps()
    {
        ONClass.Get("ON_Layer").Set<DumpFn>((p, log) => { var l = (ON_Layer*)p; TextLog.Block(log, "ON_Layer", Head(l->m_layer_index, &l->m_layer_id, &l->m_name),
            $"{(l->m_bVisible ? "visible" : "hidden")}, {(l->m_bLocked ? "locked" : "unlocked")}, color rgb = {RGB(&l->m_color)}",
            $"plot color rgb = {RGB(&l->m_plot_color)}, plot weight = {TextLog.G(l->m_plot_weight_mm)} mm",
            $"material index = {l->m_material_index}, linetype index = {l->m_linetype_index}, parent id = {Id(&l->m_parent_layer_id)}"); });
        ONClass.Get("ON_Material").Set<DumpFn>((p, log) =>
        {
            var m = (ON_Material*)p; var t = new string[4 + NativeArray.Count(&m->m_textures)];
            t[0] = Head(m->m_material_index, &m->m_material_id, &m->m_material_name);
            t[1] = $"diffuse rgb = {RGB(&m->m_diffuse)}, ambient rgb = {RGB(&m->m_ambient)}, emission rgb = {RGB(&m->m_emission)}";
            t[2] = $"specular rgb = {RGB(&m->m_specular)}, reflection rgb = {RGB(&m->m_reflection)}, transparent rgb = {RGB(&m->m_transparent)}";
            t[3] = $"shine = {TextLog.G(m->m_shine)}, transparency = {TextLog.G(m->m_transparency)}, reflectivity = {TextLog.G(m->m_reflectivity)}, index of refraction = {TextLog.G(m->m_index_of_refraction)}";
            for (int i = 4; i < t.Length; i++) t[i] = $"texture[{i - 4}] = \"{WString.Get(&((ON_Texture*)NativeArray.At(&m->m_textures, sizeof(ON_Texture), i - 4))->m_filename)}\"";
            TextLog.Block(log, "ON_Material", t);
        });
        ONClass.Get("ON_Texture").Set<DumpFn>((p, log) => { var t = (ON_Texture*)p; TextLog.Block(log, "ON_Texture", $"id = {Id(&t->m_texture_id)}, file name = \"{WString.Get(&t->m_filename)}\"",
            $"{(t->m_bOn ? "on" : "off")}, type = {t->m_type}, mode = {t->m_mode}, mapping channel = {t->m_mapping_channel_id}"); });
        ONClass.Get("ON_Linetype").Set<DumpFn>((p, log) => { var l = (ON_Linetype*)p; TextLog.Block(log, "ON_Linetype", Head(l->m_linetype_index, &l->m_linetype_id, &l->m_linetype_name),
            $"{NativeArray.Count(&l->m_segments)} segments, pattern length = {TextLog.G(PatternLength(l))}"); });
        ONClass.Get("ON_Group").Set<DumpFn>((p, log) => { var g = (ON_Group*)p; TextLog.Block(log, "ON_Group", Head(g->m_index, &g->m_uuid, &g->m_name)); });
        ONClass.Get("ON_HistoryRecord").Set<DumpFn>((p, log) => { var r = (ON_HistoryRecord*)p; TextLog.Block(log, "ON_HistoryRecord", $"record id = {Id(&r->m_record_id)}, command id = {Id(&r->m_command_id)}, version = {r->m_version}, record type = {r->m_record_type}",
            $"{NativeArray.Count((byte*)p + 52)} antecedents, {NativeArray.Count((byte*)p + 76)} descendants, {NativeArray.Count((byte*)p + 100)} values"); });
        ONClass.Get("ON_InstanceDefinition").Set<DumpFn>((p, log) => { var d = (ON_InstanceDefinition*)p; TextLog.Block(log, "ON_InstanceDefinition", $"id = {Id(&d->m_uuid)}, name = \"{WString.Get(&d->m_name)}\", description = \"{WString.Get(&d->m_description)}\"",
            $"update type = {d->m_idef_update_type}, unit system = {d->m_us.m_unit_system}, {NativeArray.Count(&d->m_object_uuid)} objects"); });
        ONClass.Get("ON_Linetype").Set<IsValidFn>((p, log) => ValidSegments((ON_Linetype*)p));
        ONClass.Get("ON_Group").Set<IsValidFn>((p, log) => !WString.IsEmpty(&((ON_Group*)p)->m_name) && ((ON_Group*)p)->m_index >= 0);
        // An ON_Layer with an empty name is invalid here as in openNURBS. This stub ignores the
        // log argument and prints nothing, whereas openNURBS ON_Layer::IsValid writes a note that
        // the layer name is empty to a text log that is not null.
        ONClass.Get("ON_Layer").Set<IsValidFn>((p, log) => !WString.IsEmpty(&((ON_Layer*)p)->m_name));
        ONClass.Get("ON_HatchPattern").Set<IsValidFn>((p, log) => { var h = (ON_HatchPattern*)p; bool ok = (uint)h->m_type <= 2 && (h->m_type != 1 || NativeArray.Count(&h->m_lines) > 0);
            for (int i = 0; ok && h->m_type == 1 && i < NativeArray.Count(&h->m_lines); i++) ok = OnNative.ON_HatchLine_IsValid(HatchLine(h, i), (ON_TextLog*)log) != 0;
            return ok; });
        ONClass.Get("ON_InstanceDefinition").Set<IsValidFn>((p, log) => { var d = (ON_InstanceDefinition*)p;
            return Id(&d->m_uuid) != Guid.Empty && OnNative.ON_BoundingBox_IsValid(&d->m_bbox) && (d->m_idef_update_type < 2 || !WString.IsEmpty(&d->m_source_archive)); });
        ONClass.Get("ON_Font").Set<DumpFn>((p, log) => { var f = (ON_Font*)p; TextLog.Block(log, "ON_Font", Head(f->m_font_index, &f->m_font_id, &f->m_font_name),
            $"weight = {f->m_font_weight}, {(f->m_font_italic ? "italic" : "upright")}, linefeed ratio = {TextLog.G(f->m_linefeed_ratio)}"); });
        ONClass.Get("ON_DimStyle").Set<DumpFn>((p, log) => { var d = (ON_DimStyle*)p; TextLog.Block(log, "ON_DimStyle", Head(d->m_dimstyle_index, &d->m_dimstyle_id, &d->m_dimstyle_name),
            $"text height = {TextLog.G(d->m_textheight)}, text gap = {TextLog.G(d->m_textgap)}, font index = {d->m_fontindex}, arrow size = {TextLog.G(d->m_arrowsize)}",
            $"extension = {TextLog.G(d->m_extextension)}, offset = {TextLog.G(d->m_extoffset)}, length factor = {TextLog.G(d->m_lengthfactor)}"); });
        ONClass.Get("ON_Light").Set<DumpFn>((p, log) => { var l = (ON_Light*)p; TextLog.Block(log, "ON_Light", Head(l->m_light_index, &l->m_light_id, &l->m_light_name),
            $"{(l->m_bOn != 0 ? "on" : "off")}, style = {l->m_style}, intensity = {TextLog.G(l->m_intensity)}, diffuse rgb = {RGB(&l->m_diffuse)}",
            $"location = {TextLog.Point(&l->m_location.x, 3)}, direction = {TextLog.Point(&l->m_direction.x, 3)}"); });
        ONClass.Get("ON_HatchPattern").Set<DumpFn>((p, log) =>
        {
            var h = (ON_HatchPattern*)p;
            TextLog.Block(log, "ON_HatchPattern", Head(h->m_hatchpattern_index, &h->m_hatchpattern_id, &h->m_hatchpattern_name),
                $"fill type = {(ON_HatchPattern.eFillType)h->m_type}, description = \"{WString.Get(&h->m_description)}\"");
            TextLog.PushIndent(log);
            for (int i = 0; i < NativeArray.Count(&h->m_lines); i++) OnNative.ON_HatchLine_Dump(HatchLine(h, i), (ON_TextLog*)log);
            TextLog.PopIndent(log);
        });
        ONClass.Get("ON_Bitmap").Set<DumpFn>((p, log) => { var b = (ON_Bitmap*)p; TextLog.Block(log, ONClass.Of(p).Name, Head(b->m_bitmap_index, &b->m_bitmap_id, &b->m_bitmap_name),
            $"file name = \"{WString.Get(&b->m_bitmap_filename)}\", {(global::Refs.Width(p))} x {(global::Refs.Height(p))}, {(global::Refs.BitsPerPixel(p))} bits per pixel"); });
        ONClass.Get("ON_3dmObjectAttributes").Set<DumpFn>((p, log) =>
        {
            var a = (byte*)p; var g = new int[NativeArray.Count(Groups(p))];
            for (int i = 0; i < g.Length; i++) g[i] = ((int*)NativeArray.Items(Groups(p)))[i];
            TextLog.Block(log, "ON_3dmObjectAttributes", $"object uuid = {Id(a + 12)}, name = \"{GetName(p)}\", url = \"{WString.Get(Url(p))}\"",
                $"layer index = {*Int(p, 36)}, linetype index = {*Int(p, 40)}, material index = {*Int(p, 44)} (source {a[137]})",
                $"color rgb = {RGB(a + 84)} (source {a[134]}), plot color rgb = {RGB(a + 88)}, plot weight = {TextLog.G(*(double*)(a + 96))} mm",
                $"{(a[132] != 0 ? "visible" : "hidden")}, mode = {a[133]}, wire density = {*Int(p, 108)}, groups = ({string.Join(", ", g)})");
        });
    }

    public static int Compare(ON_Material* a, ON_Material* b)
    {
        int c = string.CompareOrdinal(WString.Get(&a->m_material_name), WString.Get(&b->m_material_name));
        for (int k = 40; c == 0 && k < 96; k += 4) c = ((uint*)((byte*)a + k))[0].CompareTo(((uint*)((byte*)b + k))[0]);
        for (int i = 0; c == 0 && i < Math.Min(NativeArray.Count(&a->m_textures), NativeArray.Count(&b->m_textures)); i++)
            c = Compare((ON_Texture*)NativeArray.At(&a->m_textures, sizeof(ON_Texture), i), (ON_Texture*)NativeArray.At(&b->m_textures, sizeof(ON_Texture), i));
        return c != 0 ? Math.Sign(c) : NativeArray.Count(&a->m_textures).CompareTo(NativeArray.Count(&b->m_textures));
    }
    public static int Compare(ON_Texture* a, ON_Texture* b)
    {
        int c = string.Compare(WString.Get(&a->m_filename), WString.Get(&b->m_filename), StringComparison.OrdinalIgnoreCase);
        for (int k = 36; c == 0 && k < 200; k += 4) c = ((uint*)((byte*)a + k))[0].CompareTo(((uint*)((byte*)b + k))[0]);
        return Math.Sign(c);
    }
    /// <summary>ON_Material::FindTexture: by id, or the first at or after i0 with the file name and type (0: any type); -1 if none.</summary>
    public static int FindTexture(ON_Material* m, string file, int type, int i0, Guid id)
    {
        for (int i = Math.Max(i0, 0); i < NativeArray.Count(&m->m_textures); i++)
        {
            var t = (ON_Texture*)NativeArray.At(&m->m_textures, sizeof(ON_Texture), i);
            if (file == null ? *(Guid*)&t->m_texture_id == id
                : string.Equals(WString.Get(&t->m_filename), file, StringComparison.OrdinalIgnoreCase) && (type == 0 || t->m_type == type)) return i;
        }
        return -1;
    }
    /// <summary>m_uvw = S * m_uvw, S the identity with S[i][j] = s and S[i][3] = t (reverse: -1, 1; tile: count, offset).</summary>
    public static bool Uvw(double* m, int i, int j, double s, double t)
    {
        if (i < 0 || i > 2) return false;
        for (int k = 0; k < 4; k++) m[4 * i + k] = s * m[4 * j + k] + t * m[12 + k];
        return true;
    }
    public static bool Swap(double* m, int i, int j)
    {
        if (i < 0 || i > 2 || j < 0 || j > 2) return false;
        for (int k = 0; k < 4; k++) { double x = m[4 * i + k]; m[4 * i + k] = m[4 * j + k]; m[4 * j + k] = x; }
        return true;
    }

    // ON_DimStyle: bit f of m_valid tells whether field f (ON_DimStyle::eField) is set
    public static void Valid(ON_DimStyle* d, int f, bool on) { if (f >= 0 && f < 32) d->m_valid = on ? d->m_valid | 1 << f : d->m_valid & ~(1 << f); }
    public static void DimStyleDefaults(ON_DimStyle* d)
    {
        foreach (int o in new[] { 160, 164, 168, 172 }) WString.Destroy((ON_wString*)((byte*)d + o));
        for (int k = 40; k < sizeof(ON_DimStyle); k++) ((byte*)d)[k] = 0;
        d->m_extextension = d->m_extoffset = d->m_centermark = 0.5; d->m_arrowsize = d->m_leaderarrowsize = d->m_textheight = d->m_lengthfactor = 1;
        d->m_textgap = 0.25; d->m_textalign = 1; d->m_angleresolution = d->m_lengthresolution = 2; d->m_fontindex = -1;
        d->m_alternate_lengthfactor = 25.4; d->m_alternate_lengthresolution = d->m_alternate_angleresolution = 2;
        d->m_valid = -1;
    }
    // field offsets in ON_DimStyle::eField order (strings at 12 and 160-172; bools at 128, 204, 205)
    static readonly int[] DimFields = { 12, 16, 40, 48, 56, 64, 72, 80, 88, 92, 96, 100, 104, 108, 112, 116, 120, 128, 136, 144, 148, 152, 156, 160, 164, 168, 172, 184, 192, 200, 204, 205 };
    /// <summary>ON_DimStyle::Composite: the fields set in the override replace this style's.</summary>
    public static void Composite(ON_DimStyle* d, ON_DimStyle* o)
    {
        for (int f = 0; f < DimFields.Length; f++)
        {
            if ((o->m_valid >> f & 1) == 0) continue;
            int at = DimFields[f];
            int n = at == 12 || at >= 160 && at <= 172 ? -1 : at == 128 || at >= 204 ? 1 : f >= 8 && f <= 15 || f >= 19 && f <= 22 || at == 16 || at == 200 ? 4 : 8;
            if (n < 0) WString.Assign((ON_wString*)((byte*)d + at), (ON_wString*)((byte*)o + at)); else NativeHeap.Copy((byte*)d + at, (byte*)o + at, n);
            Valid(d, f, true);
        }
    }

    // ON_HistoryRecord: +52 antecedents (ON_UuidList), +100 values (handles of (id, items) pairs)
    public static object[] Values(void* r, int id)
    {
        void* h = (byte*)r + 100;
        for (int i = 0; i < NativeArray.Count(h); i++)
            if (Handles.Obj(((int*)NativeArray.Items(h))[i]) is Tuple<int, object[]> v && v.Item1 == id) return v.Item2;
        return null;
    }
    public static bool Value<T>(void* r, int id, ref T x)
    {
        object[] v = Values(r, id);
        if (v == null || v.Length != 1 || !(v[0] is T)) return false;
        x = (T)v[0];
        return true;
    }
    public static bool Value<T>(void* r, int id, T* x) where T : unmanaged { T v = default; if (!Value(r, id, ref v)) return false; *x = v; return true; }
    public static T[] ValueArray<T>(void* r, int id) => Array.ConvertAll(Values(r, id) ?? new object[0], o => o is T t ? t : default);
    public static int ValueArray<T>(void* r, int id, void* list) where T : unmanaged
    {
        T[] v = ValueArray<T>(r, id);
        NativeArray.Empty(list);
        fixed (T* p = v) for (int i = 0; i < v.Length; i++) NativeArray.Append(list, sizeof(T), p + i);
        return v.Length;
    }
    /// <summary>A geometry value (held as its pointer) of the given class.</summary>
    public static bool Geometry(void* r, int id, string cls, out void* g)
    {
        IntPtr p = IntPtr.Zero;
        g = Value(r, id, ref p) ? ONClass.Cast((void*)p, cls) : null;
        return g != null;
    }
    public static int ValueReport(void* r, void* log)
    {
        void* h = (byte*)r + 100;
        for (int i = 0; i < NativeArray.Count(h); i++)
            if (Handles.Obj(((int*)NativeArray.Items(h))[i]) is Tuple<int, object[]> v) TextLog.Print(log, $"value {v.Item1}: {v.Item2.Length} item(s)\n");
        return NativeArray.Count(h);
    }

    // ON_HatchPattern lines and ON_HatchLine dashes
    public static int AddHatchLine(ON_HatchPattern* p, ON_HatchLine* l) { Archive.New<ON_HatchLine>(NativeArray.AppendNew(&p->m_lines, sizeof(ON_HatchLine)), l); return NativeArray.Count(&p->m_lines) - 1; }
    public static ON_HatchLine* HatchLine(ON_HatchPattern* p, int i) => i >= 0 && i < NativeArray.Count(&p->m_lines) ? (ON_HatchLine*)NativeArray.At(&p->m_lines, sizeof(ON_HatchLine), i) : null;
    public static bool RemoveHatchLine(ON_HatchPattern* p, int i)
    {
        if (HatchLine(p, i) == null) return false;
        Archive.Destroy<ON_HatchLine>(HatchLine(p, i));
        NativeArray.Remove(&p->m_lines, sizeof(ON_HatchLine), i);
        return true;
    }
    public static double PatternLength(ON_HatchLine* l)
    {
        double d = 0;
        for (int i = 0; i < NativeArray.Count(&l->m_dashes); i++) d += Math.Abs(((double*)NativeArray.Items(&l->m_dashes))[i]);
        return d;
    }
    public static bool SameHatchLine(ON_HatchLine* a, ON_HatchLine* b) =>
        a->m_angle == b->m_angle && a->m_base.x == b->m_base.x && a->m_base.y == b->m_base.y && a->m_offset.x == b->m_offset.x && a->m_offset.y == b->m_offset.y
        && NativeArray.Count(&a->m_dashes) == NativeArray.Count(&b->m_dashes) && Same(&a->m_dashes, &b->m_dashes, 8);

    // ON_Linetype: +36 its segments
    public static void* Segments(ON_Linetype* l) => &l->m_segments;
    public static double PatternLength(ON_Linetype* l)
    {
        double d = 0;
        for (int i = 0; i < NativeArray.Count(&l->m_segments); i++) d += ((ON_LinetypeSegment*)NativeArray.At(&l->m_segments, sizeof(ON_LinetypeSegment), i))->m_length;
        return d;
    }
    /// <summary>ON_Linetype::IsValid: one solid segment of positive length, or several of non-negative length.</summary>
    static bool ValidSegments(ON_Linetype* l)
    {
        int n = NativeArray.Count(&l->m_segments);
        for (int i = 0; i < n; i++)
        {
            var s = (ON_LinetypeSegment*)NativeArray.At(&l->m_segments, sizeof(ON_LinetypeSegment), i);
            if (s->m_length < 0 || (uint)s->m_seg_type > 1 || n == 1 && (s->m_length <= 0 || s->m_seg_type != 0)) return false;
        }
        return n > 0;
    }
    public static bool SetSegment(ON_Linetype* l, int i, double length, int type)
    {
        if (i < 0 || i >= NativeArray.Count(&l->m_segments)) return false;
        var g = (ON_LinetypeSegment*)NativeArray.At(&l->m_segments, sizeof(ON_LinetypeSegment), i);
        g->m_length = length; g->m_seg_type = type;
        return true;
    }

    /// <summary>ON_Light::Default: an enabled camera directional light, white, looking down -z.</summary>
    public static void DefaultLight(ON_Light* l)
    {
        WString.Destroy(&l->m_light_name);
        for (int k = 12; k < sizeof(ON_Light); k++) ((byte*)l)[k] = 0;
        l->m_bOn = 1; l->m_style = 4; l->m_intensity = 1; l->m_hotspot = 1; l->m_shadow_intensity = 1; l->m_spot_angle = Math.PI;
        *(uint*)&l->m_diffuse = *(uint*)&l->m_specular = 0xFFFFFF;
        l->m_direction.z = -1; l->m_attenuation.x = 1;
    }

    /// <summary>Runs the static constructor (the class hooks above).</summary>
    public static void Init() { }

    static void Hook(string cls, DestroyFn copy, DestroyFn destroy)
    {
        ONClass c = ONClass.Get(cls);
        c.Set<CopyFn>((d, s) => copy(d));
        c.Set(destroy);
    }

    // ON_Layer
    public static ON_Layer* NewLayer(ON_Layer* l)
    {
        ONClass.Init(l, "ON_Layer");
        l->m_layer_index = l->m_iges_level = l->m_material_index = l->m_linetype_index = -1;
        *(uint*)&l->m_plot_color = 0xFFFFFFFF;
        *(byte*)&l->m_bVisible = 1;
        *(byte*)&l->m_bExpanded = 1;
        return l;
    }
    public static bool SetLayerName(ON_Layer* l, string name) { WString.Set(&l->m_name, name?.Trim()); return !WString.IsEmpty(&l->m_name); }
    public static bool SetLayerIndex(ON_Layer* l, int i) { l->m_layer_index = i; return true; }

    // ON_Texture
    public static ON_Texture* NewTexture(ON_Texture* t)
    {
        ONClass.Init(t, "ON_Texture");
        *(byte*)&t->m_bOn = 1;
        t->m_type = (int)MIROZO.OpenNURBS.IOnTexture.TYPE.bitmap_texture;
        t->m_mode = (int)MIROZO.OpenNURBS.IOnTexture.MODE.modulate_texture;
        t->m_minfilter = t->m_magfilter = (int)MIROZO.OpenNURBS.IOnTexture.FILTER.linear_filter;
        double* x = (double*)&t->m_uvw;
        x[0] = x[5] = x[10] = x[15] = 1;
        t->m_blend_constant_A = 1;
        return t;
    }

    // ON_Material
    public static ON_Material* NewMaterial(ON_Material* m)
    {
        ONClass.Init(m, "ON_Material");
        *(uint*)&m->m_diffuse = 0x808080;
        *(uint*)&m->m_specular = *(uint*)&m->m_reflection = *(uint*)&m->m_transparent = 0xFFFFFF;
        m->m_index_of_refraction = 1;
        return m;
    }
    public static void SetShine(ON_Material* m, double s) => m->m_shine = s < 0 ? 0 : s > MaxShine ? MaxShine : s;
    public static void SetTransparency(ON_Material* m, double t) => m->m_transparency = t < 0 ? 0 : t > 1 ? 1 : t;

    /// <summary>ON_Material::AddTexture: a copy of tx replaces the texture of the same file and type, else is appended; its index.</summary>
    public static int AddTexture(ON_Material* m, ON_Texture* tx)
    {
        void* a = &m->m_textures;
        int es = sizeof(ON_Texture), n = NativeArray.Count(a), i = 0;
        for (; i < n; i++)
        {
            var e = (ON_Texture*)NativeArray.At(a, es, i);
            if (e->m_type == tx->m_type && string.Equals(WString.Get(&e->m_filename), WString.Get(&tx->m_filename), StringComparison.OrdinalIgnoreCase))
                break;
        }
        if (i == n) NativeArray.AppendNew(a, es); else ONClass.Destroy(NativeArray.At(a, es, i));
        var t = (ON_Texture*)NativeArray.At(a, es, i);
        NativeHeap.Copy(t, tx, es);
        ((int*)t)[1] = 0;
        WString.Unshare(&t->m_filename);
        if (*(Guid*)&t->m_texture_id == Guid.Empty) *(Guid*)&t->m_texture_id = Guid.NewGuid();
        return i;
    }

    static void UnshareMaterial(void* p)
    {
        var m = (ON_Material*)p;
        WString.Unshare(&m->m_material_name);
        WString.Unshare(&m->m_flamingo_library);
        NativeArray.Unshare(&m->m_material_channel, 20);
        int es = sizeof(ON_Texture);
        NativeArray.Unshare(&m->m_textures, es);
        for (int i = 0; i < NativeArray.Count(&m->m_textures); i++) WString.Unshare(&((ON_Texture*)NativeArray.At(&m->m_textures, es, i))->m_filename);
    }
    static void DestroyMaterial(void* p)
    {
        var m = (ON_Material*)p;
        WString.Destroy(&m->m_material_name);
        WString.Destroy(&m->m_flamingo_library);
        NativeArray.Destroy(&m->m_material_channel);
        for (int i = 0; i < NativeArray.Count(&m->m_textures); i++) ONClass.Destroy(NativeArray.At(&m->m_textures, sizeof(ON_Texture), i));
        NativeArray.Destroy(&m->m_textures);
    }

    // ON_3dmObjectAttributes
    static ON_wString* Name(void* a) => (ON_wString*)((byte*)a + 28);
    static ON_wString* Url(void* a) => (ON_wString*)((byte*)a + 32);
    public static int* Int(void* a, int off) => (int*)((byte*)a + off);

    public static ON_3dmObjectAttributes* NewAttributes(ON_3dmObjectAttributes* a)
    {
        ONClass.Init(a, "ON_3dmObjectAttributes");
        *Int(a, 40) = *Int(a, 44) = -1;
        *Int(a, 108) = 1;
        *Int(a, 128) = (int)MIROZO.OpenNURBS.OnEnumerations.active_space.model_space;
        *((byte*)a + 132) = 1;
        return a;
    }
    public static ON_3dmObjectAttributes* NewAttributes(ON_3dmObjectAttributes* a, ON_3dmObjectAttributes* src)
    {
        NativeHeap.Copy(a, src, AttributesSize);
        ((int*)a)[1] = 0;
        UnshareAttributes(a);
        ONClass.CopyUserData(a, src);
        return a;
    }
    /// <summary>operator=: a becomes a copy of src.</summary>
    public static void Assign(ON_3dmObjectAttributes* a, ON_3dmObjectAttributes* src)
    {
        if (a == src) return;
        ONClass.Destroy(a);
        NewAttributes(a, src);
    }
    public static int MaterialSource(void* a) => *((byte*)a + 137);
    public static void SetMaterialSource(void* a, int s) => *((byte*)a + 137) = (byte)s;
    public static void SetName(void* a, string s) => WString.Set(Name(a), s);
    public static string GetName(void* a) => WString.Get(Name(a));

    static void UnshareAttributes(void* a) { WString.Unshare(Name(a)); WString.Unshare(Url(a)); NativeArray.Unshare((byte*)a + 140, 4); NativeArray.Unshare(Refs(a), 32); }
    static void DestroyAttributes(void* a) { WString.Destroy(Name(a)); WString.Destroy(Url(a)); NativeArray.Destroy((byte*)a + 140); NativeArray.Destroy(Refs(a)); }
    public static void DefaultAttributes(ON_3dmObjectAttributes* a) { DestroyAttributes(a); for (int k = 12; k < AttributesSize; k++) ((byte*)a)[k] = 0; NewAttributes(a); }
    public static bool SameAttributes(void* a, void* b)
    {
        for (int k = 12; k < 140; k++) if (k != 28 && k != 32 && ((byte*)a)[k] != ((byte*)b)[k]) return false;
        return GetName(a) == GetName(b) && WString.Get(Url(a)) == WString.Get(Url(b)) && Same((byte*)a + 140, (byte*)b + 140, 4) && Same(Refs(a), Refs(b), 32);
    }
    static bool Same(void* x, void* y, int es)
    {
        int n = NativeArray.Count(x);
        if (n != NativeArray.Count(y)) return false;
        for (int k = 0; k < n * es; k++) if (NativeArray.Items(x)[k] != NativeArray.Items(y)[k]) return false;
        return true;
    }

    // groups: +140 the group indices (the last is the top group)
    public static void* Groups(void* a) => (byte*)a + 140;
    public static int FindGroup(void* a, int g) { for (int i = 0; i < NativeArray.Count(Groups(a)); i++) if (((int*)NativeArray.Items(Groups(a)))[i] == g) return i; return -1; }
    public static void AddToGroup(void* a, int g) { if (g >= 0 && FindGroup(a, g) < 0) NativeArray.Append(Groups(a), 4, &g); }
    public static void RemoveFromGroup(void* a, int g) { int i = FindGroup(a, g); if (i >= 0) NativeArray.Remove(Groups(a), 4, i); }
    public static int IsInGroups(void* a, void* list)
    {
        for (int i = 0; i < NativeArray.Count(list); i++) if (FindGroup(a, ((int*)NativeArray.Items(list))[i]) >= 0) return 1;
        return 0;
    }

    /// <summary>Attributes set "from parent" take the parent's value; returns the bits of what was applied (1 visibility, 2 color, 4 material, 8 plot color, 16 plot weight, 32 linetype).</summary>
    public static uint ApplyParentalControl(byte* a, byte* p, uint limits)
    {
        uint done = 0;
        if ((limits & 1) != 0 && p[132] == 0) { a[132] = 0; done |= 1; }
        if ((limits & 2) != 0 && a[134] == 3) { *Int(a, 84) = *Int(p, 84); done |= 2; }
        if ((limits & 4) != 0 && a[137] == 3) { *Int(a, 44) = *Int(p, 44); done |= 4; }
        if ((limits & 8) != 0 && a[135] == 3) { *Int(a, 88) = *Int(p, 88); done |= 8; }
        if ((limits & 16) != 0 && a[136] == 3) { *(double*)(a + 96) = *(double*)(p + 96); done |= 16; }
        if ((limits & 32) != 0 && a[138] == 3) { *Int(a, 40) = *Int(p, 40); done |= 32; }
        return done;
    }

    // display material references: +156 an array of ON_DisplayMaterialRef (viewport id, display material id)
    static void* Refs(void* a) => (byte*)a + 156;
    public static int RefCount(void* a) => NativeArray.Count(Refs(a));
    public static void RemoveRefs(void* a) => NativeArray.Empty(Refs(a));
    public static bool FindRef(void* a, Guid viewport, Guid material, ON_DisplayMaterialRef* found)
    {
        for (int i = 0; i < RefCount(a); i++)
        {
            var r = (Guid*)NativeArray.At(Refs(a), 32, i);
            if ((viewport == Guid.Empty || r[0] == viewport) && (material == Guid.Empty || r[1] == material) && (viewport != Guid.Empty || material != Guid.Empty))
            {
                if (found != null) *found = *(ON_DisplayMaterialRef*)r;
                return true;
            }
        }
        return false;
    }
    /// <summary>Adds the reference, or replaces the display material of its viewport.</summary>
    public static bool AddRef(void* a, ON_DisplayMaterialRef m)
    {
        var g = (Guid*)&m;
        if (g[1] == Guid.Empty) return false;
        for (int i = 0; i < RefCount(a); i++) { var r = (Guid*)NativeArray.At(Refs(a), 32, i); if (r[0] == g[0]) { r[1] = g[1]; return true; } }
        NativeArray.Append(Refs(a), 32, &m);
        return true;
    }
}

internal unsafe partial struct ON_Linetype { [System.Runtime.InteropServices.FieldOffset(36)] public NativeLinetypeSegmentArray m_segments; }
internal unsafe partial struct ON_3dmObjectAttributes
{
    [System.Runtime.InteropServices.FieldOffset(140)] public IntArrayNative m_group;
    [System.Runtime.InteropServices.FieldOffset(156)] public DisplayMaterialRefArray m_dmref;
}
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Explicit, Size = 16)]
internal unsafe struct DisplayMaterialRefArray
{
    [System.Runtime.InteropServices.FieldOffset(4)] public int m_a_h;
    public ON_DisplayMaterialRef* m_a => Handles.Ptr<ON_DisplayMaterialRef>(m_a_h);
}
