// Part of the replacement of the native openNURBS layer: 3dm settings, properties, notes and units (defaults, units, dumps).
using System;

internal static unsafe class Settings3dm
{
    // meters per unit, in the order of ON::unit_system (0 none, 11 custom: 1)
    static readonly double[] Meters = { 1, 1e-6, 1e-3, 1e-2, 1, 1e3, 2.54e-8, 2.54e-5, 0.0254, 0.3048, 1609.344, 1, 1e-10, 1e-9, 0.1, 10, 100, 1e6, 1e9,
        0.9144, 0.0254 / 72, 0.0254 / 6, 1852, 1.4959787e11, 9.4607304725808e15, 3.08567758e16 };
    public static double MetersPer(int us) => us >= 0 && us < Meters.Length ? Meters[us] : 1;
    /// <summary>ON::UnitScale: the factor that converts lengths in units a to units b.</summary>
    public static double UnitScale(int a, int b) => a == 0 || b == 0 || a == b ? 1 : MetersPer(a) / MetersPer(b);
    public static double UnitScale(ON_UnitSystem* a, ON_UnitSystem* b) => Meters1(a) / Meters1(b);
    static double Meters1(ON_UnitSystem* u) => u->m_unit_system == 11 ? (u->m_custom_unit_scale > 0 ? 1 / u->m_custom_unit_scale : 1) : MetersPer(u->m_unit_system);

    public static ON_3dmUnitsAndTolerances* Default(ON_3dmUnitsAndTolerances* u)
    {
        Default<ON_3dmUnitsAndTolerances>(u);
        u->m_unit_system.m_unit_system = (int)MIROZO.OpenNURBS.OnEnumerations.unit_system.millimeters;
        u->m_unit_system.m_custom_unit_scale = 1;
        u->m_absolute_tolerance = 0.001; u->m_angle_tolerance = Math.PI / 180; u->m_relative_tolerance = 0.01;
        u->m_distance_display_mode = 0; u->m_distance_display_precision = 3;
        return u;
    }
    public static ON_3dmAnnotationSettings* Default(ON_3dmAnnotationSettings* s)
    {
        WString.Set(&s->m_facename, "Arial");
        s->m_dimscale = s->m_textheight = s->m_dimexe = s->m_arrowlength = s->m_arrowwidth = s->m_centermark = 1;
        s->m_dimexo = s->m_dimgap = 0.5; s->m_dimdle = 0;
        s->m_dimunits = 2; s->m_arrowtype = s->m_angularunits = s->m_lengthformat = s->m_angleformat = s->m_textalign = 0; s->m_resolution = 2;
        return s;
    }
    public static ON_3dmRenderSettings* Default(ON_3dmRenderSettings* r)
    {
        WString.Destroy(&r->m_background_bitmap_filename);
        byte* p = (byte*)r;
        for (int k = 4; k < sizeof(ON_3dmRenderSettings); k++) p[k] = 0;
        r->m_image_width = 800; r->m_image_height = 600; r->m_image_dpi = 72; r->m_image_us = (int)MIROZO.OpenNURBS.OnEnumerations.unit_system.inches;
        *(uint*)&r->m_background_color = *(uint*)&r->m_background_bottom_color = 0xA0A0A0;
        r->m_bRenderBackfaces = 1; r->m_antialias_style = r->m_shadowmap_style = 1;
        r->m_shadowmap_width = r->m_shadowmap_height = 1000; r->m_shadowmap_offset = 0.75;
        return r;
    }
    public static ON_3dmConstructionPlaneGridDefaults* Default(ON_3dmConstructionPlaneGridDefaults* g)
    {
        *(double*)g = g->m_snap_spacing = 1; // grid spacing, snap spacing
        g->m_grid_line_count = 70; g->m_grid_thick_frequency = 5;
        g->m_bShowGrid = g->m_bShowGridAxes = g->m_bShowWorldAxes = 1;
        return g;
    }
    public static ON_EarthAnchorPoint* Default(ON_EarthAnchorPoint* e)
    {
        Default<ON_EarthAnchorPoint>(e);
        e->m_model_north.y = 1; e->m_model_east.x = 1;
        return e;
    }
    public static ON_3dmSettings* Default(ON_3dmSettings* s)
    {
        Default<ON_3dmSettings>(s);
        Default(&s->m_earth_anchor_point);
        Default(&s->m_ModelUnitsAndTolerances);
        Default(&s->m_PageUnitsAndTolerances);
        Default(&s->m_AnnotationSettings);
        Default(&s->m_RenderSettings);
        Default(&s->m_GridDefaults);
        s->m_current_material_index = s->m_current_linetype_index = -1;
        s->m_current_color_source = s->m_current_plot_color_source = 1; // from layer
        s->m_current_wire_density = 1; s->m_linetype_display_scale = 1;
        s->m_IO_settings.m_idef_link_update = 1;
        return s;
    }
    public static void Default<T>(void* p) where T : unmanaged { Archive.Destroy<T>(p); for (int k = 0; k < sizeof(T); k++) ((byte*)p)[k] = 0; }

