// Part of the replacement of the native openNURBS layer: ON_BinaryArchive on a FILE* stream (values, 3dm chunks, objects, sections).
using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Runtime.InteropServices;

/// <summary>
/// ON_BinaryFile (64): +0 mode, +4 FILE*, +8 3dm version, +12 handle of the chunk stack, +16 disabled flags
/// (1 render meshes, 2 analysis meshes, 4 user data, 8 CRC). A chunk is a typecode and a value (4 bytes before
/// version 5, else 8); a long chunk's value is the length of what follows, a short chunk (high bit) has no body.
/// Struct data (objects, settings) is written as its bytes, then its strings, then its arrays, element by element.
/// </summary>
internal static unsafe class Archive
{
    public const uint ShortBit = 0x80000000, ClassChunk = 0x00027FFA, ClassUuid = 0x00027FFB, ClassData = 0x00027FFC,
        ClassEnd = 0x80027FFF, EndOfTable = 0xFFFFFFFF, EndOfFile = 0x00007FFF, Properties = 0x10000014, Settings = 0x10000015;
    // table typecodes (0x10000000 | n) in the order of Model3dm.T; records are 0x20008000 | n
    public static uint Table(Model3dm.T t) => 0x10000020u + (uint)t;
    public static uint Record(Model3dm.T t) => 0x20008020u + (uint)t;

    static int* Int(void* a, int off) => (int*)((byte*)a + off);
    static Stream S(void* a) => a == null ? null : Files.Stream((void*)*Int(a, 4));
    static Stack<long[]> Chunks(void* a)
    {
        if (*Int(a, 12) == 0) *Int(a, 12) = Handles.OfObject(new Stack<long[]>());
        return (Stack<long[]>)Handles.Obj(*Int(a, 12));
    }
    public static void Delete(void* a) { if (*Int(a, 12) != 0) Handles.Free(*Int(a, 12)); NativeHeap.Delete(a); }

    public static bool ReadMode(void* a) => (*Int(a, 0) & 1) != 0;
    public static bool WriteMode(void* a) => (*Int(a, 0) & 2) != 0;
    /// <summary>Sets (enable) or reads a flag; returns its value before.</summary>
    public static bool Enable(void* a, int flag, int enable)
    {
        bool was = (*Int(a, 16) & flag) == 0;
        if (enable >= 0) *Int(a, 16) = enable != 0 ? *Int(a, 16) & ~flag : *Int(a, 16) | flag;
        return was;
    }
    public static ulong Position(void* a) => (ulong)(S(a)?.Position ?? 0);
    public static bool AtEnd(void* a) { Stream s = S(a); return s == null || s.Position >= s.Length; }
    public static bool SeekFromEnd(void* a, int off) { Stream s = S(a); if (s == null || !s.CanSeek) return false; s.Seek(off, SeekOrigin.End); return true; }

    // ---- values ----
    public static bool W(void* a, void* p, int n)
    {
        Stream s = S(a);
        if (s == null || !WriteMode(a) || !s.CanWrite) return false;
        if (n == 0) return true;
        var b = new byte[n];
        Marshal.Copy((IntPtr)p, b, 0, n);
        s.Write(b, 0, n);
        return true;
    }
    public static bool R(void* a, void* p, int n)
    {
        Stream s = S(a);
        if (s == null || !ReadMode(a) || !s.CanRead) return false;
        if (n == 0) return true;
        var b = new byte[n];
        int got = 0, k;
        while (got < n && (k = s.Read(b, got, n - got)) > 0) got += k;
        if (got < n) return false;
        Marshal.Copy(b, 0, (IntPtr)p, n);
        return true;
    }
    public static bool W<T>(void* a, T v) where T : unmanaged => W(a, &v, sizeof(T));
    static long RLong(void* a, int n) { long v = 0; return R(a, &v, n) ? v : -1; }
    /// <summary>n bytes are left to read (a count read from a damaged file can not make us allocate more).</summary>
    static bool Fits(void* a, long n) => n >= 0 && n <= S(a).Length - S(a).Position;
    static int LenSize(void* a) => *Int(a, 8) >= 5 ? 8 : 4;

