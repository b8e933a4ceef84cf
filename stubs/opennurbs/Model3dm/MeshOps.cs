// Part of the replacement of the native openNURBS layer: ON_Mesh construction, edits and the virtuals a model needs.
using System;
using System.Collections.Generic;

/// <summary>ON_Mesh arrays: m_V (ON_3fPoint, 12 bytes), m_F (ON_MeshFace: 4 ints, a triangle repeats vi[2]), m_N/m_FN (ON_3fVector), m_T (ON_2fPoint).</summary>
internal static unsafe class MeshOps
{
    public static void Init() { }
    static MeshOps()
    {
        ONClass c = ONClass.Get("ON_Mesh");
        c.Size = sizeof(ON_Mesh);
        c.Set<CtorFn>(p => New((ON_Mesh*)p, 0, 0, false, false));
        c.Set<CopyFn>((d, s) => { Arrays((ON_Mesh*)d, (a, es) => NativeArray.Unshare(a, es)); MeshX.Copied((ON_Mesh*)d); });
        c.Set<DestroyFn>(p => { Arrays((ON_Mesh*)p, (a, es) => NativeArray.Destroy(a)); MeshX.Destroyed((ON_Mesh*)p); });
        // The log argument is ignored in this stub. openNURBS's ON_Mesh::IsValid prints the reason
        // a mesh fails to a text log when one is given, but this one only returns the result.
        c.Set<IsValidFn>((p, log) => IsValid((ON_Mesh*)p));
        c.Set<TransformFn>((p, x) => Transform((ON_Mesh*)p, x));
        c.Set<BBoxFn>((p, min, max) => PointList.Box(&((ON_Mesh*)p)->m_V, 3, true, min, max, false, null));
        c.Set<DumpFn>((p, log) =>
        {
            var m = (ON_Mesh*)p; int q = 0;
            for (int i = 0; i < FCount(m); i++) if (F(m, i)[2] != F(m, i)[3]) q++;
            TextLog.Block(log, $"ON_Mesh: vertex count = {VCount(m)} facet count = {FCount(m)}", $"{FCount(m) - q} triangles, {q} quads, {m->m_hidden_count} hidden vertices",
                $"{NativeArray.Count(&m->m_N)} vertex normals, {NativeArray.Count(&m->m_FN)} face normals, {NativeArray.Count(&m->m_T)} texture coordinates, {NativeArray.Count(&m->m_C)} colors");
        });
    }

    internal delegate void ArrayFn(void* a, int es);
    internal static void Arrays(ON_Mesh* m, ArrayFn f)
    {
        f(&m->m_V, 12); f(&m->m_F, 16); f(&m->m_N, 12); f(&m->m_FN, 12); f(&m->m_T, 8); f(&m->m_S, 16); f(&m->m_C, 4); f(&m->m_H, 1);
    }

    public static int VCount(ON_Mesh* m) => NativeArray.Count(&m->m_V);
    public static int FCount(ON_Mesh* m) => NativeArray.Count(&m->m_F);
    public static float* V(ON_Mesh* m, int i) => (float*)NativeArray.At(&m->m_V, 12, i);
    public static int* F(ON_Mesh* m, int i) => (int*)NativeArray.At(&m->m_F, 16, i);

    /// <summary>ON_Mesh(initial face capacity, initial vertex capacity, has normals, has texture coordinates).</summary>
    public static ON_Mesh* New(ON_Mesh* m, int faces, int vertices, bool normals, bool tcs)
    {
        ONClass.Init(m, "ON_Mesh");
        NativeArray.Reserve(&m->m_F, 16, faces);
        NativeArray.Reserve(&m->m_V, 12, vertices);
        if (normals) NativeArray.Reserve(&m->m_N, 12, vertices);
        if (tcs) NativeArray.Reserve(&m->m_T, 8, vertices);
        return m;
    }

