// Part of the replacement of the native openNURBS layer: class tags of ON_Object, their registry and virtual dispatch.
using System;
using System.Collections.Generic;
using System.Security.Cryptography;
using System.Text;

// Virtual functions; an area plugs its class's behaviour in with ONClass.Get("ON_X").Set<Fn>(...).
internal unsafe delegate bool IsValidFn(void* p, void* log);
internal unsafe delegate void DumpFn(void* p, void* log);
internal unsafe delegate bool TransformFn(void* p, double* xform);
internal unsafe delegate bool BBoxFn(void* p, double* min, double* max);
/// <summary>dst holds a bytewise copy of src: make the handles it owns (strings, arrays, pointers) its own.</summary>
internal unsafe delegate void CopyFn(void* dst, void* src);
internal unsafe delegate void DestroyFn(void* p);
internal unsafe delegate void CtorFn(void* p);
internal unsafe delegate int SizeOfFn(void* p);
/// <summary>Shared shape of virtuals told apart by name: "Dimension" (IntFn); "IsDeformable", "MakeDeformable", "IsMorphable", "HasBrepForm" (TestFn).</summary>
internal unsafe delegate int IntFn(void* p);
internal unsafe delegate bool TestFn(void* p);
internal unsafe delegate uint DataCRCFn(void* p, uint crc);
internal unsafe delegate void* BrepFormFn(void* p, void* brep);
internal unsafe delegate void ComponentIndexFn(void* p, int* ci);
internal unsafe delegate bool EvaluatePointFn(void* p, void* objref, double* point);

/// <summary>
/// An openNURBS class. Every ON_Object holds the class's tag at +0 (then +4 the handle of its first ON_UserData).
/// ON_ClassId* is a 4-byte block holding the tag. ON_UserData: +12 uuid, +44 copy count, +48 xform, +176 owner, +180 next.
/// </summary>
internal sealed unsafe class ONClass
{
    // base>class:object type(hex),... (names without "ON_")
    const string Tree = "Object>Geometry,Layer:40,Material:80,Texture,Linetype,Group,Font,DimStyle,HatchPattern,Bitmap,HistoryRecord,"
        + "TextureMapping,3dmObjectAttributes,UserData:400,BrepRegion,BrepFaceSide,InstanceDefinition:800|Geometry>Curve:4,Surface:8,"
        + "Brep:10,Mesh:20,Point:1,PointCloud:2,PointGrid:2,Annotation:200,Annotation2:200,TextDot:2000,AnnotationArrow:200,Hatch:10000,"
        + "DetailView:8000,NurbsCage:8000000,MorphControl:20000,BrepLoop:80000,MeshVertexRef:1000000,MeshEdgeRef:2000000,"
        + "MeshFaceRef:4000000,Viewport,Light:100,InstanceRef:1000|Curve>LineCurve,ArcCurve,PolylineCurve,PolyCurve,NurbsCurve,"
        + "CurveProxy,CurveOnSurface|CurveProxy>BrepEdge,BrepTrim|Surface>NurbsSurface,PlaneSurface,RevSurface,SumSurface,SurfaceProxy"
        + "|SurfaceProxy>BrepFace,OffsetSurface|PlaneSurface>ClippingPlaneSurface:20000000|Point>BrepVertex,AnnotationTextDot"
        + "|Annotation>LinearDimension,RadialDimension,AngularDimension,TextEntity,Leader|Annotation2>LinearDimension2,"
        + "RadialDimension2,AngularDimension2,OrdinateDimension2,TextEntity2,Leader2|Bitmap>WindowsBitmap,EmbeddedBitmap"
        + "|WindowsBitmap>WindowsBitmapEx|UserData>UnknownUserData";

    static readonly Dictionary<string, ONClass> all = new Dictionary<string, ONClass>();
    static readonly List<ONClass> order = new List<ONClass>();
    static int mark;

    public readonly string Name;
    public readonly ONClass Base;
    public readonly int Tag, ObjectType, Mark;
    public readonly Guid Uuid;
    public readonly void* Id;
    /// <summary>The name as a NUL-terminated UTF-16 buffer (ON_ClassId::ClassName).</summary>
    public readonly char* CName;
    /// <summary>Bytes of an object of the class (0: the size of its heap block).</summary>
    public int Size;
    readonly Dictionary<string, Delegate> fns = new Dictionary<string, Delegate>();