    public static bool WriteString(void* a, ON_wString* s)
    {
        string v = WString.Get(s);
        if (!W(a, v.Length)) return false;
        fixed (char* c = v) return W(a, c, 2 * v.Length);
    }
    public static bool ReadString(void* a, ON_wString* s)
    {
        int n = (int)RLong(a, 4);
        if (!Fits(a, 2L * n)) return false;
        var c = new char[n];
        fixed (char* p = c) if (!R(a, p, 2 * n)) return false;
        WString.Set(s, new string(c));
        return true;
    }

    /// <summary>ON_SimpleArray&lt;T&gt;: count, then the elements (header: the array's native type).</summary>
    public static bool WriteArray(void* a, void* h, Type header) { Type et = header.GetProperty("m_a").PropertyType.GetElementType(); return WriteArr(a, h, SizeOf(et), LayoutOf(et)); }
    public static bool ReadArray(void* a, void* h, Type header) { Type et = header.GetProperty("m_a").PropertyType.GetElementType(); return ReadArr(a, h, SizeOf(et), LayoutOf(et)); }
    static bool WriteArr(void* a, void* h, int es, Layout el)
    {
        int n = NativeArray.Count(h);
        if (!W(a, n)) return false;
        if (Plain(el)) return W(a, NativeArray.Items(h), n * es);
        for (int i = 0; i < n; i++) if (!WriteData(a, NativeArray.At(h, es, i), el, 0)) return false;
        return true;
    }
    static bool ReadArr(void* a, void* h, int es, Layout el)
    {
        int n = (int)RLong(a, 4);
        if (!Fits(a, (long)n * (Plain(el) ? es : 1))) return false;
        if (!Plain(el)) for (int i = 0; i < NativeArray.Count(h); i++) Free(NativeArray.At(h, es, i), el, 0);
        NativeArray.SetCapacity(h, es, 0);
        NativeArray.SetCapacity(h, es, n);
        ((int*)h)[2] = n;
        if (Plain(el)) return R(a, NativeArray.Items(h), n * es);
        for (int i = 0; i < n; i++) if (!ReadData(a, NativeArray.At(h, es, i), el, 0)) return false;
        return true;
    }

    // ---- chunks ----
    public static bool BeginWriteChunk(void* a, uint tcode, long value)
    {
        if (!W(a, tcode)) return false;
        if ((tcode & ShortBit) == 0) value = 0;
        if (!W(a, &value, LenSize(a))) return false;
        Chunks(a).Push(new long[] { tcode, value, S(a).Position });
        return true;
    }
    /// <summary>
    /// Only the chunk's length is patched here; no CRC is written, unlike openNURBS, which appends
    /// a 4-byte CRC to chunks whose typecode has the 0x8000 bit (the record typecodes from Record
    /// have it).
    /// </summary>
    public static bool EndWriteChunk(void* a)
    {
        if (Chunks(a).Count == 0 || !WriteMode(a)) return false;
        long[] c = Chunks(a).Pop();
        if ((c[0] & ShortBit) != 0) return true;
        Stream s = S(a);
        long end = s.Position, len = end - c[2];
        s.Position = c[2] - LenSize(a);
        W(a, &len, LenSize(a));
        s.Position = end;
        return true;
    }
    public static bool BeginWriteChunk(void* a, uint tcode, int major, int minor) => BeginWriteChunk(a, tcode, 0) && WriteChunkVersion(a, major, minor);
    public static bool WriteChunkVersion(void* a, int major, int minor) => W(a, (byte)(major << 4 | minor & 15));

