/*
 * Exercises the curve and surface wrappers with xUnit facts that build small shapes of known
 * geometry, evaluate them and compare the results with values worked out by hand. Cubic and Patch
 * return a fresh object on every call, so a fact that edits or translates one never affects
 * another. Near checks a scalar, or each coordinate of a point, within an absolute tolerance of
 * 1e-9 unless a looser one is passed. Most facts follow one pattern: create, assert validity or a
 * count, evaluate at a chosen parameter, edit, then evaluate again to see the edit took effect.
 */
using System;
using System.IO;
using MIROZO.OpenNURBS;
using Xunit;

namespace OpenNURBS.Tests
{
    public class CurvesSurfacesTests
    {
        /// <summary>
        /// Builds a 3-D non-rational cubic (order 4) with exactly 4 CVs, so it is a single Bezier
        /// span. The CVs zig-zag as (0,0,0),(1,1,0),(2,0,0),(3,1,0), and the clamped uniform knots
        /// give 6 knots and the domain [0,1].
        /// </summary>
        static OnNurbsCurve Cubic()
        {
            var c = OnNurbsCurve.New(3, false, 4, 4);
            for (int i = 0; i < 4; i++) c.SetCV(i, new On3dPoint(i, i % 2, 0));
            c.MakeClampedUniformKnotVector();
            return c;
        }

        /// <summary>
        /// Builds a patch that is linear in the first direction (order 2, x from 0 to 2) and
        /// quadratic in the second (order 3, y from 0 to 2), with the middle row lifted to z=1.
        /// Both knot vectors are made before the patch is returned.
        /// </summary>
        static OnNurbsSurface Patch()
        {
            var s = OnNurbsSurface.New(3, false, 2, 3, 2, 3);
            for (int i = 0; i < 2; i++) for (int j = 0; j < 3; j++) s.SetCV(i, j, new On3dPoint(2 * i, j, j == 1 ? 1 : 0));
            s.MakeClampedUniformKnotVector(0); s.MakeClampedUniformKnotVector(1);
            return s;
        }

        static void Near(double e, double a, double tol = 1e-9) => Assert.InRange(a, e - tol, e + tol);
        static void Near(double x, double y, double z, IOn3dPoint p, double tol = 1e-9) { Near(x, p.x, tol); Near(y, p.y, tol); Near(z, p.z, tol); }

        [Fact]
        public void NurbsCurveEvaluatesAndEdits()
        {
            var c = Cubic();
            Assert.True(c.IsValid());
            Assert.Equal(3, c.Degree());
            Assert.Equal(6, c.KnotCount());
            Near(1, c.Domain()[1]);
            // The Bernstein weights at 0.5 are 1/8, 3/8, 3/8, 1/8, so x = (3+6+3)/8 = 1.5 and y =
            // (3+1)/8 = 0.5.
            Near(1.5, 0.5, 0, c.PointAt(0.5));
            Assert.True(c.Evaluate2ndDerivative(0, out _, out var d1, out var d2));
            // At t=0 the first derivative is 3(P1-P0) = (3,3,0) and the second derivative is
            // 6(P0-2P1+P2) = (0,-12,0).
            Near(3, d1.X); Near(3, d1.Y); Near(-12, d2.Y);
            // Inserting 0.5 twice adds two CVs, taking the count from 4 to 6 without changing the
            // shape.
            Assert.True(c.InsertKnot(0.5, 2));
            Assert.Equal(6, c.CVCount());
            Assert.True(c.IncreaseDegree(4));
            Assert.Equal(4, c.Degree());
            // Neither knot insertion nor degree elevation moves the curve, so the midpoint still
            // matches the value from before the edits.
            Near(1.5, 0.5, 0, c.PointAt(0.5));
            Assert.True(c.Translate(new On3dVector(0, 0, 2)));
            // The end CV (3,1,0) is shifted by (0,0,2).
            Near(3, 1, 2, c.PointAtEnd());
        }

