// Part of the replacement of the native openNURBS layer: layers, materials, textures and object attributes of a 3dm model.
using System;

/// <summary>
/// ON_3dmObjectAttributes (176 bytes; public fields at the offsets the wrapper reads): +12 uuid, +28 name, +32 url,
/// +36 layer, +40 linetype, +44 material index, +84 color, +88 plot color, +96 plot weight, +104 decoration,
/// +108 wire density, +112 viewport id, +128 active space; private: +132 visible, +133 mode, +134 color source,
/// +135 plot color source, +136 plot weight source, +137 material source, +138 linetype source, +140 group list (16).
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
    }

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
        *(int*)&t->m_type = 1; // bitmap_texture
        *(int*)&t->m_mode = 1; // modulate_texture
        *(int*)&t->m_minfilter = *(int*)&t->m_magfilter = 1; // linear_filter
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
            if (*(int*)&e->m_type == *(int*)&tx->m_type && string.Equals(WString.Get(&e->m_filename), WString.Get(&tx->m_filename), StringComparison.OrdinalIgnoreCase))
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
        *Int(a, 128) = 1; // model_space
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

    static void UnshareAttributes(void* a) { WString.Unshare(Name(a)); WString.Unshare(Url(a)); NativeArray.Unshare((byte*)a + 140, 4); }
    static void DestroyAttributes(void* a) { WString.Destroy(Name(a)); WString.Destroy(Url(a)); NativeArray.Destroy((byte*)a + 140); }
}
