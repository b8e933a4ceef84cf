// Part of the replacement of the native openNURBS layer: annotations, text and hatches.
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using RG = Rhino.Geometry;

static unsafe partial class OnNative
{
    public static ON_LinearDimension2* ON_LinearDimension2_New(ON_LinearDimension2* a) => Ann.Init(a, "ON_LinearDimension2", 1);
    public static ON_RadialDimension2* ON_RadialDimension2_New(ON_RadialDimension2* a) => Ann.Init(a, "ON_RadialDimension2", 5);
    public static ON_AngularDimension2* ON_AngularDimension2_New(ON_AngularDimension2* a) => Ann.Init(a, "ON_AngularDimension2", 3);
    public static ON_OrdinateDimension2* ON_OrdinateDimension2_New(ON_OrdinateDimension2* a) => Ann.Init(a, "ON_OrdinateDimension2", 8);
    public static ON_Leader2* ON_Leader2_New(ON_Leader2* a) => Ann.Init(a, "ON_Leader2", 6);
    public static ON_TextEntity2* ON_TextEntity2_New(ON_TextEntity2* a) => Ann.Init(a, "ON_TextEntity2", 7);
    public static ON_TextDot* ON_TextDot_New(ON_TextDot* a) { Ann.Init(a, "ON_TextDot"); a->m_height = 14; WString.Set(&a->m_fontface, "Arial"); return a; }
    public static ON_AnnotationTextDot* ON_AnnotationTextDot_New(ON_AnnotationTextDot* a) => Ann.Init(a, "ON_AnnotationTextDot");
    public static ON_Hatch* ON_Hatch_New(ON_Hatch* a) => (ON_Hatch*)Ann.NewHatch(Ann.Init(a, "ON_Hatch"));
    public static ON_DimStyle* ON_DimStyle_New(ON_DimStyle* a) { Components.DimStyleDefaults(Ann.Init(a, "ON_DimStyle")); return a; }
    public static ON_HatchPattern* ON_HatchPattern_New(ON_HatchPattern* a) { Ann.Init(a, "ON_HatchPattern")->m_hatchpattern_index = -1; return a; }
    public static ON_Font* ON_Font_New(ON_Font* a) { ON_Font_Defaults(Ann.Init(a, "ON_Font")); return a; }
    public static void ON_TextEntity_EmergencyDestroy(ON_TextEntity* a) { Ann.Emergency(a); *(int*)&a->m_facename = 0; }
    public static ON_TextEntity* ON_TextEntity_Duplicate(ON_TextEntity* a) => (ON_TextEntity*)ONClass.Duplicate(a);
    public static bool ON_AngularDimension2_CreateFromPoints(ON_AngularDimension2* a, ON_3dPoint* b, ON_3dPoint* c, ON_3dPoint* d, ON_3dPoint* e, ON_3dVector* f)
    {
        VG.V o = VG.R(b), x = VG.R(c) - o, z = VG.R(f);
        if (!(z.L > 0)) VG.R(f) = z = (x ^ (VG.R(d) - o)).U;
        ON_Plane* p = &((ON_Annotation2*)a)->m_plane;
        if (!VG.PFrame(p, o, x, z.U ^ x.U)) return false;
        VG.V e1 = VG.R(d) - o, q = VG.R(e) - o;
        a->m_angle = Math.Atan2(e1 * VG.R(&p->yaxis), e1 * VG.R(&p->xaxis));
        if (a->m_angle < 0) a->m_angle += 2 * Math.PI;
        a->m_radius = Math.Sqrt(Math.Pow(q * VG.R(&p->xaxis), 2) + Math.Pow(q * VG.R(&p->yaxis), 2));
        return Angular(a, Ann.Pt(a->m_radius * Math.Cos(a->m_angle / 2), a->m_radius * Math.Sin(a->m_angle / 2)), x.L, Ann.Pt(e1 * VG.R(&p->xaxis), e1 * VG.R(&p->yaxis)));
    }
    public static bool ON_AngularDimension2_CreateFromArc(ON_AngularDimension2* a, ON_Arc* b) { ON_Plane* p = &b->circle.plane; double a0 = b->m_angle.m_t[0], r = b->circle.radius; VG.V x = Math.Cos(a0) * VG.R(&p->xaxis) + Math.Sin(a0) * VG.R(&p->yaxis); if (!VG.PFrame(&((ON_Annotation2*)a)->m_plane, VG.R(&p->origin), x, VG.R(&p->zaxis) ^ x)) return false; a->m_angle = b->m_angle.m_t[1] - a0; a->m_radius = r; return Angular(a, Ann.Pt(r * Math.Cos(a->m_angle / 2), r * Math.Sin(a->m_angle / 2)), r, Ann.Pt(r * Math.Cos(a->m_angle), r * Math.Sin(a->m_angle))); }
    public static bool ON_AngularDimension2_CreateFromV2(ON_AngularDimension2* a, ON_Annotation* b, ON_3dmAnnotationSettings* c, int d) => Ann.Convert(a, b, d, c);
    public static bool ON_AngularDimension2_GetArc(ON_AngularDimension2* a, ON_Arc* b) { b->circle.plane = ((ON_Annotation2*)a)->m_plane; b->circle.radius = a->m_radius; b->m_angle.m_t[0] = 0; b->m_angle.m_t[1] = a->m_angle; return a->m_radius > 0 && a->m_angle > 0; }
    public static void ON_AngularDimension2_SetAngle(ON_AngularDimension2* a, double b) => a->m_angle = b;
    public static double ON_AngularDimension2_Angle(ON_AngularDimension2* a) => a->m_angle;
    public static void ON_AngularDimension2_SetRadius(ON_AngularDimension2* a, double b) => a->m_radius = b;
    public static double ON_AngularDimension2_Radius(ON_AngularDimension2* a) => a->m_radius;
    public static int ON_AngularDimension2_StyleIndex(ON_AngularDimension2* a) => ((ON_Annotation2*)a)->m_index;
    public static void ON_AngularDimension2_SetStyleIndex(ON_AngularDimension2* a, int b) => ((ON_Annotation2*)a)->m_index = b;
    public static char* ON_AngularDimension2_DefaultText() => Ann.Lit("<>");
    public static void ON_AngularDimension2_ConvertBack(ON_AngularDimension2* a, ON_AngularDimension2* b) { if (b != null && b != a) { ONClass.Destroy(b); Ann.Copy(b, a, sizeof(ON_AngularDimension2)); } }
    public static void ON_AngularDimension2_GetV2Form(ON_AngularDimension2* a, ON_AngularDimension* b) => Ann.Convert(b, a);
    public static ON_AngularDimension2* ON_AngularDimension2_Duplicate(ON_AngularDimension2* a) => (ON_AngularDimension2*)ONClass.Duplicate(a);
    public static void ON_AngularDimension2_Dim2dPoint(ON_AngularDimension2* a, int b, ON_2dPoint* c) => *c = Ann.Dim(a, b);
    public static void ON_AngularDimension2_Dim3dPoint(ON_AngularDimension2* a, int b, ON_3dPoint* c) => Ann.Dim3(a, b, c);
    public static int ON_AngularDimension2_GetDimensionArcSegments(ON_AngularDimension2* a, System.Drawing.Rectangle b, int c, ON_Xform* d, ON_DimStyle* e, double f, ON_Viewport* g, double[] h, ref bool i) => Ann.Segments(a, a->m_radius * a->m_angle, a->m_angle, b, c, e, f, h, ref i);
    public static int ON_TextEntity2_FontIndex(ON_TextEntity2* a) => ((ON_Annotation2*)a)->m_index;
    public static void ON_TextEntity2_SetFontIndex(ON_TextEntity2* a, int b) => ((ON_Annotation2*)a)->m_index = b;
    public static void ON_TextEntity2_GetV2Form(ON_TextEntity2* a, ON_TextEntity* b) { if (Ann.Convert(b, a)) b->m_height = ((ON_Annotation2*)a)->m_textheight; }
    public static ON_TextEntity2* ON_TextEntity2_Duplicate(ON_TextEntity2* a) => (ON_TextEntity2*)ONClass.Duplicate(a);
    public static int ON_OrdinateDimension2_StyleIndex(ON_OrdinateDimension2* a) => ((ON_Annotation2*)a)->m_index;
    public static void ON_OrdinateDimension2_SetStyleIndex(ON_OrdinateDimension2* a, int b) => ((ON_Annotation2*)a)->m_index = b;
    public static int ON_OrdinateDimension2_ImpliedDirection(ON_OrdinateDimension2* a) => Ann.N(a) >= 2 ? Ann.Implied(Ann.P(a)[0], Ann.P(a)[1]) : -1;
    public static int ON_OrdinateDimension2_Direction(ON_OrdinateDimension2* a) => Ann.Dir(a);
    public static void ON_OrdinateDimension2_SetDirection(ON_OrdinateDimension2* a, int b) => a->m_direction = b;
    public static char* ON_OrdinateDimension2_DefaultText() => Ann.Lit("<>");
    public static double ON_OrdinateDimension2_KinkOffset(ON_OrdinateDimension2* a, int b) => (uint)b < 2 ? a->m_kink_offset[b] : Ann.U;
    public static void ON_OrdinateDimension2_SetKinkOffset(ON_OrdinateDimension2* a, int b, double c) { if ((uint)b < 2) a->m_kink_offset[b] = c; }
    public static void ON_OrdinateDimension2_CalcKinkPoints(ON_OrdinateDimension2* a, ON_2dPoint b, ON_2dPoint c, int d, double e, ON_2dPoint* f, ON_2dPoint* g) => Ann.Kinks(a, b, c, d, e, f, g);
    public static ON_OrdinateDimension2* ON_OrdinateDimension2_Duplicate(ON_OrdinateDimension2* a) => (ON_OrdinateDimension2*)ONClass.Duplicate(a);
    public static void ON_OrdinateDimension2_Dim2dPoint(ON_OrdinateDimension2* a, int b, ON_2dPoint* c) => *c = Ann.Dim(a, b);
    public static void ON_OrdinateDimension2_Dim2dPoint(ON_OrdinateDimension2* a, int b, double c, ON_2dPoint* d) => *d = Ann.Dim(a, b, c);
    public static void ON_OrdinateDimension2_Dim3dPoint(ON_OrdinateDimension2* a, int b, ON_3dPoint* c) => Ann.Dim3(a, b, c);
    public static void ON_OrdinateDimension2_Dim3dPoint(ON_OrdinateDimension2* a, int b, double c, ON_3dPoint* d) { ON_2dPoint p = Ann.Dim(a, b, c); VG.R(d) = p.x == Ann.U ? new VG.V(Ann.U, Ann.U, Ann.U) : Ann.At3(a, p); }
    public static ON_HatchLoop* ON_HatchLoop_New(ON_HatchLoop* a) => Ann.NewLoop(a, null, 0);
    public static ON_HatchLoop* ON_HatchLoop_New(ON_HatchLoop* a, ON_HatchLoop* b) => Ann.NewLoop(a, b);
    public static ON_HatchLoop* ON_HatchLoop_New(ON_HatchLoop* a, ON_Curve* b, int c) => Ann.NewLoop(a, b, c);
    public static ON_HatchLoop* ON_HatchLoop_New(ON_HatchLoop* a, ON_Curve* b, ON_HatchLoop.eLoopType c) => Ann.NewLoop(a, b, (int)c);
    public static void ON_HatchLoop_Dtor(ON_HatchLoop* a) => Ann.FreeLoop(a);
    public static int ON_HatchLoop_IsValid(ON_HatchLoop* a, ON_TextLog* b) => Ann.LoopValid(a, b) ? 1 : 0;
    public static void ON_HatchLoop_Dump(ON_HatchLoop* a, ON_TextLog* b) { TextLog.Print(b, $"loop type: {(a->m_type == ON_HatchLoop.eLoopType.ltOuter ? "outer" : "inner")}\n"); ONClass.Dump(Ann.LoopCurve(a), b); }
    public static int ON_HatchLoop_Write(ON_HatchLoop* a, ON_BinaryArchive* b) => Archive.W(b, (int)a->m_type) && Archive.WriteObject(b, Ann.LoopCurve(a)) ? 1 : 0;
    public static int ON_HatchLoop_Read(ON_HatchLoop* a, ON_BinaryArchive* b) { int t; if (!Archive.R(b, &t, 4)) return 0; void* c = Crv.NewNurbs(); if (Archive.ReadObject(b, c) != 1) { ONClass.Delete(c); return 0; } Ann.FreeLoop(a); Ann.NewLoop(a, c, t); return 1; }
    public static ON_Curve* ON_HatchLoop_Curve(ON_HatchLoop* a) => Ann.LoopCurve(a);
    /// <summary>
    /// This stores the duplicate with whatever dimension b has. openNURBS changes a 3d duplicate to
    /// dimension 2, and returns false if that change fails.
    /// </summary>
    public static bool ON_HatchLoop_SetCurve(ON_HatchLoop* a, ON_Curve* b) { if (b == null) return false; void* c = ONClass.Duplicate(b); Ann.FreeLoop(a); ((int*)a)[1] = Handles.Of(c); return c != null; }
    public static MIROZO.OpenNURBS.IOnHatchLoop.eLoopType ON_HatchLoop_Type(ON_HatchLoop* a) => (MIROZO.OpenNURBS.IOnHatchLoop.eLoopType)(int)a->m_type;
    public static void ON_HatchLoop_SetType(ON_HatchLoop* a, ON_HatchLoop.eLoopType b) => a->m_type = b;
    public static void ON_Leader2_AddPoint(ON_Leader2* a, ON_2dPoint* b) => NativeArray.Append(Ann.Ar(a), 16, b);
    public static bool ON_Leader2_RemovePoint(ON_Leader2* a, int b) { if (b == -1) b = Ann.N(a) - 1; if (b < 0 || b >= Ann.N(a)) return false; NativeArray.Remove(Ann.Ar(a), 16, b); return true; }
    public static void ON_Leader2_GetV2Form(ON_Leader2* a, ON_Leader* b) => Ann.Convert(b, a);
    public static bool ON_Leader2_CreateFromV2(ON_Leader2* a, ON_Annotation* b, ON_3dmAnnotationSettings* c, int d) => Ann.Convert(a, b, d, c);
    public static bool ON_Leader2_GetArrowHeadDirection(ON_Leader2* a, ON_2dVector* b) => Ann.Arrow(a, 0, 1, null, b);
    public static bool ON_Leader2_GetArrowHeadTip(ON_Leader2* a, ON_2dPoint* b) => Ann.Arrow(a, 0, 0, b, null);
    public static ON_Leader2* ON_Leader2_Duplicate(ON_Leader2* a) => (ON_Leader2*)ONClass.Duplicate(a);
    public static void ON_Leader2_Dim2dPoint(ON_Leader2* a, int b, ON_2dPoint* c) => *c = Ann.Dim(a, b);
    public static void ON_Leader2_Dim3dPoint(ON_Leader2* a, int b, ON_3dPoint* c) => Ann.Dim3(a, b, c);
    public static int ON_LinearDimension2_Repair(ON_LinearDimension2* a) { if (Ann.N(a) < 4) return 0; ON_2dPoint* p = Ann.P(a); int rc = (p[1].x != p[0].x ? 1 : 0) + (p[3].x != p[2].x ? 2 : 0) + (p[3].y != p[1].y ? 4 : 0); p[1].x = p[0].x; p[3].x = p[2].x; p[3].y = p[1].y; return rc; }
    public static int ON_LinearDimension2_StyleIndex(ON_LinearDimension2* a) => ((ON_Annotation2*)a)->m_index;
    public static void ON_LinearDimension2_SetStyleIndex(ON_LinearDimension2* a, int b) => ((ON_Annotation2*)a)->m_index = b;
    public static char* ON_LinearDimension2_DefaultText() => Ann.Lit("<>");
    public static void ON_LinearDimension2_GetV2Form(ON_LinearDimension2* a, ON_LinearDimension* b) => Ann.Convert(b, a);
    public static bool ON_LinearDimension2_CreateFromV2(ON_LinearDimension2* a, ON_Annotation* b, ON_3dmAnnotationSettings* c, int d) => Ann.Convert(a, b, d, c);
    public static ON_LinearDimension2* ON_LinearDimension2_Duplicate(ON_LinearDimension2* a) => (ON_LinearDimension2*)ONClass.Duplicate(a);
    public static void ON_LinearDimension2_Dim2dPoint(ON_LinearDimension2* a, int b, ON_2dPoint* c) => *c = Ann.Dim(a, b);
    public static void ON_LinearDimension2_Dim3dPoint(ON_LinearDimension2* a, int b, ON_3dPoint* c) => Ann.Dim3(a, b, c);
    public static int ON_LinearDimension2_GetDimensionLineSegments(ON_LinearDimension2* a, System.Drawing.Rectangle b, int c, ON_Xform* d, ON_DimStyle* e, double f, ON_Viewport* g, double[] h, ref bool i) { ON_2dPoint p = Ann.Dim(a, 1), q = Ann.Dim(a, 3); double len = p.x == Ann.U ? 0 : Math.Sqrt((q.x - p.x) * (q.x - p.x) + (q.y - p.y) * (q.y - p.y)); return Ann.Segments(a, len, 1, b, c, e, f, h, ref i); }
    public static void ON_Annotation_Create(ON_Annotation* a) => Ann.Create(a, 0);
    public static void ON_Annotation_Destroy(ON_Annotation* a) => Ann.Destroy(a);
    public static void ON_Annotation_EmergencyDestroy(ON_Annotation* a) => Ann.Emergency(a);
    public static ON_3dmAnnotationSettings* ON_Annotation_AnnotationSettings() => Ann.Settings();
    public static bool ON_Annotation_IsText(ON_Annotation* a) => a->m_type == 7;
    public static bool ON_Annotation_IsLeader(ON_Annotation* a) => a->m_type == 6;
    public static bool ON_Annotation_IsDimension(ON_Annotation* a) => a->m_type >= 1 && a->m_type <= 8 && a->m_type != 6 && a->m_type != 7;
    public static double ON_Annotation_NumericValue(ON_Annotation* a) => Ann.Numeric(a);
    public static void ON_Annotation_SetType(ON_Annotation* a, MIROZO.OpenNURBS.OnEnumerations.eAnnotationType b) => a->m_type = (int)b;
    public static MIROZO.OpenNURBS.OnEnumerations.eAnnotationType ON_Annotation_Type(ON_Annotation* a) => (MIROZO.OpenNURBS.OnEnumerations.eAnnotationType)a->m_type;
    public static void ON_Annotation_SetTextDisplayMode(ON_Annotation* a, MIROZO.OpenNURBS.OnEnumerations.eTextDisplayMode b) => a->m_textdisplaymode = (int)b;
    public static MIROZO.OpenNURBS.OnEnumerations.eTextDisplayMode ON_Annotation_TextDisplayMode(ON_Annotation* a) => (MIROZO.OpenNURBS.OnEnumerations.eTextDisplayMode)a->m_textdisplaymode;
    public static void ON_Annotation_SetPlane(ON_Annotation* a, ON_Plane* b) => a->m_plane = *b;
    public static int ON_Annotation_PointCount(ON_Annotation* a) => Ann.N(a);
    public static void ON_Annotation_SetPoints(ON_Annotation* a, NativeOn2dPointArray* b) => Ann.SetPoints(a, b);
    public static NativeOn2dPointArray* ON_Annotation_Points(ON_Annotation* a) => &a->m_points;
    public static void ON_Annotation_SetPoint(ON_Annotation* a, int b, ON_3dPoint c) { VG.V d = VG.R(&c) - VG.R(&a->m_plane.origin); Ann.SetPoint(a, b, Ann.Pt(d * VG.R(&a->m_plane.xaxis), d * VG.R(&a->m_plane.yaxis))); }
    public static ON_wString* ON_Annotation_UserText(ON_Annotation* a) => &a->m_usertext;
    public static ON_wString* ON_Annotation_DefaultText(ON_Annotation* a) => &a->m_defaulttext;
    public static void ON_Annotation_SetUserPositionedText(ON_Annotation* a, int b) => a->m_userpositionedtext = b != 0;
    public static bool ON_Annotation_UserPositionedText(ON_Annotation* a) => a->m_userpositionedtext;
    public static bool ON_Annotation_GetECStoWCSXform(ON_Annotation* a, ON_Xform* b) => Ann.Ecs(a, b->m_xform, false);
    public static bool ON_Annotation_GeWCStoECSXform(ON_Annotation* a, ON_Xform* b) => Ann.Ecs(a, b->m_xform, true);
    public static ON_Annotation* ON_Annotation_Duplicate(ON_Annotation* a) => (ON_Annotation*)ONClass.Duplicate(a);
    public static bool ON_Annotation_IsRealObject(ON_Annotation* a) => a->m_type >= 1 && a->m_type <= 8;
    public static void ON_Annotation_Plane(ON_Annotation* a, ON_Plane* b) => *b = a->m_plane;
    public static void ON_Annotation_Point(ON_Annotation* a, int b, ON_2dPoint* c) => *c = Ann.Get(a, b);
    public static void ON_AngularDimension_EmergencyDestroy(ON_AngularDimension* a) => Ann.Emergency(a);
    public static double ON_AngularDimension_NumericValue(ON_AngularDimension* a) => Ann.Numeric(a);
    public static ON_AngularDimension* ON_AngularDimension_Duplicate(ON_AngularDimension* a) => (ON_AngularDimension*)ONClass.Duplicate(a);
    public static void ON_Annotation2_New_Create(ON_Annotation2* a) => Ann.Create(a, 0);
    public static void ON_Annotation2_Destroy(ON_Annotation2* a) => Ann.Destroy(a);
    public static void ON_Annotation2_EmergencyDestroy(ON_Annotation2* a) => Ann.Emergency(a);
    public static bool ON_Annotation2_IsText(ON_Annotation2* a) => a->m_type == 7;
    public static bool ON_Annotation2_IsLeader(ON_Annotation2* a) => a->m_type == 6;
    public static bool ON_Annotation2_IsDimension(ON_Annotation2* a) => a->m_type >= 1 && a->m_type <= 8 && a->m_type != 6 && a->m_type != 7;
    public static int ON_Annotation2_Index(ON_Annotation2* a) => a->m_index;
    public static void ON_Annotation2_SetIndex(ON_Annotation2* a, int b) => a->m_index = b;
    public static void ON_Annotation2_SetHeight(ON_Annotation2* a, double b) => a->m_textheight = b;
    public static double ON_Annotation2_Height(ON_Annotation2* a) => a->m_textheight;
    public static void ON_Annotation2_SetType(ON_Annotation2* a, MIROZO.OpenNURBS.OnEnumerations.eAnnotationType b) => a->m_type = (int)b;
    public static MIROZO.OpenNURBS.OnEnumerations.eAnnotationType ON_Annotation2_Type(ON_Annotation2* a) => (MIROZO.OpenNURBS.OnEnumerations.eAnnotationType)a->m_type;
    public static void ON_Annotation2_SetPlane(ON_Annotation2* a, ON_Plane* b) => a->m_plane = *b;
    public static ON_Plane* ON_Annotation2_Plane(ON_Annotation2* a) => &a->m_plane;
    public static int ON_Annotation2_PointCount(ON_Annotation2* a) => Ann.N(a);
    public static void ON_Annotation2_SetPointCount(ON_Annotation2* a, int b) { if (b < 0) return; NativeArray.Reserve(Ann.Ar(a), 16, b); for (int i = Ann.N(a); i < b; i++) Ann.P(a)[i] = default; ((int*)Ann.Ar(a))[2] = b; }
    public static void ON_Annotation2_SetPoints(ON_Annotation2* a, ON_2dPointArray* b) => Ann.SetPoints(a, b);
    public static ON_2dPointArray* ON_Annotation2_Points(ON_Annotation2* a) => &a->m_points;
    public static void ON_Annotation2_SetPoint(ON_Annotation2* a, int b, ON_2dPoint* c) => Ann.SetPoint(a, b, *c);
    public static ON_wString* ON_Annotation2_GetUserString(ON_Annotation2* a) => Ann.Text(a);
    public static void ON_Annotation2_SetUserPositionedText(ON_Annotation2* a, int b) => a->m_userpositionedtext = b != 0;
    public static bool ON_Annotation2_UserPositionedText(ON_Annotation2* a) => a->m_userpositionedtext;
    public static void ON_Annotation2_SetTextDisplayMode(ON_Annotation2* a, MIROZO.OpenNURBS.OnEnumerations.eTextDisplayMode b) => a->m_textdisplaymode = (int)b;
    public static MIROZO.OpenNURBS.OnEnumerations.eTextDisplayMode ON_Annotation2_TextDisplayMode(ON_Annotation2* a) => (MIROZO.OpenNURBS.OnEnumerations.eTextDisplayMode)a->m_textdisplaymode;
    public static int ON_Annotation2_GetECStoWCSXform(ON_Annotation2* a, ON_Xform* b) => Ann.Ecs(a, b->m_xform, false) ? 1 : 0;
    public static int ON_Annotation2_GetWCStoECSXform(ON_Annotation2* a, ON_Xform* b) => Ann.Ecs(a, b->m_xform, true) ? 1 : 0;
    public static void ON_Annotation2_ReservePoints(ON_Annotation2* a, int b) => NativeArray.Reserve(Ann.Ar(a), 16, b);
    public static char* ON_Annotation2_DefaultText() => Ann.Lit("<>");
    public static bool ON_Annotation2_GetTextPoint(ON_Annotation2* a, ON_2dPoint* b) => Ann.TextPoint(a, b);
    public static ON_Annotation2* ON_Annotation2_Duplicate(ON_Annotation2* a) => (ON_Annotation2*)ONClass.Duplicate(a);
    public static double ON_Annotation2_NumericValue(ON_Annotation2* a) => Ann.Numeric(a);
    public static void ON_Annotation2_Point(ON_Annotation2* a, int b, ON_2dPoint* c) => *c = Ann.Get(a, b);
    /// <summary>
    /// The font c is ignored and 256 is always passed as the height of "I". openNURBS takes that
    /// height from the font's HeightOfI().
    /// </summary>
    public static bool ON_Annotation2_GetTextXform(ON_Annotation2* a, System.Drawing.Rectangle b, ON_Font* c, ON_DimStyle* d, double e, ON_Viewport* f, ON_Xform* g) => Ann.TextXform(a, b, 256, d != null ? d->m_textheight : a->m_textheight, d != null ? d->m_textgap : 0, d != null ? d->m_textalign : a->m_textdisplaymode, e, f != null ? &f->m_CamX : null, f != null ? &f->m_CamY : null, g->m_xform);
    public static bool ON_Annotation2_GetTextXform(ON_Annotation2* a, System.Drawing.Rectangle b, int c, double d, double e, MIROZO.OpenNURBS.OnEnumerations.eTextDisplayMode f, double g, ON_3dVector* h, ON_3dVector* i, ON_Xform* j) => Ann.TextXform(a, b, c, d, e, (int)f, g, h, i, j->m_xform);
    public static double ON_RadialDimension_NumericValue(ON_RadialDimension* a) => Ann.Numeric(a);
    public static void ON_RadialDimension_EmergencyDestroy(ON_RadialDimension* a) => Ann.Emergency(a);
    public static ON_RadialDimension* ON_RadialDimension_Duplicate(ON_RadialDimension* a) => (ON_RadialDimension*)ONClass.Duplicate(a);
    public static void ON_Leader_EmergencyDestroy(ON_Leader* a) => Ann.Emergency(a);
    public static ON_Leader* ON_Leader_Duplicate(ON_Leader* a) => (ON_Leader*)ONClass.Duplicate(a);
    public static bool ON_RadialDimension2_CreateFromPoints(ON_RadialDimension2* a, ON_3dPoint b, ON_3dPoint c, ON_3dVector d, ON_3dVector e, double f) { VG.V z = VG.R(&e).U, x = VG.R(&d); ON_Annotation2* p = (ON_Annotation2*)a; if (!VG.PFrame(&p->m_plane, VG.R(&b), x, z ^ x.U)) return false; VG.V q = VG.R(&c) - VG.R(&b); ON_2dPoint t = Ann.Pt(q * VG.R(&p->m_plane.xaxis), q * VG.R(&p->m_plane.yaxis)); double l = Math.Sqrt(t.x * t.x + t.y * t.y); if (!(l > 0)) return false; ON_2dPoint k = Ann.Pt(t.x * (1 + f / l), t.y * (1 + f / l)); Ann.SetAll(p, Ann.Pt(0, 0), t, k, Ann.Pt(k.x + (k.x < 0 ? -f : f), k.y)); if (p->m_type != 4) p->m_type = 5; return true; }
    public static int ON_RadialDimension2_StyleIndex(ON_RadialDimension2* a) => ((ON_Annotation2*)a)->m_index;
    public static void ON_RadialDimension2_SetStyleIndex(ON_RadialDimension2* a, int b) => ((ON_Annotation2*)a)->m_index = b;
    public static char* ON_RadialDimension2_DefaultDiameterText() => Ann.Lit("%%c<>");
    public static char* ON_RadialDimension2_DefaultRadiusText() => Ann.Lit("R<>");
    public static void ON_RadialDimension2_GetV2Form(ON_RadialDimension2* a, ON_RadialDimension* b) => Ann.Convert(b, a);
    public static bool ON_RadialDimension2_CreateFromV2(ON_RadialDimension2* a, ON_Annotation* b, ON_3dmAnnotationSettings* c, int d) => Ann.Convert(a, b, d, c);
    public static bool ON_RadialDimension2_GetArrowHeadDirection(ON_RadialDimension2* a, ON_2dVector* b) => Ann.Arrow(a, 1, 2, null, b);
    public static bool ON_RadialDimension2_GetArrowHeadTip(ON_RadialDimension2* a, ON_2dPoint* b) => Ann.Arrow(a, 1, 1, b, null);
    public static ON_RadialDimension2* ON_RadialDimension2_Duplicate(ON_RadialDimension2* a) => (ON_RadialDimension2*)ONClass.Duplicate(a);
    public static void ON_RadialDimension2_Dim2dPoint(ON_RadialDimension2* a, int b, ON_2dPoint* c) => *c = Ann.Dim(a, b);
    public static void ON_RadialDimension2_Dim3dPoint(ON_RadialDimension2* a, int b, ON_3dPoint* c) => Ann.Dim3(a, b, c);
    public static ON_Annotation2Text* ON_Annotation2Text_New() => (ON_Annotation2Text*)NativeHeap.New(sizeof(ON_Annotation2Text));
    public static bool ON_Annotation2Text_OnSDK_InShutDown() => Globals.g_InShutDown;
    public static void ON_Annotation2Text_Destroy(ON_Annotation2Text* a) => WString.Destroy((ON_wString*)a);
    public static void ON_Annotation2Text_Dtor_Delete(ON_Annotation2Text* a) => NativeHeap.Delete(a);
    public static ON_Hatch* ON_Hatch_op_Implicit(ON_Hatch* a, ON_Hatch* b) => (ON_Hatch*)Ann.Copy(a, b, sizeof(ON_Hatch));
    public static ON_Hatch* ON_Hatch_DuplicateHatch(ON_Hatch* a) => (ON_Hatch*)ONClass.Duplicate(a);
    public static ON_Plane* ON_Hatch_Plane(ON_Hatch* a) => (ON_Plane*)((byte*)a + 16);
    public static void ON_Hatch_SetPlane(ON_Hatch* a, ON_Plane* b) => *(ON_Plane*)((byte*)a + 16) = *b;
    public static double ON_Hatch_PatternRotation(ON_Hatch* a) => Ann.HD(a, 152);
    public static void ON_Hatch_SetPatternRotation(ON_Hatch* a, double b) => Ann.HD(a, 152) = b;
    public static double ON_Hatch_PatternScale(ON_Hatch* a) => Ann.HD(a, 144);
    /// <summary>
    /// This stub takes any scale above 0. openNURBS ignores scales that are not above 0.001.
    /// </summary>
    public static void ON_Hatch_SetPatternScale(ON_Hatch* a, double b) { if (b > 0) Ann.HD(a, 144) = b; }
    public static int ON_Hatch_LoopCount(ON_Hatch* a) => NativeArray.Count(Ann.Loops(a));
    public static void ON_Hatch_AddLoop(ON_Hatch* a, ON_HatchLoop* b) { int h = Handles.Of(b); NativeArray.Append(Ann.Loops(a), 4, &h); }
    public static bool ON_Hatch_InsertLoop(ON_Hatch* a, int b, ON_HatchLoop* c) { if (b < 0 || b > NativeArray.Count(Ann.Loops(a))) return false; int h = Handles.Of(c); NativeArray.Insert(Ann.Loops(a), 4, b, &h); return true; }
    public static bool ON_Hatch_RemoveLoop(ON_Hatch* a, int b) { ON_HatchLoop* l = Ann.Loop(a, b); if (l == null) return false; Ann.DeleteLoop(l); NativeArray.Remove(Ann.Loops(a), 4, b); return true; }
    public static ON_HatchLoop* ON_Hatch_Loop(ON_Hatch* a, int b) => Ann.Loop(a, b);
    public static ON_Curve* ON_Hatch_LoopCurve3d(ON_Hatch* a, int b) => Ann.Curve3d(a, b);
    public static int ON_Hatch_PatternIndex(ON_Hatch* a) => *(int*)((byte*)a + 176);
    public static void ON_Hatch_SetPatternIndex(ON_Hatch* a, int b) => *(int*)((byte*)a + 176) = b;
    public static double ON_LinearDimension_NumericValue(ON_LinearDimension* a) => Ann.Numeric(a);
    public static void ON_LinearDimension_EmergencyDestroy(ON_LinearDimension* a) => Ann.Emergency(a);
    public static ON_LinearDimension* ON_LinearDimension_Duplicate(ON_LinearDimension* a) => (ON_LinearDimension*)ONClass.Duplicate(a);
    public static void ON_TextDot_EmergencyDestroy(ON_TextDot* a) { *(int*)&a->m_text = 0; *(int*)&a->m_fontface = 0; }
    public static ON_3dPoint* ON_TextDot_Point(ON_TextDot* a) => &a->m_point;
    public static void ON_TextDot_SetPoint(ON_TextDot* a, ON_3dPoint* b) => a->m_point = *b;
    public static int ON_TextDot_Height(ON_TextDot* a) => a->m_height;
    public static void ON_TextDot_SetHeight(ON_TextDot* a, int b) => a->m_height = b;
    public static char* ON_TextDot_TextString(ON_TextDot* a) => WString.Array(&a->m_text);
    public static char* ON_TextDot_FontFace(ON_TextDot* a) => WString.Array(&a->m_fontface);
    public static ON_TextDot* ON_TextDot_Duplicate(ON_TextDot* a) => (ON_TextDot*)ONClass.Duplicate(a);
    public static ON_AnnotationTextDot* ON_AnnotationTextDot_Duplicate(ON_AnnotationTextDot* a) => (ON_AnnotationTextDot*)ONClass.Duplicate(a);
    public static ON_AnnotationArrow* ON_AnnotationArrow_Duplicate(ON_AnnotationArrow* a) => (ON_AnnotationArrow*)ONClass.Duplicate(a);
    /// <summary>Angular dimension points: 0 text, 1 start (r0 along x), 2 end, 3 middle of the arc.</summary>
    static bool Angular(ON_AngularDimension2* a, ON_2dPoint text, double r0, ON_2dPoint end)
    {
        double h = a->m_angle / 2;
        Ann.SetAll(a, text, Ann.Pt(r0, 0), end, Ann.Pt(a->m_radius * Math.Cos(h), a->m_radius * Math.Sin(h)));
        ((ON_Annotation2*)a)->m_type = 3;
        return a->m_angle > 0 && a->m_radius > 0;
    }
}