        [Fact]
        public void RationalCurveIsExactCircle()
        {
            var c = OnNurbsCurve.New(3, true, 3, 3);
            c.SetCV(0, new On3dPoint(1, 0, 0)); c.SetCV(1, new On3dPoint(1, 1, 0)); c.SetCV(2, new On3dPoint(0, 1, 0));
            // With end weights 1 and a middle weight of sqrt(0.5), the quadratic traces the unit
            // quarter circle exactly. That is why the radius is checked to 1e-12 at nine
            // parameters.
            c.SetWeight(1, Math.Sqrt(0.5));
            c.MakeClampedUniformKnotVector();
            for (double t = 0; t <= 1; t += 0.125) { var p = c.PointAt(t); Near(1, Math.Sqrt(p.x * p.x + p.y * p.y), 1e-12); }
            double len = 0;
            Assert.True(c.GetLength(ref len));
            // The length is a quarter of 2π.
            Near(Math.PI / 2, len, 1e-8);
            Assert.True(c.IsArc());
        }

        [Fact]
        public void BezierAndPolynomialForms()
        {
            var b = new OnBezierCurve(3, false, 3);
            b.SetCV(0, new On3dPoint(0, 0, 0)); b.SetCV(1, new On3dPoint(1, 2, 0)); b.SetCV(2, new On3dPoint(2, 0, 0));
            // At the midpoint of the quadratic the weights are 1/4, 1/2, 1/4, which give (1,
            // 2·1/2, 0).
            Near(1, 1, 0, b.PointAt(0.5));
            Near(1, 1, 0, OnNurbsCurve.New(b).PointAt(0.5));
            // Converting to polynomial form and back restores the original middle CV.
            var back = new OnBezierCurve(new OnPolynomialCurve(b));
            var p = new On3dPoint();
            Assert.True(back.GetCV(1, ref p));
            Near(1, 2, 0, p);
            Assert.True(b.Reverse());
            // After Reverse the CVs run (2,0),(1,2),(0,0). At 0.75 the weights 1/16, 6/16, 9/16
            // give x = 0.5 and y = 0.75.
            Near(0.5, 0.75, 0, b.PointAt(0.75));
        }

        [Fact]
        public void LineAndPolyCurves()
        {
            var line = new OnLineCurve(new On3dPoint(0, 0, 0), new On3dPoint(3, 4, 0));
            double len = 0, t = 0;
            Assert.True(line.GetLength(ref len)); Near(5, len);
            // The closest point to (3,4,7) is the end of the line, and t=5 there shows the line's
            // domain runs from 0 to its length.
            Assert.True(line.GetClosestPoint(new On3dPoint(3, 4, 7), ref t)); Near(5, t);
            Assert.Equal(1, line.NurbsCurve().Degree());
            var poly = new OnPolyCurve();
            Assert.True(poly.Append(line));
            // The second segment starts where the first ends. Its length of 2 extends the
            // polycurve domain to [5,7].
            Assert.True(poly.Append(new OnLineCurve(new On3dPoint(3, 4, 0), new On3dPoint(3, 4, 2))));
            Assert.Equal(2, poly.Count());
            Near(7, poly.Domain()[1]);
            // Parameter 6 falls in segment index 1, halfway up the vertical segment.
            Near(3, 4, 1, poly.PointAt(6));
            Assert.Equal(1, poly.SegmentIndex(6));
            Assert.True(poly.GetLength(ref len)); Near(7, len);
            var w = new StringWriter(); var log = new OnTextLog(w); poly.Dump(ref log);
            // Dump numbers segments from 1, so index 1 prints as Segment 2.
            Assert.Contains("Segment 2: domain = [5, 7]", w.ToString()); Assert.Contains("end = (3, 4, 2)", w.ToString());
            OnCurve left = null, right = null;
            Assert.True(poly.Split(2.5, ref left, ref right));
            // Splitting at 2.5 cuts the first line halfway. The left piece therefore ends at
            // (1.5,2,0), and the right piece keeps 2.5 + 2 = 4.5 of length.
            Near(1.5, 2, 0, left.PointAtEnd());
            Assert.True(right.GetLength(ref len)); Near(4.5, len);
            var n = poly.NurbsCurve();
            // The degree-1 NURBS form shares the corner CV between the two segments, giving the
            // CVs start, corner and end.
            Assert.Equal(3, n.CVCount());
            Near(3, 4, 1, n.PointAt(6));
        }