    ONClass(string name, ONClass b, int type)
    {
        Name = name; Base = b; ObjectType = type == 0 && b != null ? b.ObjectType : type; Mark = mark;
        using (var md5 = MD5.Create()) Uuid = new Guid(md5.ComputeHash(Encoding.ASCII.GetBytes(name)));
        Tag = Handles.OfObject(this);
        Id = NativeHeap.New(4); *(int*)Id = Tag;
        CName = (char*)NativeHeap.New(2 * name.Length + 2);
        for (int i = 0; i < name.Length; i++) CName[i] = name[i];
        all[name] = this; order.Add(this);
    }

    static ONClass()
    {
        new ONClass("ON_Object", null, 0);
        foreach (string g in Tree.Split('|'))
        {
            string[] bc = g.Split('>');
            foreach (string c in bc[1].Split(','))
            {
                string[] nt = c.Split(':');
                new ONClass("ON_" + nt[0], all["ON_" + bc[0]], nt.Length > 1 ? Convert.ToInt32(nt[1], 16) : 0);
            }
        }
    }

    public static ONClass Get(string name) => all.TryGetValue(name, out ONClass c) ? c : null;
    /// <summary>Adds a class outside the table (e.g. a user data subclass) or returns the one of that name.</summary>
    public static ONClass Register(string name, string baseName) => Get(name) ?? new ONClass(name, Get(baseName), 0);
    /// <summary>Class of an object by its tag; null for null or an untagged block.</summary>
    public static ONClass Of(void* p) => FromId(p);
    public static ONClass FromId(void* id) { Areas.Init(); return id == null ? null : Handles.Obj(*(int*)id) as ONClass; }

    /// <summary>Every area's registration of its classes' virtuals, run once (the table above ready) before the first dispatch.</summary>
    static class Areas
    {
        static Areas() { Crv.Init(); Srf.Init(); BrepOps.Init(); Offset.Init(); MeshOps.Init(); Components.Init(); Ann.Init(); Misc.Init(); Cage.Init(); }
        public static void Init() { }
    }
    /// <summary>The constructor's part: stamps the tag of class <paramref name="name"/> at +0 and returns p.</summary>
    public static void* Init(void* p, string name) { if (p != null) *(int*)p = Get(name).Tag; return p; }

    public bool IsDerivedFrom(ONClass b) { for (ONClass c = this; c != null; c = c.Base) if (c == b) return true; return false; }
    /// <summary>Plugs in a virtual, keyed by its delegate type's name or by <paramref name="name"/>.</summary>
    public void Set<T>(T fn, string name = null) where T : Delegate => fns[name ?? typeof(T).Name] = fn;
    /// <summary>The nearest override along the base chain, or null.</summary>
    public T Find<T>(string name = null) where T : Delegate
    {
        for (ONClass c = this; c != null; c = c.Base) if (c.fns.TryGetValue(name ?? typeof(T).Name, out Delegate d)) return (T)d;
        return null;
    }
    static T Find<T>(void* p, string name = null) where T : Delegate => Of(p)?.Find<T>(name);

    // ON_ClassId
    public static char* ClassName(void* id) => FromId(id) is ONClass c ? c.CName : null;
    public static char* BaseClassName(void* id) => FromId(id)?.Base is ONClass b ? b.CName : null;
    public static void* BaseClass(void* id) => FromId(id)?.Base?.Id;
    public static int IncrementMark() => ++mark;
    public static int GetMark(void* id) => FromId(id)?.Mark ?? 0;
    /// <summary>Classes of this layer are built in, so none is ever purged.</summary>
    public static int Purge(int m) => 0;
    public static void DumpAll(void* log)
    {
        TextLog.Print(log, "ON_ClassId::Dump()\n");
        foreach (ONClass c in order) TextLog.Print(log, $"{c.Name} : {c.Base?.Name} {c.Uuid}\n");
    }
    /// <summary>ON_ClassId::Create: a new default object of the class (null if its size is unknown).</summary>
    public static void* Create(void* id)
    {
        ONClass c = FromId(id);
        if (c == null || c.Size <= 0) return null;
        void* p = NativeHeap.New(c.Size);
        *(int*)p = c.Tag;
        c.Find<CtorFn>()?.Invoke(p);
        return p;
    }

    // ON_Object
    public static void* ClassId(void* p) => Of(p)?.Id;
    public static int ObjectTypeOf(void* p) => Of(p)?.ObjectType ?? 0;
    public static bool IsKindOf(void* p, void* id) => Of(p)?.IsDerivedFrom(FromId(id)) ?? false;
    /// <summary>X::Cast: p when its class is X or derives from X, else null.</summary>
    public static void* Cast(void* p, string name) => Of(p)?.IsDerivedFrom(Get(name)) == true ? p : null;
    public static bool IsValid(void* p, void* log) => Find<IsValidFn>(p)?.Invoke(p, log) ?? true;
    public static void Dump(void* p, void* log)
    {
        DumpFn f = Find<DumpFn>(p);
        if (f != null) f(p, log);
        else TextLog.Print(log, $"class name: {Of(p)?.Name}\nclass uuid: {Of(p)?.Uuid}\n");
    }
    public static int SizeOf(void* p) => Find<SizeOfFn>(p)?.Invoke(p) ?? (Of(p)?.Size > 0 ? Of(p).Size : NativeHeap.SizeOf(p));

