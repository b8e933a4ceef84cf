/*
 * Covers the remaining wrappers: space morphs (a Bezier cage, and a NURBS cage driven by a morph
 * control), localizers, texture mappings, viewport projection and clipping, mass properties,
 * component indices, small utility functions, point grids and clouds, and analytic and curve
 * intersections. Each fact builds its own objects and checks hand-worked values. Near here
 * compares each coordinate to nine decimal places. Block supplies zeroed unmanaged memory for the
 * wrappers reached through WrapNativePointer.
 */
using System;
using System.Runtime.InteropServices;
using MIROZO.OpenNURBS;
using Xunit;

namespace OpenNURBS.Tests
{
    public class MiscTests
    {
        // A zero-filled native block the test owns, for wrappers without a public constructor.
        static IntPtr Block(int size)
        {
            // AllocHGlobal leaves the memory uninitialized, hence the byte-by-byte zeroing.
            IntPtr p = Marshal.AllocHGlobal(size);
            for (int i = 0; i < size; i++) Marshal.WriteByte(p, i, 0);
            return p;
        }

        static void Near(double x, double y, double z, IOn3dPoint p)
        {
            Assert.Equal(x, p.x, 9); Assert.Equal(y, p.y, 9); Assert.Equal(z, p.z, 9);
        }

        [Fact]
        public void BezierCageMorph_MovesPointsWithTheCage()
        {
            var m = new OnBezierCageMorph();
            // The cage is spanned by the origin and axes to (2,0,0), (0,2,0) and (0,0,2), with
            // order 2 each way. Untouched, it maps the sample point to itself.
            Assert.True(m.Create(new On3dPoint(0, 0, 0), new On3dPoint(2, 0, 0), new On3dPoint(0, 2, 0), new On3dPoint(0, 0, 2), 2, 2, 2));
            Near(1, 0.5, 1.5, m.MorphPoint(new On3dPoint(1, 0.5, 1.5)));
            var cage = new OnBezierCage(m.BezierCage());
            // With order 2 the CV indices run from 0 to 1, so (1,1,1) is the far corner (2,2,2).
            // Moving it to (4,4,4) carries that corner point with it.
            Assert.True(cage.SetCV(1, 1, 1, new On3dPoint(4, 4, 4)) && m.SetBezierCage(ref cage));
            Near(4, 4, 4, m.MorphPoint(new On3dPoint(2, 2, 2)));
            // The base-class reference gives the same result, so MorphPoint dispatches to the cage
            // morph.
            Near(4, 4, 4, ((OnSpaceMorph)m).MorphPoint(new On3dPoint(2, 2, 2)));
            var b = new OnBezierCurve(3, false, 2);
            b.SetCV(0, new On3dPoint(0, 0, 0)); b.SetCV(1, new On3dPoint(2, 2, 2));
            // Morph sends the curve's CVs through the cage, so the CV at (2,2,2) lands on (4,4,4).
            Assert.True(b.Morph(m));
            var cv = new On3dPoint();
            Assert.True(b.GetCV(1, ref cv));
            Near(4, 4, 4, cv);
            // The first three points are collinear and span no frame, so Create fails.
            Assert.False(m.Create(new On3dPoint(0, 0, 0), new On3dPoint(1, 0, 0), new On3dPoint(2, 0, 0), new On3dPoint(0, 0, 1), 2, 2, 2));
        }

        [Fact]
        public void BezierCageMorph_TransformMovesOnlyTheCage()
        {
            var m = new OnBezierCageMorph();
            Assert.True(m.Create(new On3dPoint(0, 0, 0), new On3dPoint(2, 0, 0), new On3dPoint(0, 3, 0), new On3dPoint(0, 0, 4), 2, 2, 2));
            var x = new OnXform();
            // Scaling x by 2 stretches the cage, so (0.5,1,1) inside it maps to (1,1,1).
            x.Scale(2, 1, 1);
            Assert.True(m.Transform(x));
            Near(1, 1, 1, m.MorphPoint(new On3dPoint(0.5, 1, 1)));
        }

