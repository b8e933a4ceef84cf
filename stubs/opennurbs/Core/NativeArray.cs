// Part of the replacement of the native openNURBS layer: operations on the 16-byte array header.

/// <summary>
/// Header a: +0 tag, +4 handle of the element buffer (m_a), +8 m_count, +12 m_capacity; es = element size in bytes.
/// Elements are moved bytewise; owners of elements with handles inside release them before Remove/Empty.
/// </summary>
internal static unsafe class NativeArray
{
    public static byte* Items(void* a) => (byte*)Handles.Ptr(((int*)a)[1]);
    public static int Count(void* a) => ((int*)a)[2];
    public static int Capacity(void* a) => ((int*)a)[3];
    public static byte* At(void* a, int es, int i) => Items(a) + (long)i * es;

    public static void SetCapacity(void* a, int es, int cap)
    {
        int* h = (int*)a;
        if (cap < 0) cap = 0;
        if (cap == h[3]) return;
        byte* old = Items(a), nb = cap > 0 ? (byte*)NativeHeap.New(cap * es) : null;
        if (h[2] > cap) h[2] = cap;
        if (old != null) { NativeHeap.Copy(nb, old, h[2] * es); NativeHeap.Delete(old); }
        h[1] = Handles.Of(nb);
        h[3] = cap;
    }

    public static void Reserve(void* a, int es, int cap) { if (cap > Capacity(a)) SetCapacity(a, es, cap); }
    public static void Shrink(void* a, int es) => SetCapacity(a, es, Count(a));
    public static void Destroy(void* a, int es = 0) => SetCapacity(a, es, 0);
    public static void Empty(void* a) => ((int*)a)[2] = 0;
    public static int SizeOfArray(void* a, int es) => Capacity(a) * es;

    static void Grow(void* a, int es) { int c = Capacity(a); if (Count(a) == c) SetCapacity(a, es, c < 4 ? 4 : 2 * c); }

    /// <summary>Appends a zeroed element and returns it (AppendNew).</summary>
    public static byte* AppendNew(void* a, int es)
    {
        Grow(a, es);
        byte* p = At(a, es, ((int*)a)[2]++);
        for (int k = 0; k < es; k++) p[k] = 0;
        return p;
    }

    public static void Append(void* a, int es, void* x)
    {
        byte* t = stackalloc byte[es];
        NativeHeap.Copy(t, x, es); // x may point into the buffer that grows
        NativeHeap.Copy(AppendNew(a, es), t, es);
    }

    public static void Append(void* a, int es, int n, void* xs)
    {
        Reserve(a, es, Count(a) + n);
        NativeHeap.Copy(At(a, es, Count(a)), xs, n * es);
        ((int*)a)[2] += n;
    }

    public static void Insert(void* a, int es, int i, void* x)
    {
        int n = Count(a);
        if (i < 0 || i > n) return;
        byte* t = stackalloc byte[es];
        NativeHeap.Copy(t, x, es);
        Grow(a, es);
        Move(At(a, es, i + 1), At(a, es, i), (n - i) * es);
        NativeHeap.Copy(At(a, es, i), t, es);
        ((int*)a)[2]++;
    }

    public static void Remove(void* a, int es, int i)
    {
        int n = Count(a);
        if (i < 0 || i >= n) return;
        Move(At(a, es, i), At(a, es, i + 1), (n - i - 1) * es);
        ((int*)a)[2]--;
    }

    /// <summary>memmove: copies n bytes between overlapping ranges.</summary>
    static void Move(byte* d, byte* s, long n)
    {
        if (d < s) for (long k = 0; k < n; k++) d[k] = s[k];
        else for (long k = n - 1; k >= 0; k--) d[k] = s[k];
    }

    public static void Swap(void* a, int es, int i, int j)
    {
        if (i == j) return;
        byte* p = At(a, es, i), q = At(a, es, j);
        for (int k = 0; k < es; k++) { byte b = p[k]; p[k] = q[k]; q[k] = b; }
    }

    public static void Reverse(void* a, int es) { for (int i = 0, j = Count(a) - 1; i < j; i++, j--) Swap(a, es, i, j); }

    /// <summary>Zeroes the whole buffer (count and capacity stay).</summary>
    public static void Zero(void* a, int es) { byte* p = Items(a); for (int k = Capacity(a) * es - 1; k >= 0; k--) p[k] = 0; }

    /// <summary>Index of the first element equal bytewise to x, or -1.</summary>
    public static int Search(void* a, int es, void* x)
    {
        for (int i = 0, n = Count(a); i < n; i++)
        {
            byte* p = At(a, es, i); int k = 0;
            while (k < es && p[k] == ((byte*)x)[k]) k++;
            if (k == es) return i;
        }
        return -1;
    }

    /// <summary>operator=: dst gets its own copy of src's elements.</summary>
    public static void Copy(void* dst, void* src, int es)
    {
        if (dst == src) return;
        Empty(dst);
        Append(dst, es, Count(src), Items(src));
    }

    /// <summary>After a bytewise copy of a header, gives it its own buffer.</summary>
    public static void Unshare(void* a, int es)
    {
        int* h = (int*)a; byte* old = Items(a); int n = h[2], c = h[3];
        h[1] = h[2] = h[3] = 0;
        SetCapacity(a, es, c);
        if (old != null) Append(a, es, n, old);
    }
}
