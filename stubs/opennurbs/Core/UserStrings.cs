// Part of the replacement of the native openNURBS layer: ON_Object user strings.
using System;
using System.Collections;
using System.Collections.Specialized;

/// <summary>User strings live in an ON_UserStringList user data of the object; its +184 holds the handle of an ordered key/value table.</summary>
internal static unsafe class UserStrings
{
    static readonly ONClass cls = Make();

    static ONClass Make()
    {
        ONClass c = ONClass.Register("ON_UserStringList", "ON_UserData");
        c.Size = 188;
        c.Set<CopyFn>((d, s) => *(int*)((byte*)d + 184) = Handles.OfObject(Clone(Table(s))));
        c.Set<DestroyFn>(u => Handles.Free(*(int*)((byte*)u + 184)));
        return c;
    }

    static OrderedDictionary Table(void* u) => (OrderedDictionary)Handles.Obj(*(int*)((byte*)u + 184));

    static OrderedDictionary Clone(OrderedDictionary t)
    {
        var r = new OrderedDictionary(StringComparer.OrdinalIgnoreCase);
        if (t != null) foreach (DictionaryEntry e in t) r.Add(e.Key, e.Value);
        return r;
    }

    static OrderedDictionary Of(void* p, bool create)
    {
        byte* u = (byte*)ONClass.GetUserData(p, cls.Uuid);
        if (u == null && create)
        {
            u = (byte*)ONClass.Init(NativeHeap.New(cls.Size), cls.Name);
            *(Guid*)(u + 12) = cls.Uuid;
            *(int*)(u + 44) = 1;
            double* x = (double*)(u + 48);
            x[0] = x[5] = x[10] = x[15] = 1;
            *(int*)(u + 184) = Handles.OfObject(Clone(null));
            ONClass.AttachUserData(p, u);
        }
        return u == null ? null : Table(u);
    }

    /// <summary>ON_Object::SetUserString: an empty value deletes the key.</summary>
    public static bool Set(void* p, string key, string value)
    {
        if (p == null || string.IsNullOrEmpty(key)) return false;
        OrderedDictionary t = Of(p, !string.IsNullOrEmpty(value));
        if (string.IsNullOrEmpty(value)) t?.Remove(key); else t[key] = value;
        return true;
    }

    public static bool Get(void* p, string key, ref string value)
    {
        value = Of(p, false)?[key] as string;
        bool found = value != null;
        value = value ?? "";
        return found;
    }

    public static int Keys(void* p, ref string[] keys)
    {
        OrderedDictionary t = Of(p, false);
        keys = new string[t?.Count ?? 0];
        t?.Keys.CopyTo(keys, 0);
        return keys.Length;
    }
}