/// <summary>Shared work of the annotation, dim style and hatch functions. ON_Annotation and ON_Annotation2 share
/// +12 m_type, +16 m_textdisplaymode, +24 m_plane, +152 the 2d point array and +168 the user text.</summary>
internal static unsafe class Ann
{
    internal const double U = VG.Unset;
    static readonly Dictionary<string, IntPtr> lits = new Dictionary<string, IntPtr>();
    static ON_3dmAnnotationSettings* settings;

    public static void Init() { }
    static Ann()
    {
        foreach (string c in new[] { "ON_Annotation", "ON_Annotation2" })
        {
            ONClass k = ONClass.Get(c);
            k.Set<CopyFn>((d, s) => { NativeArray.Unshare(Ar(d), 16); WString.Unshare(Text(d)); if (!V2(d)) WString.Unshare(Text(d) + 1); });
            k.Set<DestroyFn>(p => { NativeArray.Destroy(Ar(p)); WString.Destroy(Text(p)); if (!V2(p)) WString.Destroy(Text(p) + 1); });
            k.Set<TransformFn>(Xform);
            k.Set<BBoxFn>((p, a, b) => Box(p, a, b));
            k.Set<IsValidFn>(Valid);
            k.Set<DumpFn>(Dump);
            k.Set<CtorFn>(p => Create(p, 0));
        }
        ONClass t = ONClass.Get("ON_TextEntity");
        t.Set<CopyFn>((d, s) => { ONClass.Get("ON_Annotation").Find<CopyFn>()(d, s); WString.Unshare(&((ON_TextEntity*)d)->m_facename); });
        t.Set<DestroyFn>(p => { ONClass.Get("ON_Annotation").Find<DestroyFn>()(p); WString.Destroy(&((ON_TextEntity*)p)->m_facename); });
        foreach (string c in new[] { "ON_TextDot", "ON_AnnotationTextDot", "ON_Font", "ON_HatchPattern" }) Archive.Hook(c);
        ONClass.Get("ON_Point").Set<TransformFn>((p, x) => { VG.R(p_(p)) = VG.XP(x, VG.R(p_(p))); return true; });
        ONClass.Get("ON_Point").Set<BBoxFn>((p, a, b) => { VG.R(a) = VG.R(b) = VG.R(p_(p)); return true; });
        ONClass.Get("ON_TextDot").Set<TransformFn>((p, x) => { VG.R(p_(p)) = VG.XP(x, VG.R(p_(p))); return true; });
        ONClass.Get("ON_TextDot").Set<BBoxFn>((p, a, b) => { VG.R(a) = VG.R(b) = VG.R(p_(p)); return true; });
        ONClass.Get("ON_AnnotationArrow").Set<TransformFn>((p, x) => { var w = (ON_AnnotationArrow*)p; VG.R(&w->m_tail) = VG.XP(x, VG.R(&w->m_tail)); VG.R(&w->m_head) = VG.XP(x, VG.R(&w->m_head)); return true; });
        ONClass h = ONClass.Get("ON_Hatch");
        h.Set<CopyFn>((d, s) =>
        {
            NativeArray.Unshare(Loops(d), 4);
            for (int i = 0; i < NativeArray.Count(Loops(d)); i++) ((int*)NativeArray.Items(Loops(d)))[i] = Handles.Of(NewLoop((ON_HatchLoop*)NativeHeap.New(8), Loop(s, i)));
        });
        h.Set<DestroyFn>(p => { for (int i = 0; i < NativeArray.Count(Loops(p)); i++) DeleteLoop(Loop(p, i)); NativeArray.Destroy(Loops(p)); });
        h.Set<TransformFn>((p, x) => VG.PXform((ON_Plane*)((byte*)p + 16), x));
        h.Set<BBoxFn>((p, a, b) =>
        {
            bool any = false;
            for (int i = 0; i < NativeArray.Count(Loops(p)); i++) { void* c = Curve3d(p, i); if (c != null) { any |= ONClass.GetBBox(c, a, b, any); ONClass.Delete(c); } }
            return any;
        });
        h.Set<IsValidFn>((p, log) =>
        {
            bool ok = VG.PValid((ON_Plane*)((byte*)p + 16)) && NativeArray.Count(Loops(p)) > 0;
            for (int i = 0; ok && i < NativeArray.Count(Loops(p)); i++) ok = LoopValid(Loop(p, i), log);
            if (!ok) TextLog.Print(log, "ON_Hatch: the plane or a loop is not valid.\n");
            return ok;
        });
        foreach (var (c, n, f) in new (string, int, CtorFn)[] { ("ON_LinearDimension2", sizeof(ON_LinearDimension2), p => OnNative.ON_LinearDimension2_New((ON_LinearDimension2*)p)), ("ON_RadialDimension2", sizeof(ON_RadialDimension2), p => OnNative.ON_RadialDimension2_New((ON_RadialDimension2*)p)), ("ON_AngularDimension2", sizeof(ON_AngularDimension2), p => OnNative.ON_AngularDimension2_New((ON_AngularDimension2*)p)), ("ON_OrdinateDimension2", sizeof(ON_OrdinateDimension2), p => OnNative.ON_OrdinateDimension2_New((ON_OrdinateDimension2*)p)), ("ON_Leader2", sizeof(ON_Leader2), p => OnNative.ON_Leader2_New((ON_Leader2*)p)), ("ON_TextEntity2", sizeof(ON_TextEntity2), p => OnNative.ON_TextEntity2_New((ON_TextEntity2*)p)), ("ON_TextDot", sizeof(ON_TextDot), p => OnNative.ON_TextDot_New((ON_TextDot*)p)), ("ON_AnnotationTextDot", sizeof(ON_AnnotationTextDot), p => OnNative.ON_AnnotationTextDot_New((ON_AnnotationTextDot*)p)), ("ON_Hatch", sizeof(ON_Hatch), p => OnNative.ON_Hatch_New((ON_Hatch*)p)) }) { ONClass.Get(c).Size = n; ONClass.Get(c).Set(f); }
    }
    static double* p_(void* p) => (double*)((byte*)p + 16);