        [Fact]
        public void BezierCage_EvaluatesAndRejectsBadOrders()
        {
            var c = new OnBezierCage(new OnBoundingBox(new On3dPoint(0, 0, 0), new On3dPoint(1, 2, 3)), 3, 2, 2);
            Assert.True(c.IsValid());
            // The cage covers the box with parameters 0 to 1 in each direction, so the middle is
            // the box center (0.5,1,1.5).
            Near(0.5, 1, 1.5, c.PointAt(0.5, 0.5, 0.5));
            Assert.True(c.MakeRational() && c.SetWeight(1, 0, 0, 2));
            Assert.Equal(2, c.Weight(1, 0, 0));
            // Order 1 in the first direction is invalid.
            Assert.False(new OnBezierCage(3, false, 1, 2, 2).IsValid());
        }

        [Fact]
        public void Localizers_FallOffBetweenTheirDistances()
        {
            var s = new OnLocalizer();
            Assert.True(s.CreateSphereLocalizer(new On3dPoint(0, 0, 0), 1, 3));
            // The value is 1 inside radius 1 and 0 beyond radius 3. Distance 2 lies halfway
            // between and gives 0.5.
            Assert.Equal(1, s.Value(new On3dPoint(0.5, 0, 0)));
            Assert.Equal(0.5, s.Value(new On3dPoint(2, 0, 0)), 12);
            Assert.Equal(0, s.Value(new On3dPoint(0, 4, 0)));
            // The box lies wholly beyond radius 3, so the localizer is zero over all of it.
            Assert.True(s.IsZero(new OnBoundingBox(new On3dPoint(5, 5, 5), new On3dPoint(6, 6, 6))));
            var p = new OnLocalizer();
            Assert.True(p.CreatePlaneLocalizer(new On3dPoint(0, 0, 0), new On3dVector(0, 0, 2), 0, 1));
            // A point one unit below the plane, on the side opposite its normal, gets the full
            // value 1.
            Assert.Equal(1, p.Value(new On3dPoint(9, 9, -1)));
            var c = new OnLocalizer();
            Assert.True(c.CreateCylinderLocalizer(new On3dPoint(0, 0, 0), new On3dVector(0, 0, 1), 1, 2));
            // Distance 3 from the axis is past the outer radius 2.
            Assert.Equal(0, c.Value(new On3dPoint(0, 3, 100)));
            // Equal inner and outer radii are rejected.
            Assert.False(c.CreateSphereLocalizer(new On3dPoint(0, 0, 0), 1, 1));
        }
        [Fact]
        public void NurbsCageAndMorphControl_DeformInsideTheLocalizers()
        {
            // The cage is reached through WrapNativePointer on a zeroed block, then Create sizes
            // it to the box with order 3 and 3 CVs each way.
            var cage = OnNurbsCage.WrapNativePointer(Block(88), false, false);
            Assert.True(cage.Create(new OnBoundingBox(new On3dPoint(0, 0, 0), new On3dPoint(2, 2, 2)), 3, 3, 3, 3, 3, 3));
            Assert.True(cage.IsParallelogram(1e-9));
            Near(1, 1, 1, cage.PointAt(0.5, 0.5, 0.5));
            // CV (1,1,1) is the middle one; lifting it by 1 in z bends the cage out of a
            // parallelogram.
            Assert.True(cage.SetCV(1, 1, 1, new On3dPoint(1, 1, 2)) && !cage.IsParallelogram(1e-9));
            var mc = new OnMorphControl();
            mc.m_varient = 3; mc.m_nurbs_cage = cage;
            OnXform w2u = mc.m_nurbs_cage0;
            // The diagonal 0.5, 0.5, 0.5, 1 scales the 0..2 box onto 0..1, so world (1,1,1)
            // becomes cage parameter (0.5,0.5,0.5).
            for (int i = 0; i < 4; i++) w2u.set_m_xform(i, i, i < 3 ? 0.5 : 1);
            // At the middle, each quadratic gives the middle CV a weight of 1/2. Its lift of 1
            // therefore contributes 1/8, so z = 1.125.
            Near(1, 1, 1.125, mc.MorphPoint(new On3dPoint(1, 1, 1)));
            var cm = OnCageMorph.WrapNativePointer(Block(32), false, false);
            // GetCageMorph fills a wrapped block, and the resulting morph gives the same point as
            // the control.
            Assert.True(mc.GetCageMorph(ref cm));
            Near(1, 1, 1.125, cm.MorphPoint(new On3dPoint(1, 1, 1)));
            Assert.True(mc.AddSphereLocalizer(new On3dPoint(9, 9, 9), 1, 1));
            // Once the localizer centered at (9,9,9) is added, the point (1,1,1) is no longer
            // moved.
            Near(1, 1, 1, mc.MorphPoint(new On3dPoint(1, 1, 1)));
            // Radii 1 and 0 are rejected.
            Assert.False(mc.AddSphereLocalizer(new On3dPoint(0, 0, 0), 1, 0));
        }