    /// <summary>Reads a chunk's typecode and value and makes it the current chunk.</summary>
    public static bool BeginReadChunk(void* a, out uint tcode, out long value)
    {
        tcode = 0; value = 0;
        long t = RLong(a, 4);
        if (t < 0) return false;
        tcode = (uint)t;
        long v = 0;
        if (!R(a, &v, LenSize(a))) return false;
        value = LenSize(a) == 4 ? (int)v : v;
        Chunks(a).Push(new long[] { tcode, value, S(a).Position });
        return true;
    }
    /// <summary>Leaves the current chunk: the archive goes past its end.</summary>
    public static bool EndReadChunk(void* a)
    {
        // The body is skipped by its length alone, with no CRC check, whereas openNURBS checks the
        // trailing CRC of chunks whose typecode has the 0x8000 bit.
        if (Chunks(a).Count == 0 || !ReadMode(a)) return false;
        long[] c = Chunks(a).Pop();
        if ((c[0] & ShortBit) == 0) S(a).Position = c[1] < 0 ? S(a).Length : c[2] + c[1];
        return true;
    }
    /// <summary>Reads the header of a chunk that must have the typecode t; else the archive stays where it was.</summary>
    public static bool BeginReadChunk(void* a, uint t)
    {
        Stream s = S(a);
        long at = s?.Position ?? 0;
        int n = Chunks(a).Count;
        if (BeginReadChunk(a, out uint tc, out _) && tc == t) return true;
        if (Chunks(a).Count > n) Chunks(a).Pop();
        if (s != null) s.Position = at;
        return false;
    }
    /// <summary>Finds the next chunk of typecode t from the start (or from here); the archive is left at its typecode.</summary>
    public static bool SeekChunk(void* a, uint t, bool fromStart)
    {
        Stream s = S(a);
        if (s == null || !ReadMode(a)) return false;
        long back = s.Position;
        if (fromStart) s.Position = Chunks(a).Count > 0 ? Chunks(a).Peek()[2] : 0;
        int depth = Chunks(a).Count;
        while (s.Position < s.Length && BeginReadChunk(a, out uint tc, out _))
        {
            long at = Chunks(a).Peek()[2] - 4 - LenSize(a);
            if (tc == t) { Chunks(a).Pop(); s.Position = at; return true; }
            EndReadChunk(a);
        }
        while (Chunks(a).Count > depth) Chunks(a).Pop();
        s.Position = back;
        return false;
    }
    public static int CurrentChunk(void* a, ON_3DM_CHUNK* c)
    {
        if (Chunks(a).Count == 0) return 0;
        long[] k = Chunks(a).Peek();
        c->m_typecode = (int)k[0]; c->m_value = (int)k[1];
        return Chunks(a).Count;
    }
    public static uint DumpChunk(void* a, void* log, int depth)
    {
        if (!BeginReadChunk(a, out uint tc, out long v)) return 0;
        TextLog.Print(log, new string(' ', 2 * depth) + $"chunk 0x{tc:X8} value {v}\n");
        EndReadChunk(a);
        return tc;
    }

    /// <summary>ON_3dmGoo (20): +0 typecode, +4 value, +8 handle of the chunk's bytes.</summary>
    public static bool ReadGoo(void* a, void* g)
    {
        if (!BeginReadChunk(a, out uint tc, out long v)) return false;
        FreeGoo(g);
        *(uint*)g = tc; *Int(g, 4) = (int)v;
        bool ok = true;
        if ((tc & ShortBit) == 0 && v > 0 && !Fits(a, v)) ok = false;
        else if ((tc & ShortBit) == 0 && v > 0) { void* b = NativeHeap.New((int)v); *Int(g, 8) = Handles.Of(b); ok = R(a, b, (int)v); }
        Chunks(a).Pop();
        return ok;
    }
    public static bool WriteGoo(void* a, void* g)
    {
        uint tc = *(uint*)g;
        long v = *Int(g, 4);
        if (!W(a, tc) || !W(a, &v, LenSize(a))) return false;
        return (tc & ShortBit) != 0 || v <= 0 || W(a, Handles.Ptr(*Int(g, 8)), (int)v);
    }
    public static void FreeGoo(void* g) { if (*Int(g, 8) != 0) NativeHeap.Delete(Handles.Ptr(*Int(g, 8))); *Int(g, 8) = 0; }
    public static void CopyGoo(void* g, void* src)
    {
        if (g == src) return;
        FreeGoo(g);
        *(uint*)g = *(uint*)src; *Int(g, 4) = *Int(src, 4);
        void* b = Handles.Ptr(*Int(src, 8));
        if (b != null) { int n = NativeHeap.SizeOf(b); void* c = NativeHeap.New(n); NativeHeap.Copy(c, b, n); *Int(g, 8) = Handles.Of(c); }
    }