    internal static char* Lit(string s) { lock (lits) { if (!lits.TryGetValue(s, out IntPtr p)) lits[s] = p = Marshal.StringToHGlobalUni(s); return (char*)p; } }
    internal static T* Init<T>(T* p, string cls, int type = -1) where T : unmanaged
    {
        ONClass.Init(p, cls);
        if (type >= 0) Create(p, type);
        return p;
    }

    // ---- annotations of both generations ----
    internal static bool V2(void* a) => ONClass.Cast(a, "ON_Annotation2") != null;
    internal static int Ty(void* a) => *(int*)((byte*)a + 12);
    internal static ON_Plane* Pl(void* a) => (ON_Plane*)((byte*)a + 24);
    internal static void* Ar(void* a) => (byte*)a + 152;
    internal static ON_wString* Text(void* a) => (ON_wString*)((byte*)a + 168);
    internal static bool* UserPos(void* a) => (bool*)((byte*)a + (V2(a) ? 188 : 176));
    internal static int N(void* a) => NativeArray.Count(Ar(a));
    internal static ON_2dPoint* P(void* a) => (ON_2dPoint*)NativeArray.Items(Ar(a));
    internal static ON_2dPoint Pt(double x, double y) => new ON_2dPoint { x = x, y = y };
    internal static ON_2dPoint Get(void* a, int i) => i >= 0 && i < N(a) ? P(a)[i] : Pt(U, U);
    internal static double* Angle(void* a) => ONClass.Cast(a, "ON_AngularDimension2") != null ? &((ON_AngularDimension2*)a)->m_angle : ONClass.Cast(a, "ON_AngularDimension") != null ? &((ON_AngularDimension*)a)->m_angle : null;
    internal static VG.V At3(void* a, ON_2dPoint p) => VG.PAt(Pl(a), p.x, p.y);
    internal static ON_3dmAnnotationSettings* Settings() => settings != null ? settings : settings = Settings3dm.Default((ON_3dmAnnotationSettings*)NativeHeap.New(sizeof(ON_3dmAnnotationSettings)));