        [Fact]
        public void TextureMappings_GiveCoordinatesThroughTheirTransforms()
        {
            var tm = new OnTextureMapping();
            var T = new On3dPoint();
            Assert.True(tm.SetPlaneMapping(new OnPlane(), new OnInterval(0, 2), new OnInterval(0, 4), new OnInterval(0, 0)));
            // Plane mapping scales by the intervals: x = 1 over 0..2 gives 0.5, and y = 1 over
            // 0..4 gives 0.25.
            tm.EvaluatePlaneMapping(new On3dPoint(1, 1, 0), new On3dVector(0, 0, 1), T);
            Near(0.5, 0.25, 0, T);
            // Swapping gives (0.25,0.5), and reversing the first coordinate turns 0.25 into 0.75.
            Assert.True(tm.SwapTextureCoordinate(0, 1) && tm.ReverseTextureCoordinate(0));
            tm.EvaluatePlaneMapping(new On3dPoint(1, 1, 0), new On3dVector(0, 0, 1), T);
            Near(0.75, 0.5, 0, T);
            var m = new OnMesh(0, 2, false, false);
            m.SetVertex(0, 0, 0, 0); m.SetVertex(1, 2, 4, 0);
            var tc = new ArrayOn2fPoint();
            // Vertex 1 at (2,4,0) first maps to (1,1); the swap keeps (1,1), and the reversal
            // turns u to 0.
            Assert.True(tm.GetTextureCoordinates(m, ref tc));
            Assert.True(tc.TryFastGet(1, out float u, out float v));
            Assert.Equal(0.0, u, 6); Assert.Equal(1.0, v, 6);
            Assert.True(tm.SetSphereMapping(new OnSphere(new On3dPoint(0, 0, 0), 2)));
            // On the +y side of a radius-2 sphere at the equator, a quarter turn gives u = 0.25
            // and the equator gives v = 0.5.
            tm.EvaluateSphereMapping(new On3dPoint(0, 2, 0), new On3dVector(0, 1, 0), T);
            Near(0.25, 0.5, 1, T);
            var sphere = new OnSphere();
            Assert.True(tm.GetMappingSphere(ref sphere) && Math.Abs(sphere.radius - 2) < 1e-9);
            Assert.True(tm.SetCylinderMapping(new OnCylinder(new OnCircle(new OnPlane(), 2), 3), false));
            // The point lies on the cylinder's side, for which 1 is returned. A quarter turn gives
            // u = 0.25, and height 1.5 of 3 gives v = 0.5.
            Assert.Equal(1, tm.EvaluateCylinderMapping(new On3dPoint(0, 2, 1.5), new On3dVector(0, 1, 0), T));
            Near(0.25, 0.5, 1, T);
            // With caps, a point on the top at z=3 is reported as 3.
            Assert.True(tm.SetCylinderMapping(new OnCylinder(new OnCircle(new OnPlane(), 2), 3), true) && tm.EvaluateCylinderMapping(new On3dPoint(1, 0, 3), new On3dVector(0, 0, 1), T) == 3);
            Assert.True(tm.SetBoxMapping(new OnPlane(), new OnInterval(0, 2), new OnInterval(0, 2), new OnInterval(0, 2), true));
            Assert.Equal(2, tm.EvaluateBoxMapping(new On3dPoint(2, 0.5, 1.5), new On3dVector(1, 0, 0), T));   // +x side: u along y, v along z
            // 0.5 and 1.5 over the 0..2 box give 0.25 and 0.75.
            Assert.Equal(0.25, T.x, 9); Assert.Equal(0.75, T.y, 9);
            Assert.Equal(4, tm.EvaluateBoxMapping(new On3dPoint(0.5, 2, 1.5), new On3dVector(0, 1, 0), T));   // +y side: u against x
            // The u coordinate runs against x: 1 - 0.5/2 = 0.75.
            Assert.Equal(0.75, T.x, 9); Assert.Equal(0.75, T.y, 9);
            // A zero-length interval is rejected.
            Assert.False(tm.SetPlaneMapping(new OnPlane(), new OnInterval(1, 1), new OnInterval(0, 1), new OnInterval(0, 1)));
        }

