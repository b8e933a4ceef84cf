// Part of the replacement of the native openNURBS layer: material and mapping references, bitmaps, user data, earth anchor points.
using System;

/// <summary>
/// ON_MaterialRef (60): +0 plug-in id, +16 material id, +32 backface id, +48 source, +52 index, +56 backface index.
/// ON_MappingRef (32): +0 plug-in id, +16 channels. ON_MappingChannel (152): +0 mapping id, +16 index, +20 channel id, +24 xform.
/// ON_RenderingAttributes (16): the material refs; ON_ObjectRenderingAttributes (36) adds +16 the mapping refs and the shadow flags.
/// ON_WindowsBitmap (52): +40 handle of its BITMAPINFO block (header, palette, bits). ON_EmbeddedBitmap (56): +40 handle of its buffer.
/// </summary>
internal static unsafe class Refs
{
    /// <summary>
    /// Cmp orders ids by raw bytes. openNURBS's ON_UuidCompare compares Data1, Data2 and Data3 as
    /// numbers first, so on little-endian machines the two can order unequal ids differently. They
    /// still agree on which ids are equal.
    /// </summary>
    static int Cmp(void* a, void* b, int n) { for (int k = 0; k < n; k++) if (((byte*)a)[k] != ((byte*)b)[k]) return ((byte*)a)[k] < ((byte*)b)[k] ? -1 : 1; return 0; }
    static Guid G(void* p, int off = 0) => *(Guid*)((byte*)p + off);
    /// <summary>m = x * m (row-major 4x4).</summary>
    public static void Apply(double* x, double* m) => VG.Mul(x, m, m);
    static byte* Find(void* list, int es, int off, Guid id)
    {
        for (int i = 0; i < NativeArray.Count(list); i++) if (G(NativeArray.At(list, es, i), off) == id) return NativeArray.At(list, es, i);
        return null;
    }
    static int CompareArrays(void* a, void* b, int es, Func<IntPtr, IntPtr, int> cmp)
    {
        int n = NativeArray.Count(a), c = n.CompareTo(NativeArray.Count(b));
        for (int i = 0; c == 0 && i < n; i++) c = cmp((IntPtr)NativeArray.At(a, es, i), (IntPtr)NativeArray.At(b, es, i));
        return c;
    }

    public static ON_MaterialRef* NewMaterialRef(ON_MaterialRef* r)
    {
        for (int k = 0; k < 52; k++) ((byte*)r)[k] = 0;
        r->m_material_index = r->m_material_backface_index = -1;
        return r;
    }
    public static int Compare(ON_MaterialRef* a, ON_MaterialRef* b) => Cmp(a, b, 52) != 0 ? Cmp(a, b, 52) : (a->m_material_index, a->m_material_backface_index).CompareTo((b->m_material_index, b->m_material_backface_index));
    public static int Compare(ON_DisplayMaterialRef* a, ON_DisplayMaterialRef* b) => Cmp(a, b, 32);

    public static ON_MappingChannel* NewChannel(ON_MappingChannel* c)
    {
        for (int k = 0; k < 24; k++) ((byte*)c)[k] = 0;
        c->m_mapping_index = -1;
        VG.Id((double*)&c->m_object_xform);
        return c;
    }
    public static int Compare(ON_MappingChannel* a, ON_MappingChannel* b)
    {
        int c = a->m_mapping_channel_id.CompareTo(b->m_mapping_channel_id);
        return c != 0 ? c : Cmp(a, b, 16) != 0 ? Cmp(a, b, 16) : Cmp(&a->m_object_xform, &b->m_object_xform, 128);
    }
    public static int Compare(ON_MappingRef* a, ON_MappingRef* b)
    {
        int c = Cmp(a, b, 16);
        return c != 0 ? c : CompareArrays(&a->m_mapping_channels, &b->m_mapping_channels, sizeof(ON_MappingChannel), (x, y) => Compare((ON_MappingChannel*)x, (ON_MappingChannel*)y));
    }
    public static ON_MappingChannel* Channel(ON_MappingRef* r, int id)
    {
        for (int i = 0; i < NativeArray.Count(&r->m_mapping_channels); i++)
        {
            var c = (ON_MappingChannel*)NativeArray.At(&r->m_mapping_channels, sizeof(ON_MappingChannel), i);
            if (c->m_mapping_channel_id == id) return c;
        }
        return null;
    }
    public static ON_MappingChannel* Channel(ON_MappingRef* r, Guid mapping) => (ON_MappingChannel*)Find(&r->m_mapping_channels, sizeof(ON_MappingChannel), 0, mapping);
    public static bool DeleteChannel(ON_MappingRef* r, int id)
    {
        ON_MappingChannel* c = Channel(r, id);
        if (c == null) return false;
        NativeArray.Remove(&r->m_mapping_channels, sizeof(ON_MappingChannel), (int)(((byte*)c - NativeArray.Items(&r->m_mapping_channels)) / sizeof(ON_MappingChannel)));
        return true;
    }
    public static bool ChangeChannel(ON_MappingRef* r, int from, int to)
    {
        ON_MappingChannel* c = Channel(r, from);
        if (c == null || from != to && Channel(r, to) != null) return false;
        c->m_mapping_channel_id = to;
        return true;
    }
    public static bool Transform(ON_MappingRef* r, double* x)
    {
        for (int i = 0; i < NativeArray.Count(&r->m_mapping_channels); i++) Apply(x, (double*)&((ON_MappingChannel*)NativeArray.At(&r->m_mapping_channels, sizeof(ON_MappingChannel), i))->m_object_xform);
        return true;
    }