    static void P(void* log, string s) => TextLog.Print(log, s + "\n");
    public static void Dump(ON_3dmUnitsAndTolerances* u, void* log) =>
        P(log, $"Unit system: {u->m_unit_system.m_unit_system}\nAbsolute tolerance: {TextLog.G(u->m_absolute_tolerance)}\n" +
               $"Angle tolerance: {TextLog.G(u->m_angle_tolerance)}\nRelative tolerance: {TextLog.G(u->m_relative_tolerance)}");
    public static void Dump(ON_3dmAnnotationSettings* s, void* log) =>
        P(log, $"Dimension scale: {TextLog.G(s->m_dimscale)}\nText height: {TextLog.G(s->m_textheight)}\nFont: {WString.Get(&s->m_facename)}");
    public static void Dump(ON_3dmRenderSettings* r, void* log) => P(log, $"Image size: {r->m_image_width} x {r->m_image_height} at {TextLog.G(r->m_image_dpi)} dpi");
    public static void Dump(ON_3dmNotes* n, void* log) => P(log, $"Notes ({(n->m_bHTML != 0 ? "HTML" : "text")}, {(n->m_bVisible != 0 ? "visible" : "hidden")}): {WString.Get(&n->m_notes)}");
    public static void Dump(ON_3dmApplication* a, void* log) =>
        P(log, $"Application: {WString.Get(&a->m_application_name)}\nURL: {WString.Get(&a->m_application_URL)}\nDetails: {WString.Get(&a->m_application_details)}");
    public static void Dump(ON_3dmRevisionHistory* h, void* log) =>
        P(log, $"Created by: {WString.Get(&h->m_sCreatedBy)}\nLast edited by: {WString.Get(&h->m_sLastEditedBy)}\nRevision count: {h->m_revision_count}");
    public static void Dump(ON_3dmProperties* p, void* log) { Dump(&p->m_RevisionHistory, log); Dump(&p->m_Notes, log); Dump(&p->m_Application, log); }
    /// <summary>
    /// Only model URL, model units, annotation and render settings are printed here. openNURBS's
    /// ON_3dmSettings::Dump also covers the page units and the other settings sections.
    /// </summary>
    public static void Dump(ON_3dmSettings* s, void* log)
    {
        P(log, $"Model URL: {WString.Get(&s->m_model_URL)}\nModel units and tolerances:");
        TextLog.PushIndent(log); Dump(&s->m_ModelUnitsAndTolerances, log); TextLog.PopIndent(log);
        P(log, "Annotation settings:"); TextLog.PushIndent(log); Dump(&s->m_AnnotationSettings, log); TextLog.PopIndent(log);
        P(log, "Render settings:"); TextLog.PushIndent(log); Dump(&s->m_RenderSettings, log); TextLog.PopIndent(log);
    }
}