        [Fact]
        public void Viewport_ProjectsZoomsAndClips()
        {
            var view = new On3dmView();
            OnViewport vp = view.m_vp;
            // A new view starts with 70 grid lines on its construction plane.
            Assert.Equal(70, view.m_cplane.m_grid_line_count);
            Assert.True(vp.SetProjection(OnEnumerations.view_projection.perspective_view) && vp.SetCameraLocation(new On3dPoint(0, 0, 10)));
            Assert.True(vp.SetCameraDirection(new On3dVector(0, 0, -1)) && vp.SetFrustum(-1, 1, -1, 1, 1, 100) && vp.SetScreenPort(0, 100, 100, 0));
            var x = new OnXform(1.0);
            Assert.True(vp.GetXform(OnEnumerations.coordinate_system.world_cs, OnEnumerations.coordinate_system.screen_cs, ref x));
            var p = new On3dPoint(1, 0, 0); p.Transform(x);
            // (1,0,0) is 10 units in front of the camera. On the near plane at 1 it projects to
            // 0.1, a tenth of the half-width 1, so x = 50 + 0.1·50 = 55, and y stays at the
            // center, 50.
            Assert.Equal(55, p.x, 9); Assert.Equal(50, p.y, 9);
            var line = new OnLine();
            // The frustum line through screen point (55,50) passes back through the world point.
            Assert.True(vp.GetFrustumLine(55, 50, ref line));
            Assert.Equal(0, line.DistanceTo(new On3dPoint(1, 0, 0)), 9);
            // The sphere of radius 1 at (5,5,5) is fitted into the view with half angle 0.5, and
            // the frustum center moves onto it.
            Assert.True(vp.Extents(0.5, new On3dPoint(5, 5, 5), 1));
            var c = new On3dPoint();
            Assert.True(vp.GetFrustumCenter(ref c));
            Assert.Equal(5, c.x, 9); Assert.Equal(5, c.y, 9);
            var region = new OnClippingRegion();
            Assert.True(vp.GetXform(OnEnumerations.coordinate_system.world_cs, OnEnumerations.coordinate_system.clip_cs, ref x));
            // The world-to-clip transform is copied entry by entry, row i/4 and column i%4.
            for (int i = 0; i < 16; i++) region.m_xform.set_m_xform(i / 4, i % 4, x[i / 4, i % 4]);
            Assert.Equal(1, region.IsVisible(new On3dPoint(5, 5, 5)));
            // The point at z=20 falls outside the clip volume.
            Assert.Equal(0, region.IsVisible(new On3dPoint(5, 5, 20)));
            var cp = new OnClippingPlane();
            Assert.True(cp.m_plane.CreateFromNormal(new On3dPoint(0, 0, 6), new On3dVector(0, 0, -1)));
            // The plane through z=6 with normal -z has the equation -z + 6, so at z=0 its value is
            // 6.
            Assert.Equal(6, cp.ClippingPlaneInfo().m_plane_equation.ValueAt(new On3dPoint(5, 5, 0)), 9);
            region.m_clip_plane_count = 1;
            // One extra clipping plane at z=5.2 facing -z keeps z=5 and cuts z=5.5.
            Assert.True(region[0].Create(new On3dPoint(0, 0, 5.2), new On3dVector(0, 0, -1)));
            Assert.Equal(1, region.IsVisible(new On3dPoint(5, 5, 5)));
            Assert.Equal(0, region.IsVisible(new On3dPoint(5, 5, 5.5)));
            // A left edge greater than the right edge is rejected.
            Assert.False(vp.SetFrustum(1, -1, -1, 1, 1, 100));
        }

