// Part of the replacement of the native openNURBS layer: ON_TextLog and FILE* (_iobuf*) streams.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Text;

/// <summary>ON_TextLog* is a 4-byte block holding the handle of one of these; a null log prints nothing.</summary>
internal sealed unsafe class TextLog
{
    readonly TextWriter w;
    int indent, indentSize;
    bool lineStart = true;

    TextLog(TextWriter w) { this.w = w; }

    public static void* New(TextWriter w) { int* p = (int*)NativeHeap.New(4); *p = Handles.OfObject(new TextLog(w)); return p; }
    /// <summary>A log printing to an open FILE*; the stream stays open when the log goes.</summary>
    public static void* New(void* file) => New(new StreamWriter(Files.Stream(file), new UTF8Encoding(false), 1024, true) { AutoFlush = true });
    static TextLog Of(void* log) => log == null ? null : (TextLog)Handles.Obj(*(int*)log);

    public static void Delete(void* log)
    {
        if (log == null) return;
        Of(log).w.Flush();
        Handles.Free(*(int*)log);
        NativeHeap.Delete(log);
    }

    public static void PushIndent(void* log) { TextLog t = Of(log); if (t != null) t.indent += t.indentSize > 0 ? t.indentSize : 1; }
    public static void PopIndent(void* log) { TextLog t = Of(log); if (t != null) t.indent = Math.Max(0, t.indent - (t.indentSize > 0 ? t.indentSize : 1)); }
    public static int IndentSize(void* log) => Of(log)?.indentSize ?? 0;
    /// <summary>Spaces per indent level; 0 indents with tabs.</summary>
    public static void SetIndentSize(void* log, int n) { TextLog t = Of(log); if (t != null) t.indentSize = Math.Max(0, n); }

    /// <summary>Prints s, indenting each line that starts.</summary>
    public static void Print(void* log, string s)
    {
        TextLog t = Of(log);
        if (t == null || string.IsNullOrEmpty(s)) return;
        var b = new StringBuilder();
        foreach (char c in s)
        {
            if (t.lineStart && c != '\n' && c != '\r') b.Append(t.indentSize > 0 ? ' ' : '\t', t.indent);
            b.Append(c);
            t.lineStart = c == '\n';
        }
        t.w.Write(b.ToString());
    }

    /// <summary>A number as C's %g prints it.</summary>
    public static string G(double d) => d.ToString("g6", CultureInfo.InvariantCulture);
    public static void Print(void* log, double d) => Print(log, G(d));
    public static void Print(void* log, int i) => Print(log, i.ToString(CultureInfo.InvariantCulture));
    /// <summary>A point or vector of dim coordinates: (x, y, z).</summary>
    public static void PrintPoint(void* log, double* v, int dim) => Print(log, Point(v, dim));
    public static string Point(double* v, int dim)
    {
        var s = new string[dim];
        for (int i = 0; i < dim; i++) s[i] = v[i] == Globals.ON_UNSET_VALUE ? "ON_UNSET_VALUE" : G(v[i]);
        return "(" + string.Join(", ", s) + ")";
    }
    /// <summary>A 4x4 row-major transformation, one row a line.</summary>
    public static void PrintXform(void* log, double* m)
    {
        for (int i = 0; i < 4; i++) Print(log, $"{G(m[4 * i])} {G(m[4 * i + 1])} {G(m[4 * i + 2])} {G(m[4 * i + 3])}\n");
    }
    /// <summary>ON_Color (0xAABBGGRR): "r g b".</summary>
    public static void PrintRGB(void* log, uint c) => Print(log, RGB(c));
    public static string RGB(uint c) => $"{c & 0xFF} {(c >> 8) & 0xFF} {(c >> 16) & 0xFF}";
    /// <summary>An object's Dump: the header line, then one line per field, indented under it.</summary>
    public static void Block(void* log, string head, params string[] lines)
    {
        Print(log, head + "\n");
        PushIndent(log);
        foreach (string l in lines) Print(log, l + "\n");
        PopIndent(log);
    }
}

/// <summary>A FILE* (_iobuf*) is the handle of an open Stream, cast to a pointer.</summary>
internal static unsafe class Files
{
    static readonly HashSet<int> open = new HashSet<int>();

    public static void* Of(Stream s) { int h = Handles.OfObject(s); lock (open) open.Add(h); return (void*)h; }
    public static Stream Stream(void* f) => f == null ? null : (Stream)Handles.Obj((int)f);

    /// <summary>ON::OpenFile: fopen modes r/w/a with an optional b or +.</summary>
    public static void* Open(string path, string mode)
    {
        try
        {
            FileMode m = mode[0] == 'r' ? FileMode.Open : mode[0] == 'w' ? FileMode.Create : FileMode.Append;
            FileAccess a = mode.Contains("+") ? FileAccess.ReadWrite : mode[0] == 'r' ? FileAccess.Read : FileAccess.Write;
            return Of(new FileStream(path, m, a, FileShare.ReadWrite));
        }
        catch (IOException) { return null; }
        catch (UnauthorizedAccessException) { return null; }
    }

    /// <summary>ON::CloseFile (fclose): 0 when closed.</summary>
    public static int Close(void* f)
    {
        int h = (int)f;
        lock (open) if (!open.Remove(h)) return -1;
        ((Stream)Handles.Obj(h)).Dispose();
        Handles.Free(h);
        return 0;
    }

    /// <summary>ON::CloseAllFiles: the number of files closed.</summary>
    public static int CloseAll()
    {
        int[] hs;
        lock (open) { hs = new int[open.Count]; open.CopyTo(hs); }
        foreach (int h in hs) Close((void*)h);
        return hs.Length;
    }
}
