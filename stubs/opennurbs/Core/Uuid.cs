// Part of the replacement of the native openNURBS layer: _GUID (16 bytes, the layout of System.Guid) and UUID lists.
using System;

/// <summary>
/// ON_UuidList (24 bytes): array header of _GUID, +16 sorted count, +20 removed count.
/// ON_UuidIndexList (24 bytes): array header of ON_UuidIndex (_GUID, +16 int index: 20 bytes), same counts.
/// ON_UuidPair (32 bytes): two _GUIDs.
/// </summary>
internal static unsafe class Uuid
{
    public static Guid Get(void* g) => g == null ? Guid.Empty : *(Guid*)g;
    public static void Set(ref Guid g, void* dst) => *(Guid*)dst = g;

    /// <summary>Constructors of both lists and of ON_UuidPair: an empty list, optionally with a capacity or a copy of another.</summary>
    public static void* InitList(void* l, int es, int capacity) { NativeArray.Reserve(l, es, capacity); return l; }
    public static void* CopyList(void* l, void* other, int es)
    {
        if (l != other) { NativeArray.Copy(l, other, es); ((int*)l)[4] = ((int*)other)[4]; ((int*)l)[5] = ((int*)other)[5]; }
        return l;
    }
    public static void* InitPair(void* p) { *(Guid*)p = ((Guid*)p)[1] = Guid.Empty; return p; }

    public static int Count(void* l) => NativeArray.Count(l) - ((int*)l)[5];
    public static Guid* Array(void* l) => (Guid*)NativeArray.Items(l);
    public static void Empty(void* l) { NativeArray.Empty(l); ((int*)l)[4] = ((int*)l)[5] = 0; }
    public static void Destroy(void* l, int es) { NativeArray.Destroy(l, es); ((int*)l)[4] = ((int*)l)[5] = 0; }

    /// <summary>ON_UuidList::Compact: sorted, without duplicates, capacity = count.</summary>
    public static void Compact(void* l)
    {
        int n = NativeArray.Count(l);
        var a = new Guid[n];
        for (int i = 0; i < n; i++) a[i] = Array(l)[i];
        System.Array.Sort(a);
        Empty(l);
        foreach (Guid g in a) if (Count(l) == 0 || Array(l)[Count(l) - 1] != g) { Guid x = g; NativeArray.Append(l, 16, &x); }
        NativeArray.Shrink(l, 16);
        ((int*)l)[4] = Count(l);
    }

    /// <summary>ON_UuidList::AddUuid: false if nil or (with bCheckForDupicates) already listed.</summary>
    public static bool AddUuid(void* l, Guid g, bool checkDup)
    {
        if (g == Guid.Empty || checkDup && FindUuid(l, g, 16) >= 0) return false;
        NativeArray.Append(l, 16, &g);
        return true;
    }

    /// <summary>ON_UuidIndexList::AddUuidIndex.</summary>
    public static bool AddUuidIndex(void* l, Guid g, int index, bool checkDup)
    {
        if (g == Guid.Empty || checkDup && FindUuid(l, g, 20) >= 0) return false;
        byte* e = NativeArray.AppendNew(l, 20);
        *(Guid*)e = g; *(int*)(e + 16) = index;
        return true;
    }

    /// <summary>Position of g in a list of es-byte entries that start with a _GUID, or -1.</summary>
    public static int FindUuid(void* l, Guid g, int es)
    {
        for (int i = 0, n = NativeArray.Count(l); i < n; i++) if (*(Guid*)NativeArray.At(l, es, i) == g) return i;
        return -1;
    }
}