    internal static void Create(void* a, int type)
    {
        *(int*)((byte*)a + 12) = type; *(int*)((byte*)a + 16) = 0;
        VG.PFrame(Pl(a), new VG.V(0, 0, 0), new VG.V(1, 0, 0), new VG.V(0, 1, 0));
        NativeArray.Empty(Ar(a)); WString.Set(Text(a), ""); *UserPos(a) = false;
        OnNative.ON_Annotation2_SetPointCount((ON_Annotation2*)a, type == 1 || type == 2 ? 5 : type >= 3 && type <= 5 ? 4 : type == 8 ? 2 : 0);
        if (!V2(a)) { WString.Set(Text(a) + 1, ""); return; }
        var b = (ON_Annotation2*)a; b->m_index = 0; b->m_textheight = 1; b->m_justification = 0;
        var o = (ON_OrdinateDimension2*)ONClass.Cast(a, "ON_OrdinateDimension2");
        if (o != null) { o->m_direction = -1; o->m_kink_offset[0] = o->m_kink_offset[1] = U; }
    }
    internal static void Destroy(void* a) { ONClass.Get(V2(a) ? "ON_Annotation2" : "ON_Annotation").Find<DestroyFn>()(a); Create(a, 0); }
    internal static void Emergency(void* a) { for (int i = 1; i < 4; i++) ((int*)Ar(a))[i] = 0; *(int*)Text(a) = 0; if (!V2(a)) *(int*)(Text(a) + 1) = 0; }
    internal static void SetAll(void* a, params ON_2dPoint[] p) { NativeArray.Empty(Ar(a)); foreach (ON_2dPoint q in p) { ON_2dPoint t = q; NativeArray.Append(Ar(a), 16, &t); } }
    /// <summary>Copy construction into raw memory a from b (n bytes): own strings, arrays and loops.</summary>
    internal static void* Copy(void* a, void* b, int n) { NativeHeap.Copy(a, b, n); ((int*)a)[1] = 0; ONClass.Of(b).Find<CopyFn>()?.Invoke(a, b); ONClass.CopyUserData(a, b); return a; }
    internal static void SetPoints(void* a, void* pts) { if (pts != Ar(a)) NativeArray.Copy(Ar(a), pts, 16); }
    internal static void SetPoint(void* a, int i, ON_2dPoint p) { if (i >= 0 && i < N(a)) P(a)[i] = p; }
    internal static bool Ecs(void* a, double* m, bool inverse)
    {
        ON_Plane* p = Pl(a);
        if (!VG.PValid(p)) return false;
        if (inverse) OnNative.ON_Xform_WorldToCamera((ON_Xform*)m, &p->origin, &p->xaxis, &p->yaxis, &p->zaxis);
        else VG.Frame(m, VG.R(&p->origin), VG.R(&p->xaxis), VG.R(&p->yaxis), VG.R(&p->zaxis));
        return true;
    }

