// Part of the replacement of the native openNURBS layer: ON:: statics, global math and debug functions, component indices, point clouds and grids.
using System;

static unsafe partial class OnNative
{
    public static int ON_TensorProduct_DimensionA(ON_TensorProduct* a) => ONClass.Of(a)?.Find<IntFn>("DimensionA")?.Invoke(a) ?? 0;
    public static int ON_TensorProduct_DimensionB(ON_TensorProduct* a) => ONClass.Of(a)?.Find<IntFn>("DimensionB")?.Invoke(a) ?? 0;
    public static int ON_TensorProduct_DimensionC(ON_TensorProduct* a) => ONClass.Of(a)?.Find<IntFn>("DimensionC")?.Invoke(a) ?? 0;
    public static ON_SumSurface* ON_SumSurface_New() => Srf.NewSum();
    public static ON_SumSurface* ON_SumSurface_New(ON_SumSurface* a) => (ON_SumSurface*)ONClass.Duplicate(a);
    public static int ON_SumSurface_Create(ON_SumSurface* a, ON_Curve* b, ON_Curve* c) { if (b == null || c == null) return 0; ONClass.Destroy(a); a->m_curve_h[0] = Handles.Of(b); a->m_curve_h[1] = Handles.Of(c); VG.R(&a->m_basepoint.x) = (Crv.At(c, Crv.T0(c)) * -1); return 1; }
    public static int ON_SumSurface_Create(ON_SumSurface* a, ON_Curve* b, ON_3dVector c) { if (b == null || (c.x == 0 && c.y == 0 && c.z == 0)) return 0; double* o = stackalloc double[3]; o[0] = o[1] = o[2] = 0; return ON_SumSurface_Create(a, b, (ON_Curve*)Crv.NewLine(o, &c.x, 3)); }
    public static void ON_SumSurface_Destroy(ON_SumSurface* a) => ONClass.Destroy(a);
    public static void ON_SumSurface_EmergencyDestroy(ON_SumSurface* a) => a->m_curve_h[0] = a->m_curve_h[1] = 0;
    public static ON_SumSurface* ON_SumSurface_Duplicate(ON_SumSurface* a) => (ON_SumSurface*)ONClass.Duplicate(a);
    public static ON_SumSurface* ON_SumSurface_Cast(ON_Object* a) => (ON_SumSurface*)ONClass.Cast(a, "ON_SumSurface");
    public static int ON_SumSurface_Dimension(ON_SumSurface* a) => ONClass.Dimension(a);
    public static bool ON_SumSurface_IsDeformable(ON_SumSurface* a) => ONClass.Test(a, "IsDeformable");
    public static ON_3dPoint* ON_PointGrid_Point(ON_PointGrid* a, int b) => b >= 0 && b < a->m_point.m_count ? a->m_point.m_a + b : null;
    public static void ON_PointGrid_Point(ON_PointGrid* a, int b, int c, ON_3dPoint* d) { if (ON_PointGrid_GetPoint(a, b, c, d) == 0) VG.R(d) = Mass.Unset; }
    public static ON_PointGrid* ON_PointGrid_Duplicate(ON_PointGrid* a) => (ON_PointGrid*)Misc.Dup(a);
    public static int ON_PointGrid_IsClosed(ON_PointGrid* a, int b) { if (b < 0 || b > 1 || a->m_point_count[b] < 3) return 0; int n = a->m_point_count[1 - b]; for (int i = 0; i < n; i++) { ON_3dPoint p, q; ON_PointGrid_GetPoint(a, b == 0 ? 0 : i, b == 0 ? i : 0, &p); ON_PointGrid_GetPoint(a, b == 0 ? a->m_point_count[0] - 1 : i, b == 0 ? i : a->m_point_count[1] - 1, &q); if ((VG.R(&p) - VG.R(&q)).L > VG.ZeroTol) return 0; } return 1; }
    public static int ON_PointGrid_PointCount(ON_PointGrid* a) => a->m_point_count[0] * a->m_point_count[1];
    public static int ON_PointGrid_PointCount(ON_PointGrid* a, int b) => b == 0 || b == 1 ? a->m_point_count[b] : 0;
    public static int ON_PointGrid_PointArrayStride(ON_PointGrid* a, int b) => b == 0 ? 3 * a->m_point_stride0 : b == 1 ? 3 : 0;
    public static int ON_PointGrid_SetPoint(ON_PointGrid* a, int b, int c, ON_3dPoint* d) { if (b < 0 || c < 0 || b >= a->m_point_count[0] || c >= a->m_point_count[1]) return 0; a->m_point.m_a[b * a->m_point_stride0 + c] = *d; return 1; }
    public static int ON_PointGrid_GetPoint(ON_PointGrid* a, int b, int c, ON_3dPoint* d) { if (b < 0 || c < 0 || b >= a->m_point_count[0] || c >= a->m_point_count[1]) return 0; *d = a->m_point.m_a[b * a->m_point_stride0 + c]; return 1; }
    public static bool ON_ObjRef_Write(ON_ObjRef* a, ON_BinaryArchive* b) => Archive.Write<ON_ObjRef>(a, b);
    public static int ON_ObjRef_ProxyReferenceCount(ON_ObjRef* a) => *(int*)((byte*)a + 192) == 0 ? 0 : *Handles.Ptr<int>(*(int*)((byte*)a + 192));
    public static ON_Point* ON_Point_Duplicate(ON_Point* a) => (ON_Point*)ONClass.Duplicate(a);
    public static ON_Point* ON_Point_Cast(ON_Object* a) => (ON_Point*)ONClass.Cast(a, "ON_Point");
    public static ON_BrepEdge* ON_BrepEdge_Construct(ON_BrepEdge* a) { ONClass.Init(a, "ON_BrepEdge"); a->m_edge_index = a->m_c3i = a->m_vi[0] = a->m_vi[1] = -1; return a; }
    public static void ON_BrepEdge_Assign(ON_BrepEdge* a, ON_BrepEdge* b) => BrepOps.CopyEl(a, b, BrepOps.E);
    public static ON_Brep* ON_BrepEdge_Brep(ON_BrepEdge* a) => BrepOps.Owner(a, BrepOps.EB);
    public static ON_BrepTrim* ON_BrepEdge_Trim(ON_BrepEdge* a, int b) => BrepOps.Tr(ON_BrepEdge_Brep(a), BrepOps.Get(&a->m_ti, b));
    public static int ON_BrepEdge_TrimCount(ON_BrepEdge* a) => a->m_ti.m_count;
    public static ON_BrepVertex* ON_BrepEdge_Vertex(ON_BrepEdge* a, int b) => b == 0 || b == 1 ? BrepOps.Vx(ON_BrepEdge_Brep(a), a->m_vi[b]) : null;
    public static bool ON_BrepEdge_IsSmoothManifoldEdge(ON_BrepEdge* a, double b) => BrepOps.IsSmooth(ON_BrepEdge_Brep(a), a, b);
    public static int ON_BrepEdge_EdgeCurveIndexOf(ON_BrepEdge* a) => a->m_c3i;
    public static ON_Curve* ON_BrepEdge_EdgeCurveOf(ON_BrepEdge* a) => (ON_Curve*)BrepOps.Geo(ON_BrepEdge_Brep(a), BrepOps.C3, a->m_c3i);
    public static bool ON_BrepEdge_ChangeEdgeCurve(ON_BrepEdge* a, int b) => BrepOps.SetCurve(ON_BrepEdge_Brep(a), a, BrepOps.C3, b, null) && b >= 0;
    public static ON_BrepEdge* ON_BrepEdge_Duplicate(ON_BrepEdge* a) => (ON_BrepEdge*)ONClass.Duplicate(a);
    public static ON_BrepEdge* ON_BrepEdge_Cast(ON_Object* a) => (ON_BrepEdge*)ONClass.Cast(a, "ON_BrepEdge");
    public static ON_Curve* ON_CurveProxy_ProxyCurve(ON_CurveProxy* a) => (ON_Curve*)Crv.Real(a);
    public static bool ON_CurveProxy_SetProxyCurveDomain(ON_CurveProxy* a, ON_Interval b) { void* r = Crv.Real(a); if (r == null || !(b.m_t[0] < b.m_t[1]) || b.m_t[0] < Crv.T0(r) || b.m_t[1] > Crv.T1(r)) return false; double* d = (double*)((byte*)a + 24); d[0] = b.m_t[0]; d[1] = b.m_t[1]; return true; }
    public static bool ON_CurveProxy_ProxyCurveIsReversed(ON_CurveProxy* a) => *(int*)((byte*)a + 20) != 0;
    public static double ON_CurveProxy_RealCurveParameter(ON_CurveProxy* a, double b) => Crv.RealParam(a, b, out _);
    public static double ON_CurveProxy_ThisCurveParameter(ON_CurveProxy* a, double b) { double* r = (double*)((byte*)a + 24), d = (double*)((byte*)a + 40); double f = (b - r[0]) / (r[1] - r[0]); return d[0] + (*(int*)((byte*)a + 20) != 0 ? 1 - f : f) * (d[1] - d[0]); }
    public static bool ON_CurveProxy_SetDomain(ON_CurveProxy* a, ON_Interval b) => Crv.SetDomain(a, b.m_t[0], b.m_t[1]);
    public static ON_CurveProxy* ON_CurveProxy_Duplicate(ON_CurveProxy* a) => (ON_CurveProxy*)ONClass.Duplicate(a);
    public static ON_CurveProxy* ON_CurveProxy_Cast(ON_Object* a) => (ON_CurveProxy*)ONClass.Cast(a, "ON_CurveProxy");
    public static void ON_CurveProxy_ProxyCurveDomain(ON_CurveProxy* a, ON_Interval* b) { b->m_t[0] = ((double*)((byte*)a + 24))[0]; b->m_t[1] = ((double*)((byte*)a + 24))[1]; }
    public static int ON_CurveProxy_Dimension(ON_CurveProxy* a) => ONClass.Dimension(a);
    public static ON_COMPONENT_INDEX* ON_COMPONENT_INDEX_New(ON_COMPONENT_INDEX* a) { ON_COMPONENT_INDEX_UnSet(a); return a; }
    public static ON_COMPONENT_INDEX* ON_COMPONENT_INDEX_New(ON_COMPONENT_INDEX* a, ON_COMPONENT_INDEX.TYPE b, int c) { ON_COMPONENT_INDEX_Set(a, b, c); return a; }
    public static MIROZO.OpenNURBS.IOnCOMPONENT_INDEX.TYPE ON_COMPONENT_INDEX_Type(int a) => (MIROZO.OpenNURBS.IOnCOMPONENT_INDEX.TYPE)(Enum.IsDefined(typeof(ON_COMPONENT_INDEX.TYPE), (uint)a) ? a : 0);
    public static bool ON_COMPONENT_INDEX_op_Eq(ON_COMPONENT_INDEX* a, ON_COMPONENT_INDEX* b) => Misc.Cmp(a, b) == 0;
    public static bool ON_COMPONENT_INDEX_op_Lt(ON_COMPONENT_INDEX* a, ON_COMPONENT_INDEX* b) => Misc.Cmp(a, b) < 0;
    public static bool ON_COMPONENT_INDEX_op_Le(ON_COMPONENT_INDEX* a, ON_COMPONENT_INDEX* b) => Misc.Cmp(a, b) <= 0;
    public static bool ON_COMPONENT_INDEX_op_Gt(ON_COMPONENT_INDEX* a, ON_COMPONENT_INDEX* b) => Misc.Cmp(a, b) > 0;
    public static bool ON_COMPONENT_INDEX_op_Ge(ON_COMPONENT_INDEX* a, ON_COMPONENT_INDEX* b) => Misc.Cmp(a, b) >= 0;
    public static void ON_COMPONENT_INDEX_Set(ON_COMPONENT_INDEX* a, ON_COMPONENT_INDEX.TYPE b, int c) { a->m_type = b; a->m_index = c; }
    public static void ON_COMPONENT_INDEX_UnSet(ON_COMPONENT_INDEX* a) => ON_COMPONENT_INDEX_Set(a, ON_COMPONENT_INDEX.TYPE.invalid_type, -1);
    public static bool ON_COMPONENT_INDEX_IsSet(ON_COMPONENT_INDEX* a) => a->m_type != ON_COMPONENT_INDEX.TYPE.invalid_type && a->m_type != ON_COMPONENT_INDEX.TYPE.no_type && a->m_index != -1;
    public static bool ON_COMPONENT_INDEX_IsMeshComponentIndex(ON_COMPONENT_INDEX* a) => a->m_index >= 0 && (uint)a->m_type >= 11 && (uint)a->m_type <= 14;
    public static bool ON_COMPONENT_INDEX_IsBrepComponentIndex(ON_COMPONENT_INDEX* a) => a->m_type >= ON_COMPONENT_INDEX.TYPE.brep_vertex && a->m_type <= ON_COMPONENT_INDEX.TYPE.brep_loop;
    public static bool ON_COMPONENT_INDEX_IsIDefComponentIndex(ON_COMPONENT_INDEX* a) => a->m_index >= 0 && a->m_type == ON_COMPONENT_INDEX.TYPE.idef_part;
    public static bool ON_COMPONENT_INDEX_IsPolyCurveComponentIndex(ON_COMPONENT_INDEX* a) => a->m_index >= 0 && a->m_type == ON_COMPONENT_INDEX.TYPE.polycurve_segment;
    public static bool ON_COMPONENT_INDEX_IsGroupMemberComponentIndex(ON_COMPONENT_INDEX* a) => a->m_index >= 0 && a->m_type == ON_COMPONENT_INDEX.TYPE.group_member;
    public static bool ON_COMPONENT_INDEX_IsPointCloudComponentIndex(ON_COMPONENT_INDEX* a) => a->m_index >= 0 && a->m_type == ON_COMPONENT_INDEX.TYPE.pointcloud_point;
    public static bool ON_COMPONENT_INDEX_IsAnnotationComponentIndex(ON_COMPONENT_INDEX* a) => a->m_index >= 0 && (uint)a->m_type >= 100 && (uint)a->m_type <= 104;
    public static void ON_ObjRef_set_this(ON_ObjRef* a, ON_ObjRef* b) { if (a == b) return; NativeArray.Destroy(&a->m__iref); *a = *b; NativeArray.Unshare(&a->m__iref, sizeof(ON_ObjRef_IRefID)); int c = *(int*)((byte*)a + 192); if (c != 0) ++*Handles.Ptr<int>(c); }
    public static void ON_Begin() => ONClass.Get("ON_Object");
    public static void ON_End() { }
    public static int ON_Version() => 200612060;
    public static int ON_CloseAllFiles() => Files.CloseAll();
    public static MIROZO.OpenNURBS.OnEnumerations.eAnnotationType ON_AnnotationType(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.eAnnotationType>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.eTextDisplayMode ON_TextDisplayMode(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.eTextDisplayMode>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.active_space ON_ActiveSpace(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.active_space>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.unit_system ON_UnitSystem(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.unit_system>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.distance_display_mode ON_DistanceDisplayMode(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.distance_display_mode>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.point_style ON_PointStyle(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.point_style>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.knot_style ON_KnotStyle(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.knot_style>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.continuity ON_Continuity(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.continuity>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.continuity ON_ParametricContinuity(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.continuity>(a > 3 && a < 11 ? (a == 4 || a == 9 ? 2 : a == 5 || a == 10 ? 3 : a - 5) : a);
    public static MIROZO.OpenNURBS.OnEnumerations.curve_style ON_CurveStyle(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.curve_style>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.surface_style ON_SurfaceStyle(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.surface_style>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.sort_algorithm ON_SortAlgorithm(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.sort_algorithm>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.endian ON_Endian() => BitConverter.IsLittleEndian ? MIROZO.OpenNURBS.OnEnumerations.endian.little_endian : MIROZO.OpenNURBS.OnEnumerations.endian.big_endian;
    public static MIROZO.OpenNURBS.OnEnumerations.endian ON_Endian(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.endian>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.archive_mode ON_ArchiveMode(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.archive_mode>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.view_projection ON_ViewProjection(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.view_projection>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.coordinate_system ON_CoordinateSystem(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.coordinate_system>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.exception_type ON_ExceptionType(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.exception_type>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.object_mode ON_ObjectMode(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.object_mode>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.object_color_source ON_ObjectColorSource(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.object_color_source>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.plot_color_source ON_PlotColorSource(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.plot_color_source>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.plot_weight_source ON_PlotWeightSource(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.plot_weight_source>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.object_linetype_source ON_ObjectLinetypeSource(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.object_linetype_source>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.object_material_source ON_ObjectMaterialSource(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.object_material_source>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.light_style ON_LightStyle(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.light_style>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.curvature_style ON_CurvatureStyle(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.curvature_style>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.display_mode ON_DisplayMode(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.display_mode>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.view_type ON_ViewType(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.view_type>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.object_type ON_ObjectType(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.object_type>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.bitmap_type ON_BitmapType(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.bitmap_type>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.object_decoration ON_ObjectDecoration(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.object_decoration>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.mesh_type ON_MeshType(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.mesh_type>(a);
    public static MIROZO.OpenNURBS.OnEnumerations.osnap_mode ON_OSnapMode(int a) => Misc.E<MIROZO.OpenNURBS.OnEnumerations.osnap_mode>(a);
    public static int ON_GetErrorCount() => Misc.Errors;
    public static int ON_GetWarningCount() => Misc.Warnings;
    public static int ON_GetDebugBreak() => Misc.DebugBreak;
    public static void ON_EnableDebugBreak(int a) => Misc.DebugBreak = a != 0 ? 1 : 0;
    public static int ON_GetDebugErrorMessage() => Misc.DebugMessage;
    public static void ON_EnableDebugErrorMessage(int a) => Misc.DebugMessage = a != 0 ? 1 : 0;
    public static double ON_EvaluateBernsteinBasis(int a, int b, double c) => b < 0 || b > a ? 0 : ON_BinomialCoefficient(a - b, b) * Math.Pow(c, b) * Math.Pow(1 - c, a - b);
    public static double ON_DomainTolerance(double a, double b) => a == b ? 0 : (Math.Abs(a) + Math.Abs(b) + Math.Abs(a - b)) * VG.Sqrt_Eps;
    public static int ON_KnotCount(int a, int b) => a + b - 2;
    public static bool ON_IsValid(double a) => VG.Ok(a);
    public static double ON_BinomialCoefficient(int a, int b) => a < 0 || b < 0 ? 0 : Crv.Binom(a + b, a);
    public static double ON_TrinomialCoefficient(int a, int b, int c) => ON_BinomialCoefficient(a, b + c) * ON_BinomialCoefficient(b, c);
    public static int ON_EvNormal(int a, ON_3dVector* b, ON_3dVector* c, ON_3dVector* d, ON_3dVector* e, ON_3dVector* f, ON_3dVector* g) { VG.V du = VG.R(b), dv = VG.R(c), n = du ^ dv; if (!(n.L > VG.ZeroTol * du.L * dv.L)) { double s = a == 2 || a == 3 ? -1 : 1, t = a == 3 || a == 4 ? -1 : 1; n = s * ((VG.R(d) ^ dv) + (du ^ VG.R(e))) + t * ((VG.R(e) ^ dv) + (du ^ VG.R(f))); } VG.R(g) = n.U; return n.L > 0 ? 1 : 0; }
    public static int ON_IsContinuous(MIROZO.OpenNURBS.OnEnumerations.continuity a, ON_3dPoint b, ON_3dVector c, ON_3dVector d, ON_3dPoint e, ON_3dVector f, ON_3dVector g, double h, double i, double j, double k, double l) => Misc.Continuous((int)a, VG.R(&b), VG.R(&c), VG.R(&d), VG.R(&e), VG.R(&f), VG.R(&g), h, i, j, k, l) ? 1 : 0;
    /// <summary>
    /// The bounding box argument is ignored in this stub, which always tests every point against
    /// the line, and the plane test below ignores its box the same way; openNURBS takes that box,
    /// when it is valid, as the points' bounds.
    /// </summary>
    public static int ON_ArePointsOnLine(int a, int b, int c, int d, double* e, ON_BoundingBox* f, ON_Line* g, double h) => Misc.OnLine(a, b != 0, c, d, e, g, h);
    public static int ON_ArePointsOnPlane(int a, int b, int c, int d, double* e, ON_BoundingBox* f, ON_Plane* g, double h) => Misc.OnPlane(a, b != 0, c, d, e, g, h);
    public static double ON_TestMathFunction(int a, double b, double c) => Misc.Test(a, b, c);
    public static int ON_Max(int a, int b) => Math.Max(a, b);
    public static float ON_Max(float a, float b) => Math.Max(a, b);
    public static double ON_Max(double a, double b) => Math.Max(a, b);
    public static int ON_Min(int a, int b) => Math.Min(a, b);
    public static float ON_Min(float a, float b) => Math.Min(a, b);
    public static double ON_Min(double a, double b) => Math.Min(a, b);
    public static int ON_Round(double a) => !VG.Ok(a) || Math.Abs(a) >= int.MaxValue ? 0 : (int)Math.Round(a, MidpointRounding.AwayFromZero);
    public static bool ON_ViewportFromRhinoView(MIROZO.OpenNURBS.OnEnumerations.view_projection a, ON_3dPoint* b, double c, double d, double e, double f, double g, int h, int i, ON_Viewport* j) => Misc.RhinoView((int)a, b, c, d, e, f, g, h, i, j);
    public static ON_BrepTrim* ON_BrepTrim_Construct(ON_BrepTrim* a) { ONClass.Init(a, "ON_BrepTrim"); a->m_trim_index = a->m_c2i = a->m_ei = a->m_li = a->m_vi[0] = a->m_vi[1] = -1; return a; }
    public static void ON_BrepTrim_Assign(ON_BrepTrim* a, ON_BrepTrim* b) => BrepOps.CopyEl(a, b, BrepOps.T);
    public static ON_Brep* ON_BrepTrim_Brep(ON_BrepTrim* a) => BrepOps.Owner(a, BrepOps.TB);
    public static ON_BrepLoop* ON_BrepTrim_Loop(ON_BrepTrim* a) => BrepOps.Lp(ON_BrepTrim_Brep(a), a->m_li);
    public static ON_BrepFace* ON_BrepTrim_Face(ON_BrepTrim* a) => ON_BrepTrim_Loop(a) == null ? null : ON_BrepTrim_Loop(a)->Face();
    public static ON_BrepEdge* ON_BrepTrim_Edge(ON_BrepTrim* a) => BrepOps.Ed(ON_BrepTrim_Brep(a), a->m_ei);
    public static ON_BrepVertex* ON_BrepTrim_Vertex(ON_BrepTrim* a, int b) => b == 0 || b == 1 ? BrepOps.Vx(ON_BrepTrim_Brep(a), a->m_vi[b]) : null;
    public static bool ON_BrepTrim_ChangeTrimCurve(ON_BrepTrim* a, int b) => BrepOps.SetCurve(ON_BrepTrim_Brep(a), a, BrepOps.C2, b, null) && b >= 0;
    public static bool ON_BrepTrim_RemoveFromEdge(ON_BrepTrim* a, bool b, bool c) => BrepOps.Detach(a, b, c);
    public static bool ON_BrepTrim_AttachToEdge(ON_BrepTrim* a, int b, bool c) => BrepOps.Attach(a, b, c);
    public static ON_Curve* ON_BrepTrim_TrimCurveOf(ON_BrepTrim* a) => (ON_Curve*)BrepOps.Geo(ON_BrepTrim_Brep(a), BrepOps.C2, a->m_c2i);
    public static ON_Curve* ON_BrepTrim_EdgeCurveOf(ON_BrepTrim* a) => ON_BrepTrim_Edge(a) == null ? null : ON_BrepEdge_EdgeCurveOf(ON_BrepTrim_Edge(a));
    public static ON_Surface* ON_BrepTrim_SurfaceOf(ON_BrepTrim* a) => ON_BrepTrim_Face(a) == null ? null : ON_BrepTrim_Face(a)->SurfaceOf();
    public static int ON_BrepTrim_TrimCurveIndexOf(ON_BrepTrim* a) => a->m_c2i;
    public static int ON_BrepTrim_EdgeCurveIndexOf(ON_BrepTrim* a) => ON_BrepTrim_Edge(a) == null ? -1 : ON_BrepTrim_Edge(a)->m_c3i;
    public static int ON_BrepTrim_SurfaceIndexOf(ON_BrepTrim* a) => ON_BrepTrim_Face(a) == null ? -1 : ON_BrepTrim_Face(a)->m_si;
    public static int ON_BrepTrim_FaceIndexOf(ON_BrepTrim* a) => ON_BrepTrim_Loop(a) == null ? -1 : ON_BrepTrim_Loop(a)->m_fi;
    public static bool ON_BrepTrim_IsSlit(ON_BrepTrim* a) => a->m_type == 3 && (a->m_iso < 3 || a->m_iso > 6);
    public static bool ON_BrepTrim_IsSeam(ON_BrepTrim* a) => a->m_type == 3 && a->m_iso >= 3 && a->m_iso <= 6;
    public static bool ON_BrepTrim_Transform(ON_BrepTrim* a, ON_Xform* b) { void* c = ON_BrepTrim_TrimCurveOf(a); if (c == null || !ONClass.Transform(c, (double*)b)) return false; ONClass.GetBBox(c, (double*)&a->m_pbox, (double*)&a->m_pbox + 3, false); return true; }
    public static ON_BrepTrim* ON_BrepTrim_Duplicate(ON_BrepTrim* a) => (ON_BrepTrim*)ONClass.Duplicate(a);
    public static ON_BrepTrim* ON_BrepTrim_Cast(ON_Object* a) => (ON_BrepTrim*)ONClass.Cast(a, "ON_BrepTrim");
    public static ON_RevSurface* ON_RevSurface_New() => Srf.NewRev();
    public static ON_RevSurface* ON_RevSurface_New(ON_RevSurface* a) => (ON_RevSurface*)ONClass.Duplicate(a);
    public static void ON_RevSurface_Destroy(ON_RevSurface* a) { ONClass.Destroy(a); a->m_angle.m_t[0] = a->m_t.m_t[0] = 0; a->m_angle.m_t[1] = a->m_t.m_t[1] = 2 * Math.PI; a->m_bTransposed = 0; }
    public static int ON_RevSurface_SetAngleRadians(ON_RevSurface* a, double b, double c) { double d = c - b; if (!(d > 0) || d > 2 * Math.PI * (1 + 1e-12)) return 0; a->m_angle.m_t[0] = b; a->m_angle.m_t[1] = c; a->m_t = a->m_angle; return 1; }
    public static int ON_RevSurface_SetAngleDegrees(ON_RevSurface* a, double b, double c) => ON_RevSurface_SetAngleRadians(a, b * Math.PI / 180, c * Math.PI / 180);
    public static int ON_RevSurface_IsSpherical(ON_RevSurface* a, ON_Sphere* b, double c) => Shapes.IsSphere(a, b, c) ? 1 : 0;
    public static int ON_RevSurface_IsCylindrical(ON_RevSurface* a, ON_Cylinder* b, double c) => Shapes.IsCylinder(a, b, c) ? 1 : 0;
    public static int ON_RevSurface_IsConical(ON_RevSurface* a, ON_Cone* b, double c) => Shapes.IsCone(a, b, c) ? 1 : 0;
    public static ON_RevSurface* ON_RevSurface_Duplicate(ON_RevSurface* a) => (ON_RevSurface*)ONClass.Duplicate(a);
    public static ON_RevSurface* ON_RevSurface_Cast(ON_Object* a) => (ON_RevSurface*)ONClass.Cast(a, "ON_RevSurface");
    public static int ON_RevSurface_Dimension(ON_RevSurface* a) => ONClass.Dimension(a);
    public static void ON_PointCloud_propset_m_P(ON_3dPointArray* a, ON_3dPointArray* b) => NativeArray.Copy(a, b, 24);
    public static ON_PointCloud* ON_PointCloud_New(ON_PointCloud* a) { ON_Plane_New(&((ON_PointCloud*)ONClass.Init(a, "ON_PointCloud"))->m_plane); ON_PointCloud_InvalidateBoundingBox(a); return a; }
    public static ON_PointGrid* ON_PointGrid_New(ON_PointGrid* a) => (ON_PointGrid*)ONClass.Init(a, "ON_PointGrid");
    public static void ON_PointCloud_Destroy(ON_PointCloud* a) { NativeArray.Destroy(&a->m_P); NativeArray.Destroy(&a->m_N); NativeArray.Destroy(&a->m_C); ON_PointCloud_DestroyHiddenPointArray(a); a->m_flags = 0; ON_PointCloud_InvalidateBoundingBox(a); }
    public static void ON_PointCloud_EmergencyDestroy(ON_PointCloud* a) { a->m_P = default; a->m_N = default; a->m_C = default; a->m_H = default; a->m_hidden_count = 0; a->m_flags = 0; }
    public static int ON_PointCloud_PointCount(ON_PointCloud* a) => a->m_P.m_count;
    public static void ON_PointCloud_AppendPoint(ON_PointCloud* a, ON_3dPoint* b) { NativeArray.Append(&a->m_P, 24, b); ON_PointCloud_InvalidateBoundingBox(a); }
    public static void ON_PointCloud_InvalidateBoundingBox(ON_PointCloud* a) => VG.BoxEmpty(&a->m_bbox);
    public static void ON_PointCloud_SetOrdered(ON_PointCloud* a, bool b) => a->m_flags = b ? a->m_flags | 1u : a->m_flags & ~1u;
    public static bool ON_PointCloud_IsOrdered(ON_PointCloud* a) => (a->m_flags & 1) != 0;
    public static bool ON_PointCloud_HasPlane(ON_PointCloud* a) => (a->m_flags & 2) != 0;
    public static void ON_PointCloud_SetPlane(ON_PointCloud* a, ON_Plane* b) { a->m_plane = *b; a->m_flags = VG.PValid(b) ? a->m_flags | 2u : a->m_flags & ~2u; }
    public static ON_Plane* ON_PointCloud_Plane(ON_PointCloud* a) => &a->m_plane;
    public static double ON_PointCloud_Height(ON_PointCloud* a, int b) => b >= 0 && b < a->m_P.m_count ? ON_Plane_DistanceTo(&a->m_plane, a->m_P.m_a + b) : 0;
    public static bool ON_PointCloud_HasPointNormals(ON_PointCloud* a) => a->m_P.m_count > 0 && a->m_N.m_count == a->m_P.m_count;
    public static bool ON_PointCloud_HasPointColors(ON_PointCloud* a) => a->m_P.m_count > 0 && a->m_C.m_count == a->m_P.m_count;
    public static int ON_PointCloud_HiddenPointCount(ON_PointCloud* a) => a->m_hidden_count;
    public static void ON_PointCloud_DestroyHiddenPointArray(ON_PointCloud* a) { NativeArray.Destroy(&a->m_H); a->m_hidden_count = 0; }
    public static void ON_PointCloud_SetHiddenPointFlag(ON_PointCloud* a, int b, bool c) { int n = a->m_P.m_count; if (b < 0 || b >= n || !c && a->m_hidden_count == 0) return; if (a->m_H.m_count != n) { NativeArray.SetCapacity(&a->m_H, 1, 0); NativeArray.SetCapacity(&a->m_H, 1, n); a->m_H.m_count = n; } byte* h = NativeArray.Items(&a->m_H); if ((h[b] != 0) != c) { h[b] = (byte)(c ? 1 : 0); a->m_hidden_count += c ? 1 : -1; } }
    public static bool ON_PointCloud_PointIsHidden(ON_PointCloud* a, int b) => b >= 0 && b < a->m_H.m_count && NativeArray.Items(&a->m_H)[b] != 0;
    public static ON_PointCloud* ON_PointCloud_Duplicate(ON_PointCloud* a) => (ON_PointCloud*)Misc.Dup(a);
    public static ON_PointCloud* ON_PointCloud_Cast(ON_Object* a) => (ON_PointCloud*)ONClass.Cast(a, "ON_PointCloud");
    public static void ON_PointCloud_Point(ON_PointCloud* a, ON_COMPONENT_INDEX* b, ON_3dPoint* c) => VG.R(c) = b->m_type == ON_COMPONENT_INDEX.TYPE.pointcloud_point && b->m_index >= 0 && b->m_index < a->m_P.m_count ? VG.R(a->m_P.m_a + b->m_index) : Mass.Unset;
    public static bool ON_PointCloud_GetClosestPoint(ON_PointCloud* a, ON_3dPoint* b, ref int c) => ON_PointCloud_GetClosestPoint(a, b, ref c, 0);
    public static bool ON_PointCloud_GetClosestPoint(ON_PointCloud* a, ON_3dPoint* b, ref int c, double d) { int k = -1; double best = d > 0 ? d : double.MaxValue; for (int i = 0; i < a->m_P.m_count; i++) { double e = (VG.R(a->m_P.m_a + i) - VG.R(b)).L; if (e <= best) { best = e; k = i; } } if (k >= 0) c = k; return k >= 0; }
    public static ON_Surface* ON_SurfaceProxy_ProxySurface(ON_SurfaceProxy* a) => (ON_Surface*)Srf.Real(a);
    public static bool ON_SurfaceProxy_ProxySurfaceIsTransposed(ON_SurfaceProxy* a) => *(int*)((byte*)a + 20) != 0;
    public static ON_SurfaceProxy* ON_SurfaceProxy_Duplicate(ON_SurfaceProxy* a) => (ON_SurfaceProxy*)ONClass.Duplicate(a);
    public static ON_SurfaceProxy* ON_SurfaceProxy_Cast(ON_Object* a) => (ON_SurfaceProxy*)ONClass.Cast(a, "ON_SurfaceProxy");
    public static int ON_SurfaceProxy_Dimension(ON_SurfaceProxy* a) => ONClass.Dimension(a);
    public static ON_BrepVertex* ON_BrepVertex_Construct(ON_BrepVertex* a) { ONClass.Init(a, "ON_BrepVertex"); a->m_vertex_index = -1; a->m_tolerance = BrepOps.Unset; return a; }
    public static void ON_BrepVertex_Assign(ON_BrepVertex* a, ON_BrepVertex* b) => BrepOps.CopyEl(a, b, BrepOps.V);
    public static bool ON_BrepVertex_SetPoint(ON_BrepVertex* a, ON_3dPoint* b) { a->point = *b; a->m_tolerance = BrepOps.Unset; return true; }
    public static double ON_BrepVertex_Tolerance(ON_BrepVertex* a) => a->m_tolerance;
    public static int ON_BrepVertex_EdgeCount(ON_BrepVertex* a) => a->m_ei.m_count;
    public static ON_BrepVertex* ON_BrepVertex_Duplicate(ON_BrepVertex* a) => (ON_BrepVertex*)ONClass.Duplicate(a);
    public static ON_BrepVertex* ON_BrepVertex_Cast(ON_Object* a) => (ON_BrepVertex*)ONClass.Cast(a, "ON_BrepVertex");
    public static bool ON_ObjRef_IRefID_Write(ON_ObjRef_IRefID* a, ON_BinaryArchive* b) => Archive.Write<ON_ObjRef_IRefID>(a, b);
    public static void ON_ArrayOnPlugInRef_RemoveAt(NativeArrayHeader* a, int b) => ClassArray.PlugIn.Remove(a, b);
    public static void ON_ArrayOnPlugInRef_Empty(NativeArrayHeader* a) => ClassArray.PlugIn.Empty(a);
    public static void ON_ArrayOnPlugInRef_Reverse(NativeArrayHeader* a) => NativeArray.Reverse(a, sizeof(ON_PlugInRef));
    public static void ON_ArrayOnPlugInRef_Swap(NativeArrayHeader* a, int b, int c) => NativeArray.Swap(a, sizeof(ON_PlugInRef), b, c);
    public static void ON_ArrayOnPlugInRef_Zero(NativeArrayHeader* a) => ClassArray.PlugIn.Zero(a);
    public static void ON_ArrayOnPlugInRef_SetArrayCapacity(NativeArrayHeader* a, int b) => ClassArray.PlugIn.SetCapacity(a, b);
    public static void ON_ArrayOnPlugInRef_Append(NativeArrayHeader* a, ON_PlugInRef* b) => ClassArray.PlugIn.Append(a, b);
    public static void ON_ArrayOnPlugInRef_Insert(NativeArrayHeader* a, int b, ON_PlugInRef* c) => ClassArray.PlugIn.Insert(a, b, c);
    public static bool ON_ObjRefEvaluationParameter_Write(ON_ObjRefEvaluationParameter* a, ON_BinaryArchive* b) => Archive.Write<ON_ObjRefEvaluationParameter>(a, b);
    public static int[] ON_MeshTopologyVertex_m_topei(ON_MeshTopologyVertex* a) => MeshX.IntArray(a, 1, a->m_tope_count);
    public static int[] ON_MeshTopologyVertex_m_vi(ON_MeshTopologyVertex* a) => MeshX.IntArray(a, 3, a->m_v_count);
    public static int[] ON_MeshTopologyEdge_m_topfi(ON_MeshTopologyEdge* a) => MeshX.IntArray(a, 3, a->m_topf_count);
}

internal static unsafe class Misc
{
    internal static int Errors, Warnings, DebugBreak, DebugMessage;
    static readonly bool reg = Register();
    static bool Register()
    {
        foreach (string c in new[] { "ON_PointCloud", "ON_PointGrid", "ON_TextureMapping" }) Archive.Hook(c);
        ONClass pc = ONClass.Get("ON_PointCloud"), pg = ONClass.Get("ON_PointGrid"), tm = ONClass.Get("ON_TextureMapping"), vp = ONClass.Get("ON_Viewport");
        pc.Size = sizeof(ON_PointCloud); pc.Set<CtorFn>(p => OnNative.ON_PointCloud_New((ON_PointCloud*)p)); pg.Size = sizeof(ON_PointGrid); pg.Set<CtorFn>(p => OnNative.ON_PointGrid_New((ON_PointGrid*)p)); tm.Size = sizeof(ON_TextureMapping); tm.Set<CtorFn>(p => OnNative.ON_TextureMapping_New((ON_TextureMapping*)p));
        pc.Set<TransformFn>((p, x) => { var c = (ON_PointCloud*)p; VG.BoxEmpty(&c->m_bbox); if ((c->m_flags & 2) != 0) VG.PXform(&c->m_plane, x); return PointList.Transform(&c->m_P, (ON_Xform*)x, 3, false, false) && PointList.Transform(&c->m_N, (ON_Xform*)x, 3, false, true); });
        pc.Set<BBoxFn>((p, mn, mx) => PointList.Box(&((ON_PointCloud*)p)->m_P, 3, false, mn, mx, false, null));
        pc.Set<DumpFn>((p, log) =>
        {
            var c = (ON_PointCloud*)p; var l = new string[1 + NativeArray.Count(&c->m_P)];
            l[0] = $"{NativeArray.Count(&c->m_N)} normals, {NativeArray.Count(&c->m_C)} colors, {c->m_hidden_count} hidden";
            for (int i = 1; i < l.Length; i++) l[i] = $"point[{i - 1}] = {TextLog.Point((double*)NativeArray.At(&c->m_P, 24, i - 1), 3)}";
            TextLog.Block(log, $"ON_PointCloud: {l.Length - 1} points", l);
        });
        ONClass.Get("ON_Point").Set<DumpFn>((p, log) => TextLog.Block(log, "ON_Point", $"point = {TextLog.Point(&((ON_Point*)p)->point.x, 3)}"));
        tm.Set<DumpFn>((p, log) => { var t = (ON_TextureMapping*)p; TextLog.Block(log, "ON_TextureMapping",
            $"index = {t->m_mapping_index}, id = {*(Guid*)&t->m_mapping_id}, name = \"{WString.Get(&t->m_mapping_name)}\"",
            $"type = {t->m_type}, projection = {t->m_projection}, texture space = {t->m_texture_space}, {(t->m_bCapped ? "capped" : "uncapped")}"); });
        pg.Set<TransformFn>((p, x) => PointList.Transform(&((ON_PointGrid*)p)->m_point, (ON_Xform*)x, 3, false, false));
        pg.Set<BBoxFn>((p, mn, mx) => PointList.Box(&((ON_PointGrid*)p)->m_point, 3, false, mn, mx, false, null));
        tm.Set<TransformFn>((p, x) =>
        {
            var t = (ON_TextureMapping*)p; double* i = stackalloc double[16]; for (int k = 0; k < 16; k++) i[k] = x[k];
            if (!VG.Inv(i, 4, 0)) return false;
            VG.Mul(t->m_Pxyz.m_xform, i, t->m_Pxyz.m_xform);
            for (int r = 0; r < 3; r++) for (int c = 0; c < 3; c++) i[4 * r + c] = x[4 * c + r];
            i[3] = i[7] = i[11] = i[12] = i[13] = i[14] = 0; i[15] = 1;
            VG.Mul(t->m_Nxyz.m_xform, i, t->m_Nxyz.m_xform);
            return true;
        });
        vp.Set<TransformFn>((p, x) =>
        {
            var v = (ON_Viewport*)p; ON_3dPoint o = default; ON_3dVector d = default, u = default;
            VG.R(&o) = VG.XP(x, VG.R(&v->m_CamLoc)); VG.R(&d) = VG.XV(x, VG.R(&v->m_CamDir)); VG.R(&u) = VG.XV(x, VG.R(&v->m_CamUp));
            return OnNative.ON_Viewport_SetCameraLocation(v, &o) && OnNative.ON_Viewport_SetCameraDirection(v, &d) && OnNative.ON_Viewport_SetCameraUp(v, &u);
        });
        return true;
    }
    internal static void* Dup(void* p) => reg ? ONClass.Duplicate(p) : null;
    internal static bool Init() => reg;
    internal static T E<T>(int a) where T : struct, Enum => Enum.IsDefined(typeof(T), a) ? (T)(object)a : default;
    internal static int Cmp(ON_COMPONENT_INDEX* a, ON_COMPONENT_INDEX* b) => a->m_type != b->m_type ? ((uint)a->m_type).CompareTo((uint)b->m_type) : a->m_index.CompareTo(b->m_index);
    internal static bool Continuous(int c, VG.V Pa, VG.V D1a, VG.V D2a, VG.V Pb, VG.V D1b, VG.V D2b, double ptol, double d1tol, double d2tol, double cosTol, double kTol)
    {
        if (c > 5 && c < 11) c -= 5;
        if (c <= 0 || (Pa - Pb).L > ptol) return c <= 0;
        if (c == 2 || c == 3) return (D1a - D1b).L <= d1tol && (c == 2 || (D2a - D2b).L <= d2tol);
        if (c == 4 || c == 5)
        {
            if (D1a.U * D1b.U < cosTol) return false;
            if (c == 4) return true;
            return (Crv.Curvature(D1a, D2a) - Crv.Curvature(D1b, D2b)).L <= kTol;
        }
        return true;
    }
    static VG.V Pt(int dim, bool rat, double* p) { VG.V v; Crv.GetCV(p, dim, rat, (double*)&v, 3); return v; }
    internal static int OnLine(int dim, bool rat, int n, int stride, double* p, ON_Line* l, double tol)
    {
        if (n < 1 || dim < 2 || stride < dim + (rat ? 1 : 0) || !(tol >= 0)) return 0;
        bool same = (VG.R(&l->to) - VG.R(&l->from)).L == 0;
        for (int i = 0; i < n; i++) { VG.V q = Pt(dim, rat, p + i * stride); if ((q - (same ? VG.R(&l->from) : VG.LineAt(l, VG.LineT(l, q)))).L > tol) return 0; }
        return same ? 2 : 1;
    }
    internal static int OnPlane(int dim, bool rat, int n, int stride, double* p, ON_Plane* pl, double tol)
    {
        if (n < 1 || dim < 2 || stride < dim + (rat ? 1 : 0) || !(tol >= 0)) return 0;
        for (int i = 0; i < n; i++) { ON_3dPoint q; VG.R(&q) = Pt(dim, rat, p + i * stride); if (Math.Abs(OnNative.ON_Plane_DistanceTo(pl, &q)) > tol) return 0; }
        return 1;
    }
    /// <summary>The C runtime math function number i (1 sin .. 16 fmod) at x (and y).</summary>
    internal static double Test(int i, double x, double y)
    {
        switch (i)
        {
            case 1: return Math.Sin(x); case 2: return Math.Cos(x); case 3: return Math.Tan(x); case 4: return Math.Asin(x);
            case 5: return Math.Acos(x); case 6: return Math.Atan(x); case 7: return Math.Atan2(y, x); case 8: return Math.Sqrt(x);
            case 9: return Math.Exp(x); case 10: return Math.Log(x); case 11: return Math.Log10(x); case 12: return Math.Abs(x);
            case 13: return Math.Floor(x); case 14: return Math.Ceiling(x); case 15: return Math.Pow(x, y); case 16: return x % y;
        }
        return 0;
    }
    /// <summary>A viewport from a Rhino 1.x view: target, angle1 (azimuth), angle2 (elevation), angle3 (twist), view size, camera distance, screen size.</summary>
    internal static bool RhinoView(int proj, ON_3dPoint* target, double a1, double a2, double a3, double size, double dist, int w, int h, ON_Viewport* vp)
    {
        if (proj != 1 && proj != 2 || !(size > 0) || !(dist > 0) || w <= 0 || h <= 0) return false;
        VG.V dir = -new VG.V(Math.Cos(a2) * Math.Cos(a1), Math.Cos(a2) * Math.Sin(a1), Math.Sin(a2)), up = new VG.V(-Math.Sin(a2) * Math.Cos(a1), -Math.Sin(a2) * Math.Sin(a1), Math.Cos(a2));
        up = Math.Cos(a3) * up + Math.Sin(a3) * (dir.U ^ up);
        OnNative.ON_Viewport_New_Initialize(vp); OnNative.ON_Viewport_SetProjection(vp, proj);
        ON_3dPoint loc = default; ON_3dVector d = default, u = default; VG.R(&loc) = VG.R(target) - dist * dir; VG.R(&d) = dir; VG.R(&u) = up;
        double y = size / 2, x = y * w / h, n = proj == 2 ? dist / 64 : 0.001 * dist, s = proj == 2 ? n / dist : 1;
        return OnNative.ON_Viewport_SetCameraLocation(vp, &loc) && OnNative.ON_Viewport_SetCameraDirection(vp, &d) && OnNative.ON_Viewport_SetCameraUp(vp, &u)
            && OnNative.ON_Viewport_SetFrustum(vp, -s * x, s * x, -s * y, s * y, n, 2 * dist + size) && OnNative.ON_Viewport_SetScreenPort(vp, 0, w, h, 0, 0, 1) && OnNative.ON_Viewport_SetTargetPoint(vp, *target);
    }
}