    public static uint DataCRC(void* p, uint crc) => Find<DataCRCFn>(p)?.Invoke(p, crc) ?? crc;
    public static int Dimension(void* p) => Find<IntFn>(p, "Dimension")?.Invoke(p) ?? 3;
    /// <summary>IsDeformable, MakeDeformable, IsMorphable, HasBrepForm: false unless the class says otherwise.</summary>
    public static bool Test(void* p, string name) => Find<TestFn>(p, name)?.Invoke(p) ?? false;
    public static void* BrepForm(void* p, void* brep) => Find<BrepFormFn>(p)?.Invoke(p, brep);
    public static bool EvaluatePoint(void* p, void* objref, double* point) => Find<EvaluatePointFn>(p)?.Invoke(p, objref, point) ?? false;
    /// <summary>ci: ON_COMPONENT_INDEX (type, index); (invalid_type, -1) unless the class says otherwise.</summary>
    public static void ComponentIndex(void* p, int* ci)
    {
        ComponentIndexFn f = Find<ComponentIndexFn>(p);
        if (f != null) f(p, ci); else { ci[0] = 0; ci[1] = -1; }
    }

    public static void* Duplicate(void* p)
    {
        ONClass c = Of(p);
        if (c == null) return null;
        int n = c.Size > 0 ? c.Size : NativeHeap.SizeOf(p);
        void* q = NativeHeap.New(n);
        NativeHeap.Copy(q, p, n);
        ((int*)q)[1] = 0;
        c.Find<CopyFn>()?.Invoke(q, p);
        CopyUserData(q, p);
        return q;
    }

    /// <summary>The virtual destructor: releases what the object owns, not its block.</summary>
    public static void Destroy(void* p) { if (p == null) return; Find<DestroyFn>(p)?.Invoke(p); PurgeUserData(p); }
    public static void Delete(void* p) { Destroy(p); NativeHeap.Delete(p); }

    // ON_Geometry; xform: 16 doubles, row-major
    public static bool Transform(void* p, double* x)
    {
        TransformFn f = Find<TransformFn>(p);
        if (f == null || !f(p, x)) return false;
        TransformUserData(p, x);
        return true;
    }

    /// <summary>GetBoundingBox: min/max of p, united with the given box when grow is set and that box is valid.</summary>
    public static bool GetBBox(void* p, double* min, double* max, bool grow)
    {
        double* a = stackalloc double[6];
        BBoxFn f = Find<BBoxFn>(p);
        if (f == null || !f(p, a, a + 3)) return grow && min[0] <= max[0];
        bool g = grow && min[0] <= max[0] && min[1] <= max[1] && min[2] <= max[2];
        for (int i = 0; i < 3; i++)
        {
            min[i] = g ? Math.Min(min[i], a[i]) : a[i];
            max[i] = g ? Math.Max(max[i], a[i + 3]) : a[i + 3];
        }
        return true;
    }

    /// <summary>ON_Geometry::BoundingBox: box (min, max) of p; (1,0,0),(-1,0,0) when it has none.</summary>
    public static void BoundingBox(void* p, double* box)
    {
        for (int i = 0; i < 6; i++) box[i] = 0;
        box[0] = 1; box[3] = -1;
        GetBBox(p, box, box + 3, false);
    }

    /// <summary>GetTightBoundingBox: the box of p, transformed first by xform when one is given.</summary>
    public static bool GetTightBBox(void* p, double* min, double* max, bool grow, double* xform)
    {
        if (xform == null) return GetBBox(p, min, max, grow);
        void* q = Duplicate(p);
        bool rc = Transform(q, xform) && GetBBox(q, min, max, grow);
        Delete(q);
        return rc;
    }