    /// <summary>Dim2dPoint: linear 0 ext0, 1 arrow0, 2 ext1, 3 arrow1, 4 text; angular 0 text, 1 start, 2 end, 3 arc middle,
    /// 4 center, 5/6 ends of the arc; ordinate 0 definition point, 1 leader end, 2/3 kinks; others the stored points.</summary>
    internal static ON_2dPoint Dim(void* a, int i, double kink = U)
    {
        ON_2dPoint* p = P(a);
        switch (N(a) >= 4 || Ty(a) == 3 || Ty(a) == 8 ? Ty(a) : 0)
        {
            case 1: case 2:
                if (i == 1 || i == 3) return Pt(p[i - 1].x, p[i].y);
                if (i == 4 && (!*UserPos(a) || N(a) < 5)) return Pt((p[0].x + p[2].x) / 2, (p[1].y + p[3].y) / 2);
                break;
            case 3:
                double* t = Angle(a);
                if (i == 4) return Pt(0, 0);
                if (t != null && (i == 5 || i == 6)) { double r = t[1], w = i == 5 ? 0 : t[0]; return Pt(r * Math.Cos(w), r * Math.Sin(w)); }
                break;
            case 8:
                if ((i == 2 || i == 3) && N(a) >= 2) { ON_2dPoint k0, k1; Kinks(a, p[0], p[1], Dir(a), kink, &k0, &k1); return i == 2 ? k0 : k1; }
                break;
        }
        return Get(a, i);
    }
    internal static void Dim3(void* a, int i, ON_3dPoint* r) { ON_2dPoint p = Dim(a, i); VG.R(r) = p.x == U ? new VG.V(U, U, U) : At3(a, p); }
    internal static int Implied(ON_2dPoint p0, ON_2dPoint p1) => Math.Abs(p1.x - p0.x) <= Math.Abs(p1.y - p0.y) ? 0 : 1;
    internal static int Dir(void* a)
    {
        var o = (ON_OrdinateDimension2*)ONClass.Cast(a, "ON_OrdinateDimension2");
        return o != null && o->m_direction >= 0 ? o->m_direction : N(a) >= 2 ? Implied(P(a)[0], P(a)[1]) : -1;
    }
    /// <summary>Ordinate leader from p0 along the measured direction's cross axis, kinked to reach p1: k0 then k1.</summary>
    internal static void Kinks(void* a, ON_2dPoint p0, ON_2dPoint p1, int dir, double dflt, ON_2dPoint* k0, ON_2dPoint* k1)
    {
        if (dir < 0) dir = Implied(p0, p1);
        var o = (ON_OrdinateDimension2*)ONClass.Cast(a, "ON_OrdinateDimension2");
        double o0 = o != null && o->m_kink_offset[0] != U ? o->m_kink_offset[0] : dflt, o1 = o != null && o->m_kink_offset[1] != U ? o->m_kink_offset[1] : dflt;
        if (o0 == U) o0 = 0;
        if (o1 == U) o1 = 0;
        int j = dir == 0 ? 1 : 0;
        double* q0 = &p0.x, q1 = &p1.x, r0 = &k0->x, r1 = &k1->x;
        double s = q1[j] >= q0[j] ? 1 : -1;
        r1[j] = q1[j] - s * o1; r1[1 - j] = q1[1 - j];
        r0[j] = r1[j] - s * o0; r0[1 - j] = q0[1 - j];
    }
    internal static double Numeric(void* a)
    {
        int n = N(a); ON_2dPoint* p = P(a);
        switch (Ty(a))
        {
            case 1: case 2: return n >= 3 ? Math.Abs(p[2].x - p[0].x) : 0;
            case 4: case 5: return n >= 2 ? (Ty(a) == 4 ? 2 : 1) * Math.Sqrt((p[1].x - p[0].x) * (p[1].x - p[0].x) + (p[1].y - p[0].y) * (p[1].y - p[0].y)) : 0;
            case 3: return Angle(a) != null ? *Angle(a) * 180 / Math.PI : 0;
            case 8: return n >= 1 ? (Dir(a) == 0 ? p[0].x : p[0].y) : 0;
        }
        return 0;
    }
    internal static bool TextPoint(void* a, ON_2dPoint* r)
    {
        int i = Ty(a) == 1 || Ty(a) == 2 ? 4 : Ty(a) == 4 || Ty(a) == 5 ? 3 : Ty(a) == 8 ? 1 : Ty(a) == 6 ? N(a) - 1 : 0;
        *r = Dim(a, i);
        return r->x != U;
    }
    static readonly int[] minPoints = { int.MaxValue, 5, 5, 4, 4, 4, 2, 1, 2 };
    static bool Valid(void* a, void* log)
    {
        double* t = Angle(a);
        string e = !VG.PValid(Pl(a)) ? "m_plane is not valid" : (uint)Ty(a) > 8 || N(a) < minPoints[Ty(a)] ? $"m_type {Ty(a)} with {N(a)} points"
            : t != null && Ty(a) == 3 && !(t[0] > 0 && t[1] > 0) ? "angle or radius <= 0" : null;
        if (e != null) TextLog.Print(log, $"{ONClass.Of(a).Name}: {e}.\n");
        return e == null;
    }
    static void Dump(void* a, void* log)
    {
        TextLog.Print(log, $"{ONClass.Of(a).Name}: type {Ty(a)}, text \"{WString.Get(Text(a))}\"\n");
        for (int i = 0; i < N(a); i++) TextLog.Print(log, $"point[{i}] = ({TextLog.G(P(a)[i].x)}, {TextLog.G(P(a)[i].y)})\n");
    }
    /// <summary>Transform: the plane, and each 2d point taken to 3d, transformed and put back on the new plane.</summary>
    static bool Xform(void* a, double* x)
    {
        ON_Plane old = *Pl(a); ON_3dPoint q;
        if (!VG.PXform(Pl(a), x)) return false;
        for (int i = 0; i < N(a); i++) { VG.R(&q) = VG.XP(x, VG.PAt(&old, P(a)[i].x, P(a)[i].y)); OnNative.ON_Annotation_SetPoint((ON_Annotation*)a, i, q); }
        return true;
    }
    static bool Box(void* a, double* min, double* max)
    {
        for (int i = 0; i < N(a); i++) { VG.V q = At3(a, P(a)[i]); for (int k = 0; k < 3; k++) { min[k] = i == 0 ? q[k] : Math.Min(min[k], q[k]); max[k] = i == 0 ? q[k] : Math.Max(max[k], q[k]); } }
        return N(a) > 0;
    }
    /// <summary>Copies the common data between the two generations (GetV2Form, CreateFromV2).</summary>
    internal static bool Convert(void* d, void* s, int index = -1, ON_3dmAnnotationSettings* st = null)
    {
        if (d == null || s == null) return false;
        *(int*)((byte*)d + 12) = Ty(s); *(int*)((byte*)d + 16) = *(int*)((byte*)s + 16); *Pl(d) = *Pl(s);
        NativeArray.Copy(Ar(d), Ar(s), 16);
        WString.Assign(Text(d), Text(s));
        *UserPos(d) = *UserPos(s);
        if (Angle(d) != null && Angle(s) != null) { Angle(d)[0] = Angle(s)[0]; Angle(d)[1] = Angle(s)[1]; }
        if (V2(d) && index >= 0) ((ON_Annotation2*)d)->m_index = index;
        if (V2(d) && st != null) ((ON_Annotation2*)d)->m_textheight = st->m_textheight;
        return true;
    }
    internal static bool Arrow(void* a, int tip, int from, ON_2dPoint* p, ON_2dVector* v)
    {
        if (N(a) <= Math.Max(tip, from)) return false;
        ON_2dPoint t = P(a)[tip], f = P(a)[from];
        if (p != null) *p = t;
        if (v == null) return true;
        v->x = t.x - f.x; v->y = t.y - f.y;
        return VG.Unitize(&v->x, 2);
    }
    /// <summary>GetDimensionLineSegments / GetDimensionArcSegments: the dimension line as pieces of [0, len] that the text
    /// (in-line mode) leaves free; bInside: the arrows fit between the extension lines.</summary>
    internal static int Segments(void* a, double len, double scale, System.Drawing.Rectangle r, int hI, ON_DimStyle* ds, double dimscale, double[] t, ref bool inside)
    {
        double arrow = (ds != null ? ds->m_arrowsize : 0.125) * dimscale, gap = (ds != null ? ds->m_textgap : 0.0625) * dimscale;
        double th = (ds != null ? ds->m_textheight : 0.125) * dimscale, w = hI > 0 ? r.Width * th / hI : 0, h = (w / 2 + gap) / len;
        inside = len >= 2 * arrow;
        if (!(len > 0) || t == null || t.Length < 2) return 0;
        if (*(int*)((byte*)a + 16) == 3 && !*UserPos(a) && w > 0 && h < 0.5 && t.Length >= 4) { t[0] = 0; t[1] = (0.5 - h) * scale; t[2] = (0.5 + h) * scale; t[3] = scale; return 2; }
        t[0] = 0; t[1] = scale;
        return 1;
    }
    /// <summary>GetTextXform: GDI text rectangle (y down, height of "I" hI) to world, centered on the text point
    /// (above-line mode: its bottom a gap above the line); horizontal mode uses the camera axes.</summary>
    internal static bool TextXform(void* a, System.Drawing.Rectangle r, int hI, double th, double gap, int mode, double scale, ON_3dVector* cx, ON_3dVector* cy, double* m)
    {
        ON_2dPoint tp;
        if (hI <= 0 || m == null || !TextPoint(a, &tp)) return false;
        ON_Plane* p = Pl(a);
        double s = th * scale / hI, gx = (r.Left + r.Right) / 2.0, gy = mode == 2 ? r.Bottom + gap * hI / th : (r.Top + r.Bottom) / 2.0;
        VG.V x = VG.R(&p->xaxis), y = VG.R(&p->yaxis), o = At3(a, tp);
        if (mode == 1 && cx != null && cy != null) { x = VG.R(cx).U; y = VG.R(cy).U; }
        VG.Id(m);
        for (int k = 0; k < 3; k++) { m[4 * k] = s * x[k]; m[4 * k + 1] = -s * y[k]; m[4 * k + 2] = 0; m[4 * k + 3] = o[k] - s * gx * x[k] + s * gy * y[k]; }
        return true;
    }

