// Part of the replacement of the native openNURBS layer: ON_CRC32, ON_CheckSum and ON_Sum.
using System;
using System.IO;

/// <summary>ON_CheckSum (48 bytes): +0 size, +8 time (time_t), +16 eight CRC-32s, one per eighth of the data.</summary>
internal static unsafe class CheckSum
{
    /// <summary>ON_CRC32: continues current_remainder over the bytes.</summary>
    public static uint CRC32(uint crc, byte[] b, int start, int count)
    {
        if (start != 0 || count != b.Length)
        {
            var slice = new byte[count];
            Array.Copy(b, start, slice, 0, count);
            b = slice;
        }
        return Rhino.RhinoMath.CRC32(crc, b);
    }

    public static void* Init(void* p) { Zero(p); return p; }
    public static void Zero(void* p) { for (int i = 0; i < 12; i++) ((int*)p)[i] = 0; }

    public static bool IsSet(void* p)
    {
        for (int i = 0; i < 12; i++) if (((int*)p)[i] != 0) return true;
        return false;
    }

    /// <summary>Checksum of a buffer with the given time.</summary>
    public static void SetBufferCheckSum(void* p, byte[] b, long time)
    {
        Zero(p);
        *(int*)p = b.Length;
        *(long*)((byte*)p + 8) = time;
        for (int i = 0, at = 0; i < 8; i++)
        {
            int n = i < 7 ? b.Length / 8 : b.Length - at;
            ((uint*)((byte*)p + 16))[i] = CRC32(0, b, at, n);
            at += n;
        }
    }

    /// <summary>Checksum of the whole file behind a FILE*; its position is kept.</summary>
    public static bool SetFileCheckSum(void* p, void* file)
    {
        Stream s = Files.Stream(file);
        if (s == null || !s.CanRead || !s.CanSeek) { Zero(p); return false; }
        long at = s.Position;
        var b = new byte[s.Length];
        s.Position = 0;
        for (int n, r = 0; r < b.Length && (n = s.Read(b, r, b.Length - r)) > 0;) r += n;
        s.Position = at;
        long t = s is FileStream f ? new DateTimeOffset(File.GetLastWriteTimeUtc(f.Name)).ToUnixTimeSeconds() : 0;
        SetBufferCheckSum(p, b, t);
        return true;
    }

    public static bool CheckFile(void* p, void* file, bool skipTime)
    {
        byte* q = stackalloc byte[48];
        if (!SetFileCheckSum(q, file)) return false;
        for (int i = 0; i < 48; i++) if (q[i] != ((byte*)p)[i] && (skipTime == false || i < 8 || i >= 16)) return false;
        return true;
    }
}

/// <summary>ON_Sum*: a 24-byte block of compensated (Neumaier) summation: +0 sum, +8 compensation, +16 count.</summary>
internal static unsafe class Sum
{
    public static void* New() => NativeHeap.New(24);
    public static void Delete(void* p) => NativeHeap.Delete(p);

    public static void Begin(void* p, double start) { double* d = (double*)p; d[0] = start; d[1] = 0; *(int*)(d + 2) = 0; }

    public static void Plus(void* p, double x)
    {
        double* d = (double*)p;
        double t = d[0] + x;
        d[1] += Math.Abs(d[0]) >= Math.Abs(x) ? d[0] - t + x : x - t + d[0];
        d[0] = t;
        (*(int*)(d + 2))++;
    }

    public static double Total(void* p) => ((double*)p)[0] + ((double*)p)[1];
    public static int SummandCount(void* p) => *(int*)((byte*)p + 16);
}