    public static int Compare(ON_RenderingAttributes* a, ON_RenderingAttributes* b) =>
        CompareArrays(a, b, sizeof(ON_MaterialRef), (x, y) => Compare((ON_MaterialRef*)x, (ON_MaterialRef*)y));
    /// <summary>No two references of the same plug-in.</summary>
    public static bool Unique(void* list, int es, void* log)
    {
        for (int i = 0; i < NativeArray.Count(list); i++)
            for (int j = 0; j < i; j++)
                if (G(NativeArray.At(list, es, i)) == G(NativeArray.At(list, es, j))) { TextLog.Print(log, $"references {j} and {i} have the same plug-in id\n"); return false; }
        return true;
    }
    public static ON_MaterialRef* MaterialRef(ON_RenderingAttributes* a, Guid plugin) => (ON_MaterialRef*)Find(a, sizeof(ON_MaterialRef), 0, plugin);
    public static ON_MappingRef* MappingRef(ON_ObjectRenderingAttributes* a, Guid plugin) => (ON_MappingRef*)Find(&a->m_mappings, sizeof(ON_MappingRef), 0, plugin);
    public static void DefaultObjectRendering(ON_ObjectRenderingAttributes* a)
    {
        Settings3dm.Default<ON_ObjectRenderingAttributes>(a);
        a->m_bCastsShadows = a->m_bReceivesShadows = true;
    }
    public static int Compare(ON_ObjectRenderingAttributes* a, ON_ObjectRenderingAttributes* b)
    {
        int c = Compare((ON_RenderingAttributes*)a, (ON_RenderingAttributes*)b);
        if (c == 0) c = CompareArrays(&a->m_mappings, &b->m_mappings, sizeof(ON_MappingRef), (x, y) => Compare((ON_MappingRef*)x, (ON_MappingRef*)y));
        return c != 0 ? c : Cmp(&a->m_bCastsShadows, &b->m_bCastsShadows, 2);
    }
    public static bool Transform(ON_ObjectRenderingAttributes* a, double* x)
    {
        for (int i = 0; i < NativeArray.Count(&a->m_mappings); i++) Transform((ON_MappingRef*)NativeArray.At(&a->m_mappings, sizeof(ON_MappingRef), i), x);
        return true;
    }

    // ON_MappingTag (152): +0 mapping id, +16 type, +20 crc, +24 mesh xform
    public static ON_MappingTag* DefaultTag(ON_MappingTag* t) { for (int k = 0; k < 24; k++) ((byte*)t)[k] = 0; VG.Id((double*)&t->m_mesh_xform); return t; }
    public static void SetTag(ON_MappingTag* t, ON_TextureMapping* m)
    {
        DefaultTag(t);
        *(Guid*)t = G(&m->m_mapping_id); t->m_mapping_type = m->m_type;
        var b = new byte[sizeof(ON_TextureMapping) - 36];
        for (int k = 0; k < b.Length; k++) b[k] = ((byte*)m)[36 + k];
        t->m_mapping_crc = CheckSum.CRC32(0, b, 0, b.Length);
    }
    public static int Compare(ON_MappingTag* a, ON_MappingTag* b, bool id, bool crc, bool xform)
    {
        int c = id ? Cmp(a, b, 16) : 0;
        if (c == 0 && crc) c = a->m_mapping_crc.CompareTo(b->m_mapping_crc);
        if (c == 0 && xform) c = Cmp(&a->m_mesh_xform, &b->m_mesh_xform, 128);
        return c != 0 ? c : a->m_mapping_type.CompareTo(b->m_mapping_type);
    }
    public static bool IsIdentity(double* m) { for (int k = 0; k < 16; k++) if (m[k] != (k % 5 == 0 ? 1 : 0)) return false; return true; }

