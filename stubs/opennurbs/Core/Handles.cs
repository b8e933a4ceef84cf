// Part of the replacement of the native openNURBS layer: the handle table behind every 4-byte pointer slot, and the heap.
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;

/// <summary>Process-wide table: a 32-bit handle (0 = null) stands for an unmanaged address or a managed object.</summary>
internal static unsafe class Handles
{
    static object[] e = new object[256];
    static int next = 1;
    static readonly Stack<int> free = new Stack<int>();
    static readonly Dictionary<IntPtr, int> map = new Dictionary<IntPtr, int>();

    static int Add(object o)
    {
        int h = free.Count > 0 ? free.Pop() : next++;
        if (h >= e.Length) Array.Resize(ref e, 2 * h);
        e[h] = o;
        return h;
    }

    public static int Of(void* p)
    {
        if (p == null) return 0;
        lock (map)
        {
            if (!map.TryGetValue((IntPtr)p, out int h)) map[(IntPtr)p] = h = Add((IntPtr)p);
            return h;
        }
    }

    public static void* Ptr(int h) => h == 0 ? null : ((IntPtr)e[h]).ToPointer();
    public static T* Ptr<T>(int h) where T : unmanaged => (T*)Ptr(h);
    public static int OfObject(object o) { if (o == null) return 0; lock (map) return Add(o); }
    public static object Obj(int h) => h == 0 ? null : e[h];

    public static void Free(int h)
    {
        if (h == 0) return;
        lock (map)
        {
            if (e[h] is IntPtr p) map.Remove(p);
            e[h] = null;
            free.Push(h);
        }
    }

    /// <summary>Frees the handle of an address, if it has one (the block is going away).</summary>
    public static void Forget(void* p) { lock (map) if (map.TryGetValue((IntPtr)p, out int h)) Free(h); }
}

/// <summary>Unmanaged, zero-filled blocks behind @new/delete; each block keeps its size in front of it.</summary>
internal static unsafe class NativeHeap
{
    static NativeHeap() { _ = Globals.g_InShutDown; } // hooks process exit before any block exists

    public static void* New(int size)
    {
        byte* b = (byte*)Marshal.AllocHGlobal(size + 8);
        for (int i = 0; i < size + 8; i++) b[i] = 0;
        *(int*)b = size;
        return b + 8;
    }

    public static void Delete(void* p)
    {
        if (p == null) return;
        Handles.Forget(p);
        Marshal.FreeHGlobal((IntPtr)((byte*)p - 8));
    }

    public static int SizeOf(void* p) => p == null ? 0 : *(int*)((byte*)p - 8);

    public static void Copy(void* dst, void* src, int size) => Buffer.MemoryCopy(src, dst, size, size);
}