    /// <summary>Sets element i of an array of float triples/pairs, or appends it when i is the count.</summary>
    static bool SetAt(void* a, int es, int i, float* v)
    {
        if (i < 0 || i > NativeArray.Count(a)) return false;
        if (i == NativeArray.Count(a)) NativeArray.AppendNew(a, es);
        NativeHeap.Copy(NativeArray.At(a, es, i), v, es);
        return true;
    }
    /// <summary>Makes a per-vertex array as long as m_V (new entries zero).</summary>
    internal static void PerVertex(ON_Mesh* m, void* a, int es) => Grow(a, es, VCount(m));
    /// <summary>Sets the array's count to n, new entries zero.</summary>
    internal static void Grow(void* a, int es, int n)
    {
        if (NativeArray.Count(a) == n) return;
        NativeArray.Reserve(a, es, n);
        for (int k = NativeArray.Count(a) * es; k < n * es; k++) NativeArray.Items(a)[k] = 0;
        ((int*)a)[2] = n;
    }

    public static bool SetVertex(ON_Mesh* m, int i, double x, double y, double z) { float* v = stackalloc float[] { (float)x, (float)y, (float)z }; return SetAt(&m->m_V, 12, i, v); }
    public static bool SetVertexNormal(ON_Mesh* m, int i, double x, double y, double z)
    {
        if (i < 0 || i >= VCount(m)) return false;
        PerVertex(m, &m->m_N, 12);
        float* n = (float*)NativeArray.At(&m->m_N, 12, i);
        n[0] = (float)x; n[1] = (float)y; n[2] = (float)z;
        return true;
    }
    public static bool SetTextureCoord(ON_Mesh* m, int i, double s, double t)
    {
        if (i < 0 || i >= VCount(m)) return false;
        PerVertex(m, &m->m_T, 8);
        float* p = (float*)NativeArray.At(&m->m_T, 8, i);
        p[0] = (float)s; p[1] = (float)t;
        return true;
    }
    public static bool SetTriangle(ON_Mesh* m, int i, int a, int b, int c) => SetQuad(m, i, a, b, c, c);
    public static bool SetQuad(ON_Mesh* m, int i, int a, int b, int c, int d)
    {
        if (i < 0 || a < 0 || b < 0 || c < 0 || d < 0) return false;
        void* fa = &m->m_F;
        while (FCount(m) <= i) NativeArray.AppendNew(fa, 16);
        int* f = F(m, i);
        f[0] = a; f[1] = b; f[2] = c; f[3] = d;
        return true;
    }

    public static int TriangleCount(ON_Mesh* m) { int n = 0; for (int i = 0; i < FCount(m); i++) if (F(m, i)[2] == F(m, i)[3]) n++; return n; }
    public static int QuadCount(ON_Mesh* m) => FCount(m) - TriangleCount(m);
    public static bool HasVertexNormals(ON_Mesh* m) => VCount(m) > 0 && NativeArray.Count(&m->m_N) == VCount(m);
    public static bool HasTextureCoordinates(ON_Mesh* m) => VCount(m) > 0 && NativeArray.Count(&m->m_T) == VCount(m);

    internal static bool FaceValid(int* f, int n)
    {
        for (int k = 0; k < 4; k++) if (f[k] < 0 || f[k] >= n) return false;
        return f[0] != f[1] && f[1] != f[2] && f[2] != f[0] && (f[2] == f[3] || (f[3] != f[0] && f[3] != f[1]));
    }

    public static bool IsValid(ON_Mesh* m)
    {
        int n = VCount(m);
        if (n < 3 || FCount(m) < 1) return false;
        int cn = NativeArray.Count(&m->m_N), ct = NativeArray.Count(&m->m_T);
        if ((cn != 0 && cn != n) || (ct != 0 && ct != n)) return false;
        for (int i = 0; i < FCount(m); i++) if (!FaceValid(F(m, i), n)) return false;
        for (int i = 0; i < n; i++) for (int k = 0; k < 3; k++) if (float.IsNaN(V(m, i)[k]) || float.IsInfinity(V(m, i)[k])) return false;
        return true;
    }

    internal static void Sub(float* a, float* b, double* r) { for (int k = 0; k < 3; k++) r[k] = a[k] - b[k]; }