    // ON_WindowsBitmap: a BITMAPINFOHEADER (40 bytes: +4 width, +8 height, +14 bits per pixel, +32 colors used), the palette, the bits
    static int* Header(void* b) => (int*)Handles.Ptr(*(int*)((byte*)b + 40));
    public static int Width(void* b) => ONClass.Cast(b, "ON_WindowsBitmap") != null && Header(b) != null ? Header(b)[1] : 0;
    public static int Height(void* b) => ONClass.Cast(b, "ON_WindowsBitmap") != null && Header(b) != null ? Math.Abs(Header(b)[2]) : 0;
    public static int BitsPerPixel(void* b) => ONClass.Cast(b, "ON_WindowsBitmap") != null && Header(b) != null ? ((ushort*)Header(b))[7] : 0;
    public static int SizeofScan(void* b) => (Width(b) * BitsPerPixel(b) + 31) / 32 * 4;
    public static int Colors(void* b) => Header(b) == null ? 0 : Header(b)[8] > 0 ? Header(b)[8] : BitsPerPixel(b) <= 8 && BitsPerPixel(b) > 0 ? 1 << BitsPerPixel(b) : 0;
    public static bool Create(void* b, int width, int height, int bpp)
    {
        Destroy(b);
        if (width < 1 || height < 1 || Array.IndexOf(new[] { 1, 4, 8, 16, 24, 32 }, bpp) < 0) return false;
        int colors = bpp <= 8 ? 1 << bpp : 0, scan = (width * bpp + 31) / 32 * 4;
        int* h = (int*)NativeHeap.New(40 + 4 * colors + scan * height);
        h[0] = 40; h[1] = width; h[2] = height; ((ushort*)h)[6] = 1; ((ushort*)h)[7] = (ushort)bpp; h[5] = scan * height; h[8] = colors;
        *(int*)((byte*)b + 40) = Handles.Of(h);
        return true;
    }
    /// <summary>d gets its own copy of the pixel block (or owned embedded buffer, +40) of s.</summary>
    public static void CopyBits(void* d, void* s)
    {
        void* h = ONClass.Cast(s, "ON_WindowsBitmap") != null || ONClass.Cast(s, "ON_EmbeddedBitmap") != null && ((ON_EmbeddedBitmap*)s)->m_free_buffer != 0 ? Handles.Ptr(*(int*)((byte*)s + 40)) : null;
        if (h != null) { void* c = NativeHeap.New(NativeHeap.SizeOf(h)); NativeHeap.Copy(c, h, NativeHeap.SizeOf(h)); *(int*)((byte*)d + 40) = Handles.Of(c); }
    }
    public static void Destroy(void* b) { void* h = Header(b); if (h != null) NativeHeap.Delete(h); *(int*)((byte*)b + 40) = 0; }
    /// <summary>
    /// Only a byte count and the raw block are written here, with no chunk version and no
    /// compression. So these bytes round-trip through this stub's Read, not through openNURBS's
    /// ON_WindowsBitmap reader.
    /// </summary>
    public static bool Write(void* b, void* a)
    {
        void* h = Header(b);
        int n = h == null ? 0 : NativeHeap.SizeOf(h);
        return Archive.W(a, n) && Archive.W(a, h, n);
    }
    public static bool Read(void* b, void* a)
    {
        int n = 0;
        if (!Archive.R(a, &n, 4) || n < 0) return false;
        Destroy(b);
        if (n == 0) return true;
        void* h = NativeHeap.New(n);
        *(int*)((byte*)b + 40) = Handles.Of(h);
        return Archive.R(a, h, n);
    }
    public static void CreateBuffer(ON_EmbeddedBitmap* e, int n)
    {
        DestroyBuffer(e);
        if (n <= 0) return;
        *(int*)((byte*)e + 40) = Handles.Of(NativeHeap.New(n));
        e->m_sizeof_buffer = n; e->m_free_buffer = 1;
    }
    public static void DestroyBuffer(ON_EmbeddedBitmap* e)
    {
        void* p = Handles.Ptr(*(int*)((byte*)e + 40));
        if (p != null && e->m_free_buffer != 0) NativeHeap.Delete(p);
        *(int*)((byte*)e + 40) = 0; e->m_sizeof_buffer = e->m_free_buffer = e->m_biffer_crc32 = 0;
    }

