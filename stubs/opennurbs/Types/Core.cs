// Part of the replacement of the native openNURBS layer: core native types (32-bit layouts; pointer slots are int handles).
using System.Runtime.InteropServices;

/// <summary>A 4-byte pointer slot read by name: the handle of the object it points at.</summary>
internal unsafe struct Ptr32<T> where T : unmanaged
{
    public int h;
    public static implicit operator T*(Ptr32<T> p) => Handles.Ptr<T>(p.h);
}

[StructLayout(LayoutKind.Explicit, Size = 16)] internal partial struct _GUID { }
/// <summary>A FILE*: the handle of an open stream (Files).</summary>
[StructLayout(LayoutKind.Explicit, Size = 4)] public partial struct _iobuf { }
/// <summary>Every ON_Object: +0 class tag, +4 handle of its first user data.</summary>
[StructLayout(LayoutKind.Explicit, Size = 12)] internal partial struct ON_Object { }
[StructLayout(LayoutKind.Explicit, Size = 12)] internal partial struct ON_Geometry { }
/// <summary>4-byte block holding the class tag.</summary>
[StructLayout(LayoutKind.Explicit, Size = 4)] internal partial struct ON_ClassId { }
/// <summary>4-byte block holding the handle of a TextLog.</summary>
[StructLayout(LayoutKind.Explicit, Size = 4)] internal partial struct ON_TextLog { }
[StructLayout(LayoutKind.Explicit, Size = 4)] internal partial struct Native_ON_TextLog { }
[StructLayout(LayoutKind.Explicit, Size = 4)] internal partial struct NativeHandle { }
[StructLayout(LayoutKind.Explicit, Size = 24)] internal partial struct ON_Sum { }
unsafe partial struct ON_CheckSum { [FieldOffset(0)] public int m_size; [FieldOffset(8)] public long m_time; [FieldOffset(16)] public fixed uint m_crc[8]; }
partial struct ON_wString { [FieldOffset(0)] public int h; }

[StructLayout(LayoutKind.Explicit, Size = 20)] internal partial struct ON_UuidIndex { [FieldOffset(0)] public _GUID m_id; [FieldOffset(16)] public int m_i; }
[StructLayout(LayoutKind.Explicit, Size = 32)] internal partial struct ON_UuidPair { [FieldOffset(0)] public _GUID m_uuid0; [FieldOffset(16)] public _GUID m_uuid1; }
/// <summary>Array header of _GUID, +16 sorted count, +20 removed count.</summary>
[StructLayout(LayoutKind.Explicit, Size = 24)]
internal unsafe partial struct ON_UuidList
{
    [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
    [FieldOffset(16)] public int m_sorted_count; [FieldOffset(20)] public int m_removed_count;
    public _GUID* m_a { get => Handles.Ptr<_GUID>(m_a_h); set => m_a_h = Handles.Of(value); }
}
[StructLayout(LayoutKind.Explicit, Size = 24)]
internal unsafe partial struct ON_UuidIndexList
{
    [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
    [FieldOffset(16)] public int m_sorted_count; [FieldOffset(20)] public int m_removed_count;
    public ON_UuidIndex* m_a { get => Handles.Ptr<ON_UuidIndex>(m_a_h); set => m_a_h = Handles.Of(value); }
}