    // ---- struct data, described by the native struct types: strings, arrays (with their elements), embedded objects, pointer slots ----
    sealed class Layout
    {
        public int Size;
        public readonly List<int> Strings = new List<int>(), Slots = new List<int>();
        public readonly List<(int off, int es, Layout el)> Arrays = new List<(int, int, Layout)>();
        public readonly List<(int off, string cls)> Objects = new List<(int, string)>();
    }
    static readonly Dictionary<Type, Layout> layouts = new Dictionary<Type, Layout>();
    static int SizeOfT<T>() where T : unmanaged => sizeof(T);
    static int SizeOf(Type t) => (int)typeof(Archive).GetMethod(nameof(SizeOfT), BindingFlags.NonPublic | BindingFlags.Static).MakeGenericMethod(t).Invoke(null, null);

    static Layout LayoutOf(Type t)
    {
        lock (layouts)
        {
            if (layouts.TryGetValue(t, out Layout l)) return l;
            l = new Layout { Size = SizeOf(t) };
            Fill(l, t, 0);
            return layouts[t] = l;
        }
    }
    static bool Array(Layout l, Type ft, int off)
    {
        if (ft.GetField("m_a_h") == null) return false;
        Type et = ft.GetProperty("m_a")?.PropertyType.GetElementType();
        if (et == null || et == typeof(byte) || et.IsPointer) l.Slots.Add(off);
        else l.Arrays.Add((off, SizeOf(et), et.IsPrimitive ? null : LayoutOf(et)));
        return true;
    }
    static void Fill(Layout l, Type t, int at)
    {
        if (at == 0 && Array(l, t, 0)) return;
        if (ONClass.Get(t.Name) != null) l.Objects.Add((at, t.Name));
        foreach (FieldInfo f in t.GetFields(BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic))
        {
            var fo = f.GetCustomAttribute<FieldOffsetAttribute>();
            if (fo == null) continue;
            int off = at + fo.Value;
            Type ft = f.FieldType;
            if (ft == typeof(ON_wString)) l.Strings.Add(off);
            else if (Array(l, ft, off)) { }
            else if (f.Name.EndsWith("_h") || ft.IsGenericType) l.Slots.Add(off);
            else if (ft.IsValueType && !ft.IsPrimitive && !ft.IsEnum && ft.StructLayoutAttribute?.Value == LayoutKind.Explicit) Fill(l, ft, off);
        }
    }
    static bool Plain(Layout l) => l == null || l.Strings.Count + l.Arrays.Count + l.Slots.Count + l.Objects.Count == 0;