    // ON_UserData (184): +12 user data id, +28 application id, +48 xform; a CNativeUserData (200) holds +184 the handle of its managed type
    public static ON_UserData* NewUserData(void* p, string cls)
    {
        for (int k = 0; k < 184; k++) ((byte*)p)[k] = 0;
        ONClass.Init(p, ONClass.Register(cls, "ON_UserData").Name);
        VG.Id((double*)((byte*)p + 48));
        return (ON_UserData*)p;
    }
    public static ON_UserData* NewNativeUserData(CNativeUserData* p, Type t, Guid plugin)
    {
        NewUserData(p, "CNativeUserData");
        *(Guid*)((byte*)p + 12) = t.GUID;
        *(Guid*)((byte*)p + 28) = plugin;
        *(int*)((byte*)p + 184) = Handles.OfObject(t);
        return (ON_UserData*)p;
    }

    // ON_EarthAnchorPoint: the model compass is the plane at the model base point with x east and y north
    public static bool Compass(ON_EarthAnchorPoint* e, double* plane)
    {
        double* x = &e->m_model_east.x, y = &e->m_model_north.x;
        double lx = Math.Sqrt(x[0] * x[0] + x[1] * x[1] + x[2] * x[2]), ly = Math.Sqrt(y[0] * y[0] + y[1] * y[1] + y[2] * y[2]);
        if (lx == 0 || ly == 0) return false;
        double* o = &e->m_model_basepoint.x;
        for (int k = 0; k < 3; k++) { plane[k] = o[k]; plane[3 + k] = x[k] / lx; plane[6 + k] = y[k] / ly; }
        plane[9] = plane[4] * plane[8] - plane[5] * plane[7]; plane[10] = plane[5] * plane[6] - plane[3] * plane[8]; plane[11] = plane[3] * plane[7] - plane[4] * plane[6];
        double lz = Math.Sqrt(plane[9] * plane[9] + plane[10] * plane[10] + plane[11] * plane[11]);
        if (lz == 0) return false;
        for (int k = 9; k < 12; k++) plane[k] /= lz;
        plane[12] = plane[9]; plane[13] = plane[10]; plane[14] = plane[11]; plane[15] = -(plane[9] * o[0] + plane[10] * o[1] + plane[11] * o[2]);
        return true;
    }
    /// <summary>Model coordinates to (latitude, longitude, elevation): compass coordinates in meters over a spherical earth (WGS84 radius).</summary>
    public static bool ModelToEarth(ON_EarthAnchorPoint* e, ON_UnitSystem* us, double* x)
    {
        double* p = stackalloc double[16];
        if (!Compass(e, p)) return false;
        double s = Settings3dm.UnitScale(us->m_unit_system, 4), r = 6378137.0, lat = e->m_earth_basepoint_latitude * Math.PI / 180;
        double[] k = { s * 180 / (Math.PI * r), s * 180 / (Math.PI * r * Math.Max(Math.Cos(lat), 1e-12)), s };
        int[] axis = { 6, 3, 9 };
        double[] at = { e->m_earth_basepoint_latitude, e->m_earth_basepoint_longitude, e->m_earth_basepoint_elevation };
        for (int i = 0; i < 3; i++)
        {
            double* a = p + axis[i];
            for (int j = 0; j < 3; j++) x[4 * i + j] = k[i] * a[j];
            x[4 * i + 3] = at[i] - k[i] * (a[0] * p[0] + a[1] * p[1] + a[2] * p[2]);
        }
        x[12] = x[13] = x[14] = 0; x[15] = 1;
        return true;
    }
}

internal unsafe partial struct ON_RenderingAttributes { [System.Runtime.InteropServices.FieldOffset(0)] public MaterialRefNative m_materials; }
internal unsafe partial struct ON_ObjectRenderingAttributes { [System.Runtime.InteropServices.FieldOffset(0)] public MaterialRefNative m_materials; }
/// <summary>ON_Bitmap's strings and the pixel block's handle (+40), for the layout of the structs that embed an ON_WindowsBitmap.</summary>
internal unsafe partial struct ON_WindowsBitmap
{
    [System.Runtime.InteropServices.FieldOffset(32)] public ON_wString m_bitmap_name; [System.Runtime.InteropServices.FieldOffset(36)] public ON_wString m_bitmap_filename;
    [System.Runtime.InteropServices.FieldOffset(40)] public int m_bits_h;
}