    /// <summary>Rotation by (sin, cos) about the axis through center.</summary>
    public static bool Rotate(void* p, double s, double c, double* axis, double* center)
    {
        double l = Math.Sqrt(axis[0] * axis[0] + axis[1] * axis[1] + axis[2] * axis[2]);
        if (l == 0) return false;
        double x = axis[0] / l, y = axis[1] / l, z = axis[2] / l, t = 1 - c;
        double* m = stackalloc double[16];
        double[] r = { t * x * x + c, t * x * y - s * z, t * x * z + s * y, t * x * y + s * z, t * y * y + c, t * y * z - s * x,
                       t * x * z - s * y, t * y * z + s * x, t * z * z + c };
        for (int i = 0; i < 3; i++)
        {
            m[4 * i + 3] = center[i];
            for (int j = 0; j < 3; j++) { m[4 * i + j] = r[3 * i + j]; m[4 * i + 3] -= r[3 * i + j] * center[j]; }
        }
        m[15] = 1;
        return Transform(p, m);
    }

    public static bool Rotate(void* p, double angle, double* axis, double* center) => Rotate(p, Math.Sin(angle), Math.Cos(angle), axis, center);
    public static bool Scale(void* p, double s) { double* m = stackalloc double[16]; m[0] = m[5] = m[10] = s; m[15] = 1; return Transform(p, m); }
    public static bool Translate(void* p, double* v)
    {
        double* m = stackalloc double[16];
        m[0] = m[5] = m[10] = m[15] = 1; m[3] = v[0]; m[7] = v[1]; m[11] = v[2];
        return Transform(p, m);
    }

    /// <summary>ON_Geometry::SwapCoordinates: exchanges coordinates i and j (0..2) by a permutation transformation.</summary>
    public static bool SwapCoordinates(void* p, int i, int j)
    {
        if (i == j) return true;
        if ((uint)i > 2 || (uint)j > 2) return false;
        double* m = stackalloc double[16];
        m[0] = m[5] = m[10] = m[15] = 1;
        m[5 * i] = m[5 * j] = 0; m[4 * i + j] = m[4 * j + i] = 1;
        return Transform(p, m);
    }

    // user data: a list through +4 of the object and +180 of each ON_UserData
    public static void* FirstUserData(void* p) => Handles.Ptr(((int*)p)[1]);
    public static void* NextUserData(void* ud) => Handles.Ptr(*(int*)((byte*)ud + 180));
    public static void* UserDataOwner(void* ud) => Handles.Ptr(*(int*)((byte*)ud + 176));

    public static void* GetUserData(void* p, Guid id)
    {
        for (void* u = FirstUserData(p); u != null; u = NextUserData(u)) if (*(Guid*)((byte*)u + 12) == id) return u;
        return null;
    }

    public static bool AttachUserData(void* p, void* ud)
    {
        if (p == null || ud == null || UserDataOwner(ud) != null || GetUserData(p, *(Guid*)((byte*)ud + 12)) != null) return false;
        int* slot = (int*)p + 1;
        while (*slot != 0) slot = (int*)((byte*)Handles.Ptr(*slot) + 180);
        *slot = Handles.Of(ud);
        *(int*)((byte*)ud + 176) = Handles.Of(p);
        return true;
    }

    public static void PurgeUserData(void* p)
    {
        void* u = FirstUserData(p);
        ((int*)p)[1] = 0;
        while (u != null) { void* n = NextUserData(u); *(int*)((byte*)u + 176) = *(int*)((byte*)u + 180) = 0; Delete(u); u = n; }
    }

    public static void TransformUserData(void* p, double* x)
    {
        double* r = stackalloc double[16];
        for (void* u = FirstUserData(p); u != null; u = NextUserData(u))
        {
            double* m = (double*)((byte*)u + 48);
            for (int i = 0; i < 16; i++) { r[i] = 0; for (int k = 0; k < 4; k++) r[i] += x[i / 4 * 4 + k] * m[k * 4 + i % 4]; }
            NativeHeap.Copy(m, r, 128);
        }
    }

    /// <summary>Copies to dst every user data of src whose copy count is nonzero.</summary>
    public static void CopyUserData(void* dst, void* src)
    {
        for (void* u = FirstUserData(src); u != null; u = NextUserData(u))
        {
            if (*(int*)((byte*)u + 44) == 0) continue;
            byte* d = (byte*)Duplicate(u);
            *(int*)(d + 176) = *(int*)(d + 180) = 0;
            (*(int*)(d + 44))++;
            if (!AttachUserData(dst, d)) Delete(d);
        }
    }

    public static void MoveUserData(void* dst, void* src)
    {
        void* u = FirstUserData(src);
        ((int*)src)[1] = 0;
        while (u != null)
        {
            void* n = NextUserData(u);
            *(int*)((byte*)u + 176) = *(int*)((byte*)u + 180) = 0;
            if (!AttachUserData(dst, u)) Delete(u);
            u = n;
        }
    }
}