    static bool WriteData(void* a, byte* p, Layout l, int from)
    {
        if (!W(a, p + from, l.Size - from)) return false;
        foreach (int o in l.Strings) if (o >= from && !WriteString(a, (ON_wString*)(p + o))) return false;
        foreach (var (off, es, el) in l.Arrays) if (off >= from && !WriteArr(a, p + off, es, el)) return false;
        return true;
    }
    static bool ReadData(void* a, byte* p, Layout l, int from)
    {
        Free(p, l, from);
        if (!R(a, p + from, l.Size - from)) return false;
        Clear(p, l, from);
        foreach (int o in l.Strings) if (o >= from && !ReadString(a, (ON_wString*)(p + o))) return false;
        foreach (var (off, es, el) in l.Arrays) if (off >= from && !ReadArr(a, p + off, es, el)) return false;
        return true;
    }
    /// <summary>After a bytewise copy: the copied slots are not this struct's own.</summary>
    static void Clear(byte* p, Layout l, int from)
    {
        foreach (int o in l.Strings) if (o >= from) *(int*)(p + o) = 0;
        foreach (int o in l.Slots) if (o >= from) *(int*)(p + o) = 0;
        foreach (var x in l.Arrays) if (x.off >= from) *(int*)(p + x.off + 4) = ((int*)(p + x.off))[2] = ((int*)(p + x.off))[3] = 0;
        foreach (var (off, cls) in l.Objects) if (off >= from) { ONClass.Init(p + off, cls); *(int*)(p + off + 4) = 0; }
    }
    static void Free(byte* p, Layout l, int from)
    {
        foreach (int o in l.Strings) if (o >= from) WString.Destroy((ON_wString*)(p + o));
        foreach (var (off, es, el) in l.Arrays)
        {
            if (off < from) continue;
            if (!Plain(el)) for (int i = 0; i < NativeArray.Count(p + off); i++) Free(NativeArray.At(p + off, es, i), el, 0);
            NativeArray.Destroy(p + off);
        }
    }
    /// <summary>operator= of a struct: dst becomes a deep copy of src.</summary>
    static void CopyData(byte* d, byte* s, Layout l, int from)
    {
        NativeHeap.Copy(d + from, s + from, l.Size - from);
        Clear(d, l, from);
        foreach (int o in l.Strings) if (o >= from) WString.Set((ON_wString*)(d + o), WString.Get((ON_wString*)(s + o)));
        foreach (var (off, es, el) in l.Arrays)
        {
            if (off < from) continue;
            int n = NativeArray.Count(s + off);
            NativeArray.SetCapacity(d + off, es, n);
            ((int*)(d + off))[2] = n;
            for (int i = 0; i < n; i++)
                if (Plain(el)) NativeHeap.Copy(NativeArray.At(d + off, es, i), NativeArray.At(s + off, es, i), es);
                else CopyData(NativeArray.At(d + off, es, i), NativeArray.At(s + off, es, i), el, 0);
        }
    }

    /// <summary>Copy and destructor of a class's strings and arrays (classes with no hooks of their own).</summary>
    public static void Hook(string cls)
    {
        ONClass c = ONClass.Get(cls);
        Type t = typeof(Archive).Assembly.GetType(cls);
        if (c == null || t == null || c.Find<CopyFn>() != c.Base?.Find<CopyFn>()) return;
        Layout l = LayoutOf(t);
        c.Set<CopyFn>((d, s) => CopyData((byte*)d, (byte*)s, l, 12));
        c.Set<DestroyFn>(p => Free((byte*)p, l, 12));
    }

    // typed entry points for the settings, properties and other structs
    public static bool Write<T>(void* p, void* a) where T : unmanaged => WriteData(a, (byte*)p, LayoutOf(typeof(T)), 0);
    public static bool Read<T>(void* p, void* a) where T : unmanaged => ReadData(a, (byte*)p, LayoutOf(typeof(T)), 0);
    public static void Copy<T>(void* d, void* s) where T : unmanaged { if (d != s) { Free((byte*)d, LayoutOf(typeof(T)), 0); CopyData((byte*)d, (byte*)s, LayoutOf(typeof(T)), 0); } }
    /// <summary>operator= of an ON_SimpleArray/ON_ClassArray of T.</summary>
    public static void CopyArray<T>(void* d, void* s) where T : unmanaged
    {
        if (d == s) return;
        var l = new Layout { Size = 16 };
        l.Arrays.Add((0, sizeof(T), LayoutOf(typeof(T))));
        Free((byte*)d, l, 0);
        CopyData((byte*)d, (byte*)s, l, 0);
    }
    public static void Destroy<T>(void* p) where T : unmanaged => Free((byte*)p, LayoutOf(typeof(T)), 0);
    public static T* New<T>(void* p, void* src = null) where T : unmanaged
    {
        if (src != null) CopyData((byte*)p, (byte*)src, LayoutOf(typeof(T)), 0);
        return (T*)p;
    }