        [Fact]
        public void ArcArcCurveAndPolylineCurve_EvaluateMeasureAndConvert()
        {
            var arc = new OnArc();
            Assert.True(arc.Create(new On3dPoint(1, 0, 0), 2, Math.PI / 2));
            // This is the center (1,0,0) plus radius 2 at angle π/2.
            Near(1, 2, 0, arc.PointAt(Math.PI / 2));
            Near(Math.PI, arc.Length());
            var nc = OnNurbsCurve.New();
            // A return of 2 rather than 1 goes with a NURBS form whose parameters differ from the
            // arc's angle. That is why only the endpoint is compared.
            Assert.Equal(2, arc.GetNurbForm(ref nc));
            Near(1, 2, 0, nc.PointAtEnd());
            var ac = new OnArcCurve();
            Assert.True(ac.Arc.Create(new On3dPoint(1, 0, 0), 2, Math.PI / 2));
            // The expected point is the center plus radius 2 at angle π/4, the midpoint of the
            // quarter arc, built by calling Create on the Arc member directly.
            Near(1 + Math.Sqrt(2), Math.Sqrt(2), 0, ac.PointAt(Math.PI));
            double len = 0;
            Assert.True(ac.GetLength(ref len)); Near(Math.PI, len, 1e-6);
            Near(1, 2, 0, ac.NurbsCurve().PointAtEnd());
            var pc = new OnPolylineCurve();
            var pl = new OnPolyline();
            Assert.True(pl.CreateInscribedPolygon(new OnCircle(new OnPlane(), 1), 4));
            pc.m_pline = pl;
            // Parameter 0.5 lands midway between the first two polyline vertices, and PointAt(1)
            // below returns the second vertex, (0,1,0).
            Near(0.5, 0.5, 0, pc.PointAt(0.5));
            Assert.True(pc.GetLength(ref len)); Near(4 * Math.Sqrt(2), len);
            Near(0, 1, 0, pc.NurbsCurve().PointAt(1));
        }

        [Fact]
        public void NurbsSurfaceEvaluatesIsoCurvesAndTransforms()
        {
            var s = Patch();
            Assert.True(s.IsValid());
            // The first direction is linear, so x=1; the quadratic in v gives y=1 and z=0.5 at its
            // middle.
            Near(1, 1, 0.5, s.PointAt(0.5, 0.5));
            Assert.True(s.Evaluate1stDerivative(0.5, 0.5, out _, out var du, out var dv));
            // du = (2,0,0) because x spans 0 to 2 over [0,1]. dz/dv is zero at the crest of the z
            // profile.
            Near(2, du.X); Near(0, dv.Z);
            // dv there is (0,2,0), so du × dv points along +z.
            var n = s.NormalAt(0.5, 0.5); Near(0, n.x); Near(1, n.z);
            // Direction 0 lets the first parameter vary while the second is held at 0.5, so the
            // iso curve ends on the u=1 edge.
            var iso = s.IsoCurve(0, 0.5);
            Near(2, 1, 0.5, iso.PointAtEnd());
            Assert.True(s.Translate(new On3dVector(1, 0, 0)));
            Near(2, 1, 0.5, s.PointAt(0.5, 0.5));
            var b = new OnBezierSurface(3, 0, 2, 3);
            for (int i = 0; i < 2; i++) for (int j = 0; j < 3; j++) b.SetCV(i, j, new On3dPoint(i, j, i * j));
            // After Transpose, parameter (1,1) is the corner i=1, j=2 of the original net,
            // (1,2,2). Reversing the first direction then moves it to the original j=0 corner,
            // (1,0,0).
            Assert.True(b.Transpose());
            Near(1, 2, 2, b.PointAt(1, 1));
            Assert.True(b.Reverse(0));
            Near(1, 0, 0, b.PointAt(1, 1));
        }