    /// <summary>Face normal: cross product of the diagonals (of the triangle's edges for a triangle), not unitized.</summary>
    internal static void FaceNormal(ON_Mesh* m, int* f, double* r)
    {
        double* a = stackalloc double[3]; double* b = stackalloc double[3];
        Sub(V(m, f[2]), V(m, f[0]), a);
        Sub(V(m, f[3]), V(m, f[1]), b);
        if (f[2] == f[3]) Sub(V(m, f[1]), V(m, f[0]), b);
        VG.R(r) = f[2] == f[3] ? VG.R(b) ^ VG.R(a) : VG.R(a) ^ VG.R(b);
    }

    public static bool ComputeFaceNormals(ON_Mesh* m)
    {
        int nf = FCount(m);
        NativeArray.Reserve(&m->m_FN, 12, nf);
        ((int*)&m->m_FN)[2] = nf;
        double* r = stackalloc double[3];
        for (int i = 0; i < nf; i++)
        {
            FaceNormal(m, F(m, i), r);
            VG.Unitize(r, 3);
            float* o = (float*)NativeArray.At(&m->m_FN, 12, i);
            for (int k = 0; k < 3; k++) o[k] = (float)r[k];
        }
        return nf > 0;
    }

    /// <summary>Vertex normals: the unit sum of the normals of the faces around each vertex.</summary>
    public static bool ComputeVertexNormals(ON_Mesh* m)
    {
        int n = VCount(m);
        if (n == 0 || FCount(m) == 0) return false;
        var s = new double[3 * n];
        double* r = stackalloc double[3];
        for (int i = 0; i < FCount(m); i++)
        {
            int* f = F(m, i);
            FaceNormal(m, f, r);
            if (!VG.Unitize(r, 3)) continue;
            for (int c = 0; c < (f[2] == f[3] ? 3 : 4); c++) for (int k = 0; k < 3; k++) s[3 * f[c] + k] += r[k];
        }
        ((int*)&m->m_N)[2] = 0;
        PerVertex(m, &m->m_N, 12);
        for (int i = 0; i < n; i++)
        {
            for (int k = 0; k < 3; k++) r[k] = s[3 * i + k];
            VG.Unitize(r, 3);
            float* o = (float*)NativeArray.At(&m->m_N, 12, i);
            for (int k = 0; k < 3; k++) o[k] = (float)r[k];
        }
        return true;
    }

    /// <summary>
    /// Joins pairs of triangles across a shared, oppositely directed edge into quads when their normals differ by at
    /// most angle_tol radians and the shorter diagonal is at least min_diagonal_length_ratio of the longer.
    /// </summary>
    public static bool ConvertTrianglesToQuads(ON_Mesh* m, double angle_tol, double min_diagonal_length_ratio)
    {
        int nf = FCount(m);
        var edge = new Dictionary<long, int>();
        for (int i = 0; i < nf; i++)
        {
            int* f = F(m, i);
            if (f[2] != f[3]) continue;
            for (int k = 0; k < 3; k++) edge[((long)f[k] << 32) | (uint)f[(k + 1) % 3]] = i;
        }
        var gone = new bool[nf];
        double* n0 = stackalloc double[3]; double* n1 = stackalloc double[3];
        double* e = stackalloc double[3];
        double cos_tol = Math.Cos(angle_tol);
        for (int i = 0; i < nf; i++)
        {
            int* f = F(m, i);
            if (gone[i] || f[2] != f[3]) continue;
            FaceNormal(m, f, n0);
            if (!VG.Unitize(n0, 3)) continue;
            for (int k = 0; k < 3; k++)
            {
                int a = f[k], b = f[(k + 1) % 3], c = f[(k + 2) % 3];
                if (!edge.TryGetValue(((long)b << 32) | (uint)a, out int j) || j == i || gone[j]) continue;
                int* g = F(m, j);
                int d = g[0] != a && g[0] != b ? g[0] : g[1] != a && g[1] != b ? g[1] : g[2];
                if (d == c) continue;
                FaceNormal(m, g, n1);
                if (!VG.Unitize(n1, 3) || n0[0] * n1[0] + n0[1] * n1[1] + n0[2] * n1[2] < cos_tol) continue;
                Sub(V(m, a), V(m, b), e); double d0 = Math.Sqrt(e[0] * e[0] + e[1] * e[1] + e[2] * e[2]);
                Sub(V(m, c), V(m, d), e); double d1 = Math.Sqrt(e[0] * e[0] + e[1] * e[1] + e[2] * e[2]);
                if (Math.Min(d0, d1) < min_diagonal_length_ratio * Math.Max(d0, d1)) continue;
                f[0] = a; f[1] = d; f[2] = b; f[3] = c;
                gone[j] = true;
                break;
            }
        }
        int w = 0;
        for (int i = 0; i < nf; i++) if (!gone[i]) NativeHeap.Copy(F(m, w++), F(m, i), 16);
        ((int*)&m->m_F)[2] = w;
        if (NativeArray.Count(&m->m_FN) > 0) ComputeFaceNormals(m);
        return true;
    }