    // ---- objects: a class chunk holding the class uuid and the object's data ----
    static Layout LayoutOfObject(void* o)
    {
        ONClass c = ONClass.Of(o);
        for (; c != null; c = c.Base) { Type t = typeof(Archive).Assembly.GetType(c.Name); if (t != null) return LayoutOf(t); }
        return null;
    }
    /// <summary>ON_Object::Write: the object's own data.</summary>
    public static bool WriteObjectData(void* o, void* a) { Layout l = LayoutOfObject(o); return l != null && WriteData(a, (byte*)o, l, 12); }
    public static bool ReadObjectData(void* o, void* a) { Layout l = LayoutOfObject(o); return l != null && ReadData(a, (byte*)o, l, 12); }

    public static bool WriteObject(void* a, void* o)
    {
        if (o == null || ONClass.Of(o) == null) return false;
        Guid id = ONClass.Of(o).Uuid;
        return BeginWriteChunk(a, ClassChunk, 1, 0) && BeginWriteChunk(a, ClassUuid, 0) && W(a, id) && EndWriteChunk(a)
            && BeginWriteChunk(a, ClassData, 0) && WriteObjectData(o, a) && EndWriteChunk(a)
            && BeginWriteChunk(a, ClassEnd, 0) && EndWriteChunk(a) && EndWriteChunk(a);
    }
    /// <summary>ON_BinaryArchive::ReadObject(ON_Object&amp;): 1 read, 3 the archive holds another class (skipped), 0 failure.</summary>
    public static int ReadObject(void* a, void* o)
    {
        if (o == null || !BeginReadChunk(a, ClassChunk)) return 0;
        byte ver; Guid id = Guid.Empty;
        bool ok = R(a, &ver, 1) && BeginReadChunk(a, ClassUuid) && R(a, &id, 16) && EndReadChunk(a);
        int rc = !ok ? 0 : id != ONClass.Of(o).Uuid ? 3 : BeginReadChunk(a, ClassData) && ReadObjectData(o, a) && EndReadChunk(a) ? 1 : 0;
        while (Chunks(a).Count > 0 && Chunks(a).Peek()[0] != ClassChunk) Chunks(a).Pop();
        EndReadChunk(a);
        return rc;
    }

    // ---- 3dm sections and tables ----
    public static bool WriteSection<T>(void* a, uint tcode, void* p) where T : unmanaged => BeginWriteChunk(a, tcode, 1, 0) && Write<T>(p, a) && EndWriteChunk(a);
    public static bool ReadSection<T>(void* a, uint tcode, void* p) where T : unmanaged
    {
        if (!BeginReadChunk(a, tcode)) return false;
        byte ver;
        bool ok = R(a, &ver, 1) && Read<T>(p, a);
        return EndReadChunk(a) && ok;
    }
    public static bool BeginWriteTable(void* a, Model3dm.T t) => BeginWriteChunk(a, Table(t), 0);
    public static bool WriteRecord(void* a, Model3dm.T t, void* o, void* attributes = null) =>
        Chunks(a).Count > 0 && Chunks(a).Peek()[0] == Table(t) && BeginWriteChunk(a, Record(t), 0) && WriteObject(a, o)
        && (attributes == null || WriteObject(a, attributes)) && EndWriteChunk(a);
    public static bool EndWriteTable(void* a, Model3dm.T t) =>
        Chunks(a).Count > 0 && Chunks(a).Peek()[0] == Table(t) && BeginWriteChunk(a, EndOfTable, 0) && EndWriteChunk(a) && EndWriteChunk(a);
    public static bool BeginReadTable(void* a, Model3dm.T t) => BeginReadChunk(a, Table(t));
    public static bool EndReadTable(void* a, Model3dm.T t) => Chunks(a).Count > 0 && Chunks(a).Peek()[0] == Table(t) && EndReadChunk(a);
    public static bool WriteEndMark(void* a)
    {
        long len = S(a)?.Position ?? 0;
        return BeginWriteChunk(a, EndOfFile, 0) && W(a, len + 12 + LenSize(a)) && EndWriteChunk(a);
    }
}