        [Fact]
        public void PlaneRevolutionSumOffsetAndProxySurfaces()
        {
            var plane = new OnPlaneSurface(new OnPlane());
            // With the last argument true, the parameters follow the new extents, so (2, 0.5)
            // evaluates to the point (2, 0.5, 0).
            Assert.True(plane.SetExtents(0, new OnInterval(0, 4), true));
            Near(2, 0.5, 0, plane.PointAt(2, 0.5));
            Near(4, 1, 0, plane.NurbsSurface().PointAt(4, 1));
            var sum = OnSumSurface.New();
            Assert.True(sum.Create(Cubic(), new On3dVector(0, 0, 5)));
            // The sum surface adds the curve point at u to the vector scaled along v, so z equals
            // the second parameter. Parameter (0.5, 2.5) gives the curve midpoint raised by 2.5.
            Near(1.5, 0.5, 2.5, sum.PointAt(0.5, 2.5));
            Near(1.5, 0.5, 2.5, sum.NurbsSurface().PointAt(0.5, 2.5));
            // The plane is offset by 2 along its +z normal, with tolerance 0.001.
            var off = plane.Offset(2, 0.001);
            Near(2, 0.5, 2, off.PointAt(2, 0.5));
            var cyl = new OnCylinder(new OnCircle(new OnPlane(), 1), 3);
            var rev = cyl.RevSurfaceForm();
            Near(3, rev.m_curve.PointAtEnd().z);
            // The revolved profile sits at radius 1, so angle π/2 and height 1.5 give (0,1,1.5).
            Near(0, 1, 1.5, rev.PointAt(Math.PI / 2, 1.5));
            Near(0, 1, 1.5, rev.NurbsSurface().PointAt(Math.PI / 2, 1.5));
            Near(0, 1, 1.5, OnUtil.ON_BrepCylinder(cyl, false, false).Face(0).PointAt(Math.PI / 2, 1.5));   // a face is a surface proxy
        }

        [Fact]
        public void RevolutionAndSumSurfacesAreValidOnlyWithTheirCurves()
        {
            // Freshly created revolution and sum surfaces are invalid; only after Create or
            // RevSurfaceForm do they pass IsValid.
            Assert.False(OnRevSurface.New().IsValid());
            Assert.False(OnSumSurface.New().IsValid());
            var sum = OnSumSurface.New();
            Assert.True(sum.Create(Cubic(), new On3dVector(0, 0, 5)) && sum.IsValid());
            Assert.True(new OnCylinder(new OnCircle(new OnPlane(), 1), 3).RevSurfaceForm().IsValid());
        }

        [Fact]
        public void VolumeMassProperties_WithNoBasePointUsesTheSurfacesOwn()
        {
            var mp = new OnMassProperties();
            Assert.True(new OnSphere(new On3dPoint(1, 2, 3), 2).RevSurfaceForm().VolumeMassProperties(ref mp));
            // For a radius-2 sphere the volume is 4/3·π·8 = 32π/3. With no base point given, the
            // centroid still comes out at the center.
            Near(32 * Math.PI / 3, mp.Volume());
            Near(1, 2, 3, mp.Centroid());
        }

        [Fact]
        public void OffsetSurface_OfAPlaneLiesAlongTheNormal()
        {
            var plane = new OnPlaneSurface(new OnPlane(new On3dPoint(0, 0, 3), new On3dVector(0, 0, 1)));
            var off = new OnOffsetSurface();
            Assert.True(off.SetBaseSurface(plane));
            // A single offset point in the middle sets a distance of 1 that holds at (0.25,0.5) as
            // well, lifting the z=3 plane to 4 there.
            Assert.True(off.OffsetFunction().SetOffsetPoint(0.5, 0.5, 1));
            Near(0.25, 0.5, 4, off.PointAt(0.25, 0.5));
            var big = new OnPlaneSurface(new OnPlane(new On3dPoint(0, 0, 1), new On3dVector(0, 0, 1)));
            Assert.True(big.SetExtents(0, new OnInterval(0, 10), true) && big.SetExtents(1, new OnInterval(0, 10), true));
            var bump = new OnOffsetSurface();
            // With the fourth argument, the offset at (5,5) is 2, giving z=3. At (7,5), two units
            // away, the surface is back on the base plane at z=1.
            Assert.True(bump.SetBaseSurface(big) && bump.OffsetFunction().SetOffsetPoint(5, 5, 2, 1));
            Near(5, 5, 3, bump.PointAt(5, 5));
            Near(7, 5, 1, bump.PointAt(7, 5));
        }