    /// <summary>Removes faces with an index out of range or fewer than 3 distinct corners; a quad with one repeated corner becomes a triangle.</summary>
    public static int CullDegenerateFaces(ON_Mesh* m)
    {
        int nf = FCount(m), nv = VCount(m), w = 0;
        int* c = stackalloc int[4];
        for (int i = 0; i < nf; i++)
        {
            int* f = F(m, i);
            int n = 0;
            bool ok = true;
            for (int k = 0; k < 4; k++)
            {
                if (f[k] < 0 || f[k] >= nv) ok = false;
                if (n == 0 || (c[n - 1] != f[k] && (k < 3 || c[0] != f[k]))) c[n++] = f[k];
            }
            if (!ok || n < 3 || (n == 4 && (c[0] == c[2] || c[1] == c[3]))) continue;
            int* g = F(m, w++);
            g[0] = c[0]; g[1] = c[1]; g[2] = c[2]; g[3] = c[n - 1];
        }
        ((int*)&m->m_F)[2] = w;
        if (NativeArray.Count(&m->m_FN) == nf && w < nf) ComputeFaceNormals(m);
        return nf - w;
    }

    /// <summary>dir 0 reverses s, dir 1 reverses t (x becomes 1 - x).</summary>
    public static bool ReverseTextureCoordinates(ON_Mesh* m, int dir)
    {
        if (dir < 0 || dir > 1 || !HasTextureCoordinates(m)) return false;
        for (int i = 0; i < VCount(m); i++) { float* t = (float*)NativeArray.At(&m->m_T, 8, i); t[dir] = 1 - t[dir]; }
        return true;
    }

    /// <summary>Points by the 4x4 row-major xform, normals by its inverse transpose (then unitized).</summary>
    static bool Transform(ON_Mesh* m, double* x)
    {
        PointList.Transform(&m->m_V, (ON_Xform*)x, 3, true, false);
        double* c = stackalloc double[9];
        for (int i = 0; i < 3; i++) for (int k = 0; k < 3; k++) // cofactor matrix = det * inverse transpose
            c[3 * i + k] = x[4 * ((i + 1) % 3) + (k + 1) % 3] * x[4 * ((i + 2) % 3) + (k + 2) % 3] - x[4 * ((i + 1) % 3) + (k + 2) % 3] * x[4 * ((i + 2) % 3) + (k + 1) % 3];
        double det = x[0] * c[0] + x[1] * c[1] + x[2] * c[2];
        double* r = stackalloc double[3];
        foreach (IntPtr a in new[] { (IntPtr)(&m->m_N), (IntPtr)(&m->m_FN) })
            for (int i = 0; i < NativeArray.Count((void*)a); i++)
            {
                float* n = (float*)NativeArray.At((void*)a, 12, i);
                for (int k = 0; k < 3; k++) r[k] = Math.Sign(det) * (c[3 * k] * n[0] + c[3 * k + 1] * n[1] + c[3 * k + 2] * n[2]);
                VG.Unitize(r, 3);
                for (int k = 0; k < 3; k++) n[k] = (float)r[k];
            }
        return true;
    }
}