    // ---- hatches: +16 m_plane, +144 m_pattern_scale, +152 m_pattern_rotation, +160 array of loop handles, +176 m_pattern_index ----
    internal static void* Loops(void* h) => (byte*)h + 160;
    internal static ref double HD(void* h, int at) => ref *(double*)((byte*)h + at);
    internal static ON_HatchLoop* Loop(void* h, int i) => (uint)i < (uint)NativeArray.Count(Loops(h)) ? (ON_HatchLoop*)Handles.Ptr(((int*)NativeArray.Items(Loops(h)))[i]) : null;
    internal static ON_Curve* LoopCurve(ON_HatchLoop* l) => (ON_Curve*)Handles.Ptr(((int*)l)[1]);
    internal static ON_HatchLoop* NewLoop(ON_HatchLoop* l, ON_HatchLoop* src) => NewLoop(l, src == null ? null : ONClass.Duplicate(LoopCurve(src)), src == null ? 0 : (int)src->m_type);
    internal static ON_HatchLoop* NewLoop(ON_HatchLoop* l, void* curve, int type) { l->m_type = (ON_HatchLoop.eLoopType)type; ((int*)l)[1] = Handles.Of(curve); return l; }
    internal static void FreeLoop(ON_HatchLoop* l) { ONClass.Delete(LoopCurve(l)); ((int*)l)[1] = 0; }
    internal static void DeleteLoop(ON_HatchLoop* l) { if (l == null) return; FreeLoop(l); NativeHeap.Delete(l); }
    internal static bool LoopValid(ON_HatchLoop* l, void* log)
    {
        void* c = LoopCurve(l);
        bool ok = c != null && ONClass.IsValid(c, log) && (uint)l->m_type <= 1;
        if (!ok) TextLog.Print(log, "ON_HatchLoop: no valid 2d curve or an unknown type.\n");
        return ok;
    }
    internal static void* NewHatch(void* h)
    {
        VG.PFrame((ON_Plane*)((byte*)h + 16), new VG.V(0, 0, 0), new VG.V(1, 0, 0), new VG.V(0, 1, 0));
        HD(h, 144) = 1; HD(h, 152) = 0; *(int*)((byte*)h + 176) = -1;
        return h;
    }
    /// <summary>LoopCurve3d: a new 3d NURBS curve, the loop's 2d curve placed on the hatch plane.</summary>
    internal static ON_Curve* Curve3d(void* h, int i)
    {
        ON_HatchLoop* l = Loop(h, i);
        void* c = l == null ? null : LoopCurve(l);
        if (c == null) return null;
        // The result is always a new ON_NurbsCurve, and it is null when the loop curve has no
        // NURBS form. openNURBS duplicates the loop curve with its own type, changes it to
        // dimension 3, and moves it onto the hatch plane.
        ON_NurbsCurve* n = Crv.NewNurbs(), r = null;
        if (Crv.NurbForm(c, n) != 0)
        {
            bool rat = n->m_is_rat != 0; int dim = n->m_dim;
            r = Crv.NewNurbs(3, rat, n->m_order, n->m_cv_count);
            for (int k = 0; k < Crv.KnotCount(n); k++) Crv.Knot(r)[k] = Crv.Knot(n)[k];
            for (int k = 0; k < n->m_cv_count; k++)
            {
                double* s = Crv.CV(n, k), t = Crv.CV(r, k);
                double w = rat ? s[dim] : 1;
                VG.V q = VG.PAt((ON_Plane*)((byte*)h + 16), s[0] / w, dim > 1 ? s[1] / w : 0);
                t[0] = q.x * w; t[1] = q.y * w; t[2] = q.z * w;
                if (rat) t[3] = w;
            }
        }
        ONClass.Delete(n);
        return (ON_Curve*)r;
    }