        [Fact]
        public void CurveAndSurfaceRoundTripThrough3dm()
        {
            // A NURBS curve and surface are written to a temporary .3dm file as version 4 and read
            // back. They return in append order, so index 0 is the curve.
            string path = Path.Combine(Path.GetTempPath(), "w11_curves.3dm");
            var model = new OnXModel();
            foreach (OnObject g in new OnObject[] { Cubic(), Patch() })
                model.m_object_table.Append(new OnXModel_Object { m_object = g, m_attributes = new On3dmObjectAttributes() });
            OnFileHandle fp = OnUtil.OpenFile(path, "wb");
            Assert.True(model.Write(new OnBinaryFile(IOn.archive_mode.write3dm, fp), 4));
            OnUtil.CloseFile(fp);
            var back = new OnXModel();
            fp = OnUtil.OpenFile(path, "rb");
            OnBinaryArchive archive = new OnBinaryFile(IOn.archive_mode.read3dm, fp);
            Assert.True(back.Read(ref archive));
            OnUtil.CloseFile(fp);
            Assert.Equal(2, back.m_object_table.Count());
            // ConstCast turns each read OnObject back into its concrete type, and the values match
            // the evaluations made before writing.
            Near(1.5, 0.5, 0, OnNurbsCurve.ConstCast(back.m_object_table[0].m_object).PointAt(0.5), 1e-9);
            Near(1, 1, 0.5, OnNurbsSurface.ConstCast(back.m_object_table[1].m_object).PointAt(0.5, 0.5), 1e-9);
        }

        [Fact]
        public void CollapseSideWithoutPointUsesSideStart()
        {
            var s = OnUtil.ON_NurbsSurfaceQuadrilateral(new On3dPoint(0, 0, 0), new On3dPoint(2, 0, 0), new On3dPoint(2, 3, 0), new On3dPoint(0, 3, 1));
            // The surface runs through the corners (0,0,0), (2,0,0), (2,3,0) and (0,3,1). After
            // collapsing side 0 with no point given, (1,0) evaluates to (0,0,0), the first of
            // those corners.
            Assert.True(s.CollapseSide(0));
            Near(0, 0, 0, s.PointAt(1, 0));
        }

        [Fact]
        public void InvalidInputsAreRejected()
        {
            var c = OnNurbsCurve.New();
            // Order 1 is rejected, and so is a CV count (3) below the order (4).
            Assert.False(c.Create(3, false, 1, 4));
            Assert.False(c.Create(3, false, 4, 3));
            var k = Cubic();
            // The knots start as 0,0,0,1,1,1. Setting index 4 to 0.5 makes them decrease, which
            // fails validation.
            k.SetKnot(4, 0.5);
            Assert.False(k.IsValid());
            var good = Cubic();
            // Parameter 2 lies outside the domain [0,1], and splitting at the domain end 1 also
            // fails.
            Assert.False(good.InsertKnot(2, 1));
            OnCurve l = null, r = null;
            Assert.False(good.Split(1, ref l, ref r));
            var dot = new OnLineCurve(new On3dPoint(1, 1, 1), new On3dPoint(1, 1, 1));
            double len = -1;
            Assert.False(dot.IsValid());
            // A zero-length line is invalid, yet GetLength still succeeds and overwrites -1 with
            // 0.
            Assert.True(dot.GetLength(ref len)); Near(0, len);
            Assert.False(dot.IsClosed());
        }
    }
}
