// Part of the replacement of the native openNURBS layer: ON_wString, a 4-byte slot holding the handle of its text.
using System;

/// <summary>
/// The slot's handle names a zero-filled block holding the NUL-terminated UTF-16 text; Array() hands out that
/// block, which lives until the next assignment or Destroy. Handle 0 is the empty string.
/// </summary>
internal static unsafe class WString
{
    static readonly char* empty = (char*)NativeHeap.New(2);

    public static char* Array(ON_wString* s) { char* p = (char*)Handles.Ptr(*(int*)s); return p == null ? empty : p; }
    public static string Get(ON_wString* s) => new string(Array(s));
    public static int Length(ON_wString* s) { char* p = Array(s); int n = 0; while (p[n] != 0) n++; return n; }
    public static bool IsEmpty(ON_wString* s) => *Array(s) == 0;

    public static void Set(ON_wString* s, string v)
    {
        Destroy(s);
        if (string.IsNullOrEmpty(v)) return;
        char* p = (char*)NativeHeap.New(2 * v.Length + 2);
        for (int i = 0; i < v.Length; i++) p[i] = v[i];
        *(int*)s = Handles.Of(p);
    }

    public static void Set(ON_wString* s, char* v) => Set(s, v == null ? null : new string(v));
    public static void Assign(ON_wString* dst, ON_wString* src) { if (dst != src) Set(dst, Get(src)); }
    public static void Destroy(ON_wString* s) { NativeHeap.Delete(Handles.Ptr(*(int*)s)); *(int*)s = 0; }

    /// <summary>After a bytewise copy of the slot, gives it its own text.</summary>
    public static void Unshare(ON_wString* s) { string v = Get(s); *(int*)s = 0; Set(s, v); }

    public static int Compare(ON_wString* a, ON_wString* b) => Math.Sign(string.CompareOrdinal(Get(a), Get(b)));
    public static int CompareNoCase(ON_wString* a, ON_wString* b) => Math.Sign(string.Compare(Get(a), Get(b), StringComparison.OrdinalIgnoreCase));
}