        [Fact]
        public void MassProperties_OfMeshesCurvesSurfacesAndBreps()
        {
            var m = new OnMesh(1, 4, false, false);
            m.SetVertex(0, 0, 0, 0); m.SetVertex(1, 2, 0, 0); m.SetVertex(2, 2, 1, 0); m.SetVertex(3, 0, 1, 0);
            Assert.True(m.SetQuad(0, 0, 1, 2, 3));
            var mp = new OnMassProperties();
            Assert.True(m.AreaMassProperties(ref mp));
            // The 2 by 1 quad has area 2 with its centroid at the center, and the flat mesh
            // encloses no volume.
            Assert.Equal(2, mp.Area(), 9);
            Assert.Equal(0, mp.Volume());
            Near(1, 0.5, 0, mp.Centroid());
            Assert.True(new OnLineCurve(new On3dPoint(0, 0, 0), new On3dPoint(3, 4, 0)).LengthMassProperties(ref mp));
            Assert.Equal(5, mp.Length(), 9);
            Near(1.5, 2, 0, mp.Centroid());
            // For the 3-4-5 segment, ∫y ds is the length 5 times the mean y of 2, which is 10.
            // With x = 3s/5, ∫x² ds = 9/25 · 125/3 = 15.
            Assert.Equal(10, mp.WorldCoordFirstMoments().y, 6);
            Assert.Equal(15, mp.m_world_xx, 6);
            // Moving the moment to the centroid subtracts length · 1.5², so 15 - 11.25 = 3.75.
            Assert.Equal(3.75, mp.m_ccs_xx, 6);
            var ps = new OnPlaneSurface(new OnPlane());
            Assert.True(ps.SetExtents(0, new OnInterval(0, 2), true) && ps.SetExtents(1, new OnInterval(0, 3), true));
            Assert.True(ps.AreaMassProperties(ref mp, true, true, true, true));
            Assert.Equal(6, mp.Area(), 6);
            Near(1, 1.5, 0, mp.Centroid());
            // For the 2 by 3 rectangle the first moments are area times centroid, (6,9). ∫x² dA =
            // 3·8/3 = 8 and ∫y² dA = 2·9 = 18; about the centroid these become 8 - 6·1 = 2 and 18
            // - 6·2.25 = 4.5.
            Near(6, 9, 0, new On3dPoint(mp.WorldCoordFirstMoments()));
            Near(8, 18, 0, new On3dPoint(mp.WorldCoordSecondMoments()));
            Near(2, 4.5, 0, new On3dPoint(mp.CentroidCoordSecondMoments()));
            Assert.True(OnUtil.ON_BrepSphere(new OnSphere(new On3dPoint(0, 0, 0), 1)).VolumeMassProperties(ref mp));
            Assert.Equal(4 * Math.PI / 3, mp.Volume(), 4);
            var cb = OnUtil.ON_BrepCylinder(new OnCylinder(new OnCircle(new OnPlane(), 1), 2), true, true);
            Assert.True(cb.AreaMassProperties(ref mp));
            // For the capped unit cylinder of height 2, the side's 4π plus two caps of π each
            // gives 6π. The volume is 2π with the centroid at mid height. These tolerances are
            // 1e-3 of the expected value.
            Assert.Equal(6 * Math.PI, mp.Area(), 6 * Math.PI * 1e-3);
            Assert.True(cb.VolumeMassProperties(ref mp));
            Assert.Equal(2 * Math.PI, mp.Volume(), 2 * Math.PI * 1e-3);
            Near(0, 0, 1, mp.Centroid());
            var nc = OnNurbsCurve.New();
            new OnCircle(new OnPlane(), 2).GetNurbForm(ref nc);
            Assert.True(OnUtil.ON_BrepTrimmedPlane(new OnPlane(), nc).AreaMassProperties(ref mp));   // the circle trims the square plane
            // The result is the area of the radius-2 disk, π·2² = 4π.
            Assert.Equal(4 * Math.PI, mp.Area(), 4 * Math.PI * 1e-3);
        }

        [Fact]
        public void CurveAreaMassProperties_GiveTheMoments()
        {
            var nc = OnNurbsCurve.New();
            new OnCircle(new OnPlane(), 1).GetNurbForm(ref nc);
            var mp = new OnMassProperties();
            Assert.True(nc.AreaMassProperties(new On3dPoint(0, 0, 0), new On3dVector(0, 0, 1), ref mp, true, true, true, true));
            Assert.Equal(Math.PI, mp.Area(), 6);
            // For the unit disk about its center, ∫x² dA = ∫y² dA = π/4.
            Near(Math.PI / 4, Math.PI / 4, 0, new On3dPoint(mp.CentroidCoordSecondMoments()));
        }