    // ---- the 3dm form (Rhino3dm's annotation objects), for ONX_Model read and write ----
    internal static RG.Point3d P3(VG.V v) => new RG.Point3d(v.x, v.y, v.z);
    static RG.Point2d P2(ON_2dPoint p) => new RG.Point2d(p.x, p.y);
    internal static VG.V V3(RG.Point3d p) => new VG.V(p.X, p.Y, p.Z);
    static ON_2dPoint Q(RG.Point2d p) => Pt(p.X, p.Y);
    static RG.Point3d D3(void* a, int i) => P3(At3(a, Dim(a, i)));
    internal static RG.Plane ToRhino(ON_Plane* p) => new RG.Plane(P3(VG.R(&p->origin)), new RG.Vector3d(p->xaxis.x, p->xaxis.y, p->xaxis.z), new RG.Vector3d(p->yaxis.x, p->yaxis.y, p->yaxis.z));
    internal static void FromRhino(ON_Plane* p, RG.Plane r) => VG.PFrame(p, V3(r.Origin), V3((RG.Point3d)r.XAxis), V3((RG.Point3d)r.YAxis));

    /// <summary>The 3dm form of a point, text dot, hatch or second-generation annotation; null for other objects.</summary>
    internal static RG.GeometryBase ToRhino(void* g)
    {
        string n = ONClass.Of(g)?.Name;
        if (n == "ON_Point") return new RG.Point(P3(VG.R(p_(g))));
        if (n == "ON_TextDot") { var d = (ON_TextDot*)g; return new RG.TextDot(WString.Get(&d->m_text), P3(VG.R(&d->m_point))) { FontHeight = d->m_height, FontFace = WString.Get(&d->m_fontface) }; }
        if (n == "ON_Hatch")
        {
            RG.Curve outer = null; var inner = new List<RG.Curve>();
            for (int i = 0; i < NativeArray.Count(Loops(g)); i++)
            {
                var c = (ON_NurbsCurve*)Curve3d(g, i);
                if (c == null) continue;
                if (Loop(g, i)->m_type == ON_HatchLoop.eLoopType.ltOuter && outer == null) outer = Model3dm.ToRhino(c); else inner.Add(Model3dm.ToRhino(c));
                ONClass.Delete(c);
            }
            return outer == null ? null : RG.Hatch.Create(ToRhino((ON_Plane*)((byte*)g + 16)), outer, inner, *(int*)((byte*)g + 176), HD(g, 152), HD(g, 144));
        }
        if (!V2(g)) return null;
        RG.Plane pl = ToRhino(Pl(g));
        RG.AnnotationBase r;
        switch (n)
        {
            case "ON_LinearDimension2": r = new RG.LinearDimension(pl, P2(Dim(g, 0)), P2(Dim(g, 2)), P2(Dim(g, 1))); break;
            case "ON_RadialDimension2": r = new RG.RadialDimension(Ty(g) == 4 ? RG.AnnotationType.Diameter : RG.AnnotationType.Radius, pl, D3(g, 0), D3(g, 1), D3(g, N(g) > 3 ? 3 : 2)); break;
            case "ON_AngularDimension2": r = new RG.AngularDimension(pl, pl.XAxis, D3(g, 4), D3(g, 5), D3(g, 6), D3(g, 3)); break;
            case "ON_OrdinateDimension2":
                var o = (ON_OrdinateDimension2*)g;
                r = new RG.OrdinateDimension(pl, Dir(g) == 0 ? RG.OrdinateDimension.MeasuredDirection.Xaxis : RG.OrdinateDimension.MeasuredDirection.Yaxis, pl.Origin, D3(g, 0), D3(g, 1),
                    o->m_kink_offset[0] == U ? 0 : o->m_kink_offset[0], o->m_kink_offset[1] == U ? 0 : o->m_kink_offset[1]);
                break;
            case "ON_Leader2": var pts = new RG.Point3d[N(g)]; for (int i = 0; i < pts.Length; i++) pts[i] = D3(g, i); r = RG.Leader.Create(WString.Get(Text(g)), pl, new Rhino.DocObjects.DimensionStyle(), pts); break;
            case "ON_TextEntity2": r = RG.TextEntity.Create(WString.Get(Text(g)), pl, new Rhino.DocObjects.DimensionStyle(), false, 0, 0); break;
            default: return null;
        }
        if (r != null) r.TextHeight = ((ON_Annotation2*)g)->m_textheight;
        return r;
    }

