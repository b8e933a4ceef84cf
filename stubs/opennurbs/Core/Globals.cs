// Part of the replacement of the native openNURBS layer: its global data.
using System;

internal static unsafe class Globals
{
    /// <summary>Set when the process exits: finalizers then leave native blocks alone.</summary>
    public static bool g_InShutDown;
    public const double ON_UNSET_VALUE = -1.23432101234321e+308;
    /// <summary>ON_3dPoint values (3 doubles) in unmanaged memory.</summary>
    public static readonly double* ON_UNSET_POINT = Point(ON_UNSET_VALUE), ON_origin = Point(0);
    /// <summary>ON_Font::m_default_linefeed_ratio and ON_Font::m_metrics_char.</summary>
    public const double ON_Font_m_default_linefeed_ratio = 1.6;
    public const int ON_Font_m_metrics_char = 'I';

    static Globals()
    {
        EventHandler h = (s, e) => g_InShutDown = true;
        AppDomain.CurrentDomain.ProcessExit += h;
        AppDomain.CurrentDomain.DomainUnload += h;
    }

    static double* Point(double v) { double* p = (double*)NativeHeap.New(24); p[0] = p[1] = p[2] = v; return p; }
}