        [Fact]
        public void BrepMassProperties_MeetTheRelativeTolerance()
        {
            var mp = new OnMassProperties();
            OnBrep sphere = OnUtil.ON_BrepSphere(new OnSphere(new On3dPoint(0, 0, 0), 2));
            // The final argument passes the requested tolerance, and the results 16π, 32π/3 and 3π
            // are checked to 1e-6.
            Assert.True(sphere.AreaMassProperties(ref mp, true, true, true, true, 1e-9));
            Assert.Equal(16 * Math.PI, mp.Area(), 1e-6);
            Assert.True(sphere.VolumeMassProperties(ref mp, true, true, true, true, new On3dPoint(0, 0, 0), 1e-6));
            Assert.Equal(32 * Math.PI / 3, mp.Volume(), 1e-6);
            Assert.True(OnUtil.ON_BrepCylinder(new OnCylinder(new OnCircle(new OnPlane(), 1), 3), true, true).VolumeMassProperties(ref mp));
            Assert.Equal(3 * Math.PI, mp.Volume(), 1e-6);
        }

        [Fact]
        public void ComponentIndicesGridsCloudsAndUtilityMath()
        {
            var e = new OnCOMPONENT_INDEX(IOnCOMPONENT_INDEX.TYPE.brep_edge, 2);
            // brep_edge orders before brep_face, and a default-constructed index is unset.
            Assert.True(e < new OnCOMPONENT_INDEX(IOnCOMPONENT_INDEX.TYPE.brep_face, 0) && e.IsBrepComponentIndex() && e.IsSet());
            Assert.False(new OnCOMPONENT_INDEX().IsSet());
            // Here (2,3) gives 10, which is 5!/(2!·3!).
            Assert.Equal(10, OnUtil.ON_BinomialCoefficient(2, 3));
            // The degree-2 basis function with index 1 at 0.5 is 2·0.5·0.5 = 0.5.
            Assert.Equal(0.5, OnUtil.ON_EvaluateBernsteinBasis(2, 1, 0.5), 12);
            Assert.Equal(3, OnUtil.ON_Round(2.5));
            // Halves round away from zero in both directions.
            Assert.Equal(-3, OnUtil.ON_Round(-2.5));
            // An unknown unit code maps to no_unit_system.
            Assert.Equal(OnEnumerations.unit_system.no_unit_system, OnUtil.UnitSystem(12345));
            // A zero tolerance gives back 0.001.
            Assert.Equal(0.001, OnX_EVENT.IntersectionTolerance(0));
            var g = new OnPointGrid();
            Assert.True(g.Create(2, 3) && g.SetPoint(1, 2, new On3dPoint(7, 8, 9)) && g.Transpose());
            var q = new On3dPoint();
            // Transposing the 2 by 3 grid moves point (1,2) to (2,1), which both GetPoint and the
            // indexer read.
            Assert.True(g.GetPoint(2, 1, ref q));
            Near(7, 8, 9, q);
            Near(7, 8, 9, g[2, 1]);
            // A zero dimension is rejected.
            Assert.False(g.Create(0, 3));
            var cloud = new OnPointCloud();
            cloud.AppendPoint(new On3dPoint(0, 0, 0));
            cloud.AppendPoint(new On3dPoint(5, 0, 1));
            cloud.AppendPoint(new On3dPoint(-2, 3, 0));
            Assert.Equal(3, cloud.PointCount());
            Near(-2, 0, 0, cloud.BoundingBox().m_min); Near(5, 3, 1, cloud.BoundingBox().m_max);
            int k = -1;
            // (5,0,1), at distance √2, is nearest to (4,0,0), so k = 1. With a maximum distance of
            // 0.5, no point qualifies.
            Assert.True(cloud.GetClosestPoint(new On3dPoint(4, 0, 0), ref k));
            Assert.Equal(1, k);
            Assert.False(cloud.GetClosestPoint(new On3dPoint(4, 0, 0), ref k, 0.5));
            cloud.SetHiddenPointFlag(0, true);
            Assert.Equal(1, cloud.HiddenPointCount());
        }
        [Fact]
        public void Intersections_OfPlanesAndSpheres()
        {
            var line = new OnLine();
            // The XY plane meets the plane with normal x along the y axis, which contains (0,5,0).
            // The parallel planes z=0 and z=1 do not meet.
            Assert.True(OnUtil.ON_Intersect(new OnPlane(), new OnPlane(new On3dPoint(0, 0, 0), new On3dVector(1, 0, 0)), ref line));
            Assert.Equal(0, line.DistanceTo(new On3dPoint(0, 5, 0)), 9);
            Assert.False(OnUtil.ON_Intersect(new OnPlane(), new OnPlane(new On3dPoint(0, 0, 1), new On3dVector(0, 0, 1)), ref line));
            On3dPoint a = new On3dPoint(), b = new On3dPoint();
            // The x axis crosses the radius-2 sphere at x = ±2, which are 4 apart.
            Assert.Equal(2, OnUtil.ON_Intersect(new OnLine(new On3dPoint(-5, 0, 0), new On3dPoint(5, 0, 0)), new OnSphere(new On3dPoint(0, 0, 0), 2), ref a, ref b));
            Assert.Equal(4, Math.Abs(a.x - b.x), 9);
            // The planes z=0, x=1 and y=2 meet in the single point (1,2,0).
            Assert.True(OnUtil.ON_Intersect(new OnPlane(), new OnPlane(new On3dPoint(1, 0, 0), new On3dVector(1, 0, 0)), new OnPlane(new On3dPoint(0, 2, 0), new On3dVector(0, 1, 0)), ref a));
            Near(1, 2, 0, a);
            var circle = new OnCircle();
            // The plane z=1 cuts the radius-2 sphere in a circle of radius √(4-1) = √3.
            Assert.Equal(2, OnUtil.ON_Intersect(new OnPlane(new On3dPoint(0, 0, 1), new On3dVector(0, 0, 1)), new OnSphere(new On3dPoint(0, 0, 0), 2), ref circle));
            Assert.Equal(Math.Sqrt(3), circle.radius, 9);
            // The line y=3 passes outside the radius-2 sphere, so the count is 0.
            Assert.Equal(0, OnUtil.ON_Intersect(new OnLine(new On3dPoint(-5, 3, 0), new On3dPoint(5, 3, 0)), new OnSphere(new On3dPoint(0, 0, 0), 2), ref a, ref b));
        }
        [Fact]
        public void CurveIntersections_GiveEventsWithPointsAndParameters()
        {
            var a = new OnLineCurve(new On3dPoint(0, 0, 0), new On3dPoint(4, 0, 0));
            var x = new ArrayOnX_EVENT();
            // The crossing at (1,0,0) is parameter 1 on both lines. On the first line the domain
            // equals its length of 4; on the second, of length 2, the crossing lies halfway from
            // (1,-1,0).
            Assert.Equal(1, a.IntersectCurve(new OnLineCurve(new On3dPoint(1, -1, 0), new On3dPoint(1, 1, 0)), ref x));
            Assert.Equal(IOnX_EVENT.TYPE.ccx_point, x[0].m_type);
            Near(1, 0, 0, x[0].get_m_pointA(0));
            Assert.Equal(1, x[0].get_m_a(0), 9);
            Assert.Equal(1, x[0].get_m_b(0), 9);
            // Parallel lines one unit apart produce no event.
            Assert.Equal(0, a.IntersectCurve(new OnLineCurve(new On3dPoint(0, 1, 0), new On3dPoint(4, 1, 0)), ref x));
            Assert.Equal(1, a.IntersectCurve(new OnLineCurve(new On3dPoint(2, 0, 0), new On3dPoint(6, 0, 0)), ref x));
            // Events append to x, so the overlap on [2,4] is entry 1 and the curve-surface event
            // below is entry 2.
            Assert.Equal(IOnX_EVENT.TYPE.ccx_overlap, x[1].m_type);
            var z = new OnLineCurve(new On3dPoint(0.25, 0.5, -1), new On3dPoint(0.25, 0.5, 1));
            Assert.Equal(1, z.IntersectSurface(new OnPlaneSurface(new OnPlane()), ref x));
            Assert.Equal(IOnX_EVENT.TYPE.csx_point, x[2].m_type);
            // For a curve-surface event, m_b holds the surface parameters; on the XY plane surface
            // the second one is y = 0.5.
            Assert.Equal(0.5, x[2].get_m_b(1), 9);
        }
    }
}