    /// <summary>File3dmObjectTable.Add, through the table's own entries for leaders and text.</summary>
    internal static void Add(Rhino.FileIO.File3dmObjectTable t, RG.GeometryBase r, Rhino.DocObjects.ObjectAttributes a)
    {
        if (r is RG.Leader l) t.AddLeader(l.PlainText, l.Plane, l.Points2D, a);
        else if (r is RG.TextEntity e) t.AddText(e.PlainText, e.Plane, e.TextHeight, "Arial", false, false, a);
        else t.Add(r, a);
    }

    /// <summary>The native object of a 3dm point, text dot, hatch or annotation (second generation); null for other objects.</summary>
    internal static void* FromRhino(RG.GeometryBase r)
    {
        if (r is RG.Point pt) { void* p = Init((ON_Point*)NativeHeap.New(sizeof(ON_Point)), "ON_Point"); VG.R(p_(p)) = V3(pt.Location); return p; }
        if (r is RG.TextDot td)
        {
            ON_TextDot* d = OnNative.ON_TextDot_New((ON_TextDot*)NativeHeap.New(sizeof(ON_TextDot)));
            VG.R(&d->m_point) = V3(td.Point); d->m_height = td.FontHeight; WString.Set(&d->m_text, td.Text); WString.Set(&d->m_fontface, td.FontFace);
            return d;
        }
        if (r is RG.Hatch rh)
        {
            void* h = NewHatch(Init((ON_Hatch*)NativeHeap.New(sizeof(ON_Hatch)), "ON_Hatch"));
            FromRhino((ON_Plane*)((byte*)h + 16), rh.Plane);
            HD(h, 144) = rh.PatternScale; HD(h, 152) = rh.PatternRotation; *(int*)((byte*)h + 176) = rh.PatternIndex;
            for (int k = 0; k < 2; k++)
                foreach (RG.Curve c in rh.Get2dCurves(k == 0) ?? new RG.Curve[0])
                { int l = Handles.Of(NewLoop((ON_HatchLoop*)NativeHeap.New(8), Model3dm.FromRhino(c.ToNurbsCurve()), k)); NativeArray.Append(Loops(h), 4, &l); }
            return h;
        }
        if (!(r is RG.AnnotationBase ab)) return null;
        void* a;
        if (r is RG.LinearDimension ld)
        {
            a = OnNative.ON_LinearDimension2_New((ON_LinearDimension2*)NativeHeap.New(sizeof(ON_LinearDimension2)));
            SetAll(a, Q(ld.ExtensionLine1End), Q(ld.Arrowhead1End), Q(ld.ExtensionLine2End), Q(ld.Arrowhead2End), Q(ld.DimensionLinePoint));
            *(int*)((byte*)a + 12) = ld.Aligned ? 2 : 1;
        }
        else if (r is RG.RadialDimension rd)
        {
            a = OnNative.ON_RadialDimension2_New((ON_RadialDimension2*)NativeHeap.New(sizeof(ON_RadialDimension2)));
            SetAll(a, Q(rd.CenterPoint), Q(rd.RadiusPoint), Q(rd.KneePoint), Q(rd.DimlinePoint));
            *(int*)((byte*)a + 12) = rd.IsDiameterDimension ? 4 : 5;
        }
        else if (r is RG.AngularDimension ad)
        {
            a = OnNative.ON_AngularDimension2_New((ON_AngularDimension2*)NativeHeap.New(sizeof(ON_AngularDimension2)));
            RG.Plane p = ad.Plane;
            RG.Point3d c = p.PointAt(ad.CenterPoint.X, ad.CenterPoint.Y), d1 = p.PointAt(ad.DefPoint1.X, ad.DefPoint1.Y), d2 = p.PointAt(ad.DefPoint2.X, ad.DefPoint2.Y), m = p.PointAt(ad.DimlinePoint.X, ad.DimlinePoint.Y);
            ON_3dVector z = new ON_3dVector { x = p.ZAxis.X, y = p.ZAxis.Y, z = p.ZAxis.Z };
            OnNative.ON_AngularDimension2_CreateFromPoints((ON_AngularDimension2*)a, (ON_3dPoint*)&c, (ON_3dPoint*)&d1, (ON_3dPoint*)&d2, (ON_3dPoint*)&m, &z);
        }
        else if (r is RG.OrdinateDimension od)
        {
            var o = OnNative.ON_OrdinateDimension2_New((ON_OrdinateDimension2*)NativeHeap.New(sizeof(ON_OrdinateDimension2)));
            SetAll(a = o, Q(od.DefPoint), Q(od.LeaderPoint));
            o->m_direction = od.Direction == RG.OrdinateDimension.MeasuredDirection.Xaxis ? 0 : od.Direction == RG.OrdinateDimension.MeasuredDirection.Yaxis ? 1 : -1;
            o->m_kink_offset[0] = od.KinkOffset1; o->m_kink_offset[1] = od.KinkOffset2;
        }
        else if (r is RG.Leader le) { a = OnNative.ON_Leader2_New((ON_Leader2*)NativeHeap.New(sizeof(ON_Leader2))); SetAll(a, Array.ConvertAll(le.Points2D, Q)); }
        else if (r is RG.TextEntity) a = OnNative.ON_TextEntity2_New((ON_TextEntity2*)NativeHeap.New(sizeof(ON_TextEntity2)));
        else return null;
        if (!(r is RG.AngularDimension)) FromRhino(Pl(a), ab.Plane);
        if (r is RG.Leader || r is RG.TextEntity) WString.Set(Text(a), ab.PlainText);
        ((ON_Annotation2*)a)->m_textheight = ab.TextHeight;
        return a;
    }
}
