/*
 * Checks the wrapper's value types and geometry primitives against hand-worked numbers: points,
 * vectors, intervals, transforms, planes, conics, solids, boxes, convex hulls, Breps, matrices and
 * colors. Floating-point results go through Near, which allows an absolute error of 1e-9.
 * Degenerate input such as zero vectors, collinear points and singular matrices must give false or
 * 0 rather than a result. Read-only views are made with WrapNativePointer over a live value. They
 * must compare and multiply like writable values but throw ConstException on compound assignment.
 */
using System;
using MIROZO.OpenNURBS;
using Xunit;

namespace OpenNURBS.Tests
{
    public class ValueGeometryTests
    {
        /// <summary>
        /// This is an absolute tolerance, which suits the small coordinates used throughout.
        /// </summary>
        const double Tol = 1e-9;
        static void Near(double expected, double actual) => Assert.InRange(actual, expected - Tol, expected + Tol);
        /// <summary>
        /// Checks each coordinate of a point separately against the expected value.
        /// </summary>
        static void Near(double x, double y, double z, IOn3dPoint p) { Near(x, p.x); Near(y, p.y); Near(z, p.z); }

        [Fact]
        public void PointsVectorsAndIntervals()
        {
            var p = new On3dPoint(1, 2, 2);
            // sqrt(1 + 4 + 4) = 3.
            Near(3, p.DistanceTo(new On3dPoint(0, 0, 0)));
            var v = new On3dVector(3, 0, 4);
            // A 3-4-5 vector has length 5, so after Unitize its components are 0.6 and 0.8.
            Near(5, v.Length());
            Assert.True(v.Unitize());
            Near(0.6, v.x); Near(0.8, v.z);
            // Between two vectors, * is the dot product: 1 + 1 + 1 = 3.
            Near(3, new On3dVector(1, 1, 1) * new On3dVector(1, 1, 1));
            // IsParallelTo returns 1 for the same direction and -1 for opposite directions. The
            // tolerance is one degree, given in radians.
            Assert.Equal(1, new On3dVector(1, 0, 0).IsParallelTo(new On3dVector(2, 0, 0), Math.PI / 180));
            Assert.Equal(-1, new On3dVector(1, 0, 0).IsParallelTo(new On3dVector(-2, 0, 0), Math.PI / 180));
            Assert.True(new On3dVector(1, 0, 0).IsPerpendicularTo(new On3dVector(0, 0, 3), Math.PI / 180));
            // The x values tie, so y decides (2 < 3) even though the first point's z is larger.
            Assert.True(new On3dPoint(1, 2, 3) < new On3dPoint(1, 3, 0));

            var i = new OnInterval(2, 6);
            // On [2, 6], parameter 0.5 is 2 + 0.5 * 4 = 4, and value 3 normalizes to (3 - 2) / 4 =
            // 0.25.
            Near(4, i.ParameterAt(0.5));
            Near(0.25, i.NormalizedParameterAt(3));
            // Intersection changes i in place to [4, 6]. Union then gives [-1, 6], spanning the
            // gap to the disjoint [-1, 0].
            Assert.True(i.Intersection(new OnInterval(4, 10)));
            Near(4, i.Min()); Near(6, i.Max());
            Assert.True(i.Union(new OnInterval(-1, 0)));
            Near(-1, i.Min()); Near(6, i.Max());
        }

        [Fact]
        public void DegenerateVectorsAndIntervals()
        {
            var z = new On3dVector(0, 0, 0);
            Assert.False(z.Unitize());
            Assert.True(z.IsZero());
            // A zero vector counts as parallel to nothing and gives 0.
            Assert.Equal(0, z.IsParallelTo(new On3dVector(1, 0, 0), 0.1));
            Assert.False(new OnInterval().IsValid());
            var i = new OnInterval(0, 1);
            // Intersecting disjoint intervals returns false and leaves i as the empty set.
            Assert.False(i.Intersection(new OnInterval(2, 3)));
            Assert.True(i.IsEmptySet());
            // (5, 1) is decreasing, and MakeIncreasing swaps the ends so the minimum becomes 1.
            var d = new OnInterval(5, 1);
            Assert.True(d.IsDecreasing());
            Assert.True(d.MakeIncreasing());
            Near(1, d.Min());
        }

        [Fact]
        public void Transforms()
        {
            var r = new OnXform();
            // This is a quarter turn about the z axis through (1,0,0). The point (2,0,0) lies at
            // offset (1,0,0) from the centre, which turns to (0,1,0), giving (1,1,0).
            r.Rotation(Math.PI / 2, new On3dVector(0, 0, 1), new On3dPoint(1, 0, 0));
            var p = new On3dPoint(2, 0, 0);
            p.Transform(r);
            Near(1, 1, 0, p);
            var inv = new OnXform();
            inv.Rotation(Math.PI / 2, new On3dVector(0, 0, 1), new On3dPoint(1, 0, 0));
            Assert.True(inv.Invert());
            p.Transform(inv);
            Near(2, 0, 0, p);

            var m = new OnXform();
            // The mirror plane is z = 1, given with a normal that is not unit length. z = 3 maps
            // to 2 * 1 - 3 = -1, and a reflection has determinant -1.
            m.Mirror(new On3dPoint(0, 0, 1), new On3dVector(0, 0, 2));
            var q = new On3dPoint(1, 2, 3);
            q.Transform(m);
            Near(1, 2, -1, q);
            Near(-1, m.Determinant());

            var s = new OnXform();
            // Scaling by 2 about (1,1,1) sends 0 to 1 + 2 * (0 - 1) = -1 and keeps 1 at 1.
            s.Scale(new On3dPoint(1, 1, 1), 2);
            var box = new OnBoundingBox(new On3dPoint(0, 0, 0), new On3dPoint(1, 1, 1));
            Assert.True(box.Transform(s));
            Near(-1, -1, -1, box.Min()); Near(1, 1, 1, box.Max());

            var plane = new OnPlane();
            var t = new OnXform();
            t.Translation(0, 0, 5);
            Assert.True(plane.Transform(t));
            // The default plane moved up 5 lies at z = 5, so a point at z = 10 is 5 away.
            Near(5, plane.DistanceTo(new On3dPoint(3, 4, 10)));

            var cb = new OnXform();
            // Coordinates taken in the plane at z = 1 become coordinates in the default plane, so
            // height 3 above it becomes z = 4.
            Assert.True(cb.ChangeBasis(new OnPlane(new On3dPoint(0, 0, 1), new On3dVector(0, 0, 1)), new OnPlane()));
            var c = new On3dPoint(1, 2, 3);
            c.Transform(cb);
            Near(1, 2, 4, c);
        }

        [Fact]
        public void SingularTransformDoesNotInvert()
        {
            var x = new OnXform();
            // Projecting onto a plane flattens one direction, so the determinant is 0, the inverse
            // fails and the 4 x 4 rank drops to 3.
            x.PlanarProjection(new OnPlane());
            Near(0, x.Determinant());
            Assert.False(x.Invert());
            Assert.Equal(3, x.Rank());
        }

        [Fact]
        public void PlanesAndConics()
        {
            // These three points span the plane z = 1. The point (5,5,3) is 2 above it, and its
            // foot is (5,5,1).
            var plane = new OnPlane(new On3dPoint(0, 0, 1), new On3dPoint(1, 0, 1), new On3dPoint(0, 1, 1));
            Assert.True(plane.IsValid());
            Near(2, plane.DistanceTo(new On3dPoint(5, 5, 3)));
            Near(5, 5, 1, plane.ClosestPointTo(new On3dPoint(5, 5, 3)));

            // These three points lie on the unit circle about the origin, so the circumference is
            // 2π and the tangent at angle 0, at (1,0,0), is perpendicular to x.
            var c = new OnCircle(new On3dPoint(1, 0, 0), new On3dPoint(0, 1, 0), new On3dPoint(-1, 0, 0));
            Assert.True(c.IsValid());
            Near(2 * Math.PI, c.Circumference());
            Near(0, 0, 0, c.Center());
            var t = c.TangentAt(0);
            Near(0, t * new On3dVector(1, 0, 0));

            var nc = OnNurbsCurve.New();
            Assert.Equal(2, c.GetNurbForm(ref nc));
            double t3 = 0;
            // The NURBS parameter for π/3 differs from the angle itself, and both must give the
            // same point.
            Assert.True(c.GetNurbFormParameterFromRadian(Math.PI / 3, ref t3));
            var q = c.PointAt(Math.PI / 3);
            Near(q.x, q.y, q.z, nc.PointAt(t3));

            var e = new OnEllipse(new OnPlane(), 2, 1);
            Assert.True(e.IsValid());
            // With radii 2 and 1, angle π/2 reaches the end of the second axis at (0,1,0).
            Near(0, 1, 0, e.PointAt(Math.PI / 2));
        }

        [Fact]
        public void CollinearPointsMakeNoCircleOrPlane()
        {
            var c = new OnCircle();
            Assert.False(c.Create(new On3dPoint(0, 0, 0), new On3dPoint(1, 0, 0), new On3dPoint(2, 0, 0)));
            var p = new OnPlane();
            Assert.False(p.CreateFromPoints(new On3dPoint(0, 0, 0), new On3dPoint(1, 1, 1), new On3dPoint(2, 2, 2)));
            // A circle with radius 0 is invalid.
            Assert.False(new OnCircle(new On3dPoint(0, 0, 0), 0).IsValid());
        }

        [Fact]
        public void ReadOnlyValues_CompareAndMultiplyLikeWritableOnes()
        {
            // Read-only views of values that stay alive until their last use on the right.
            On2dPoint p2 = new On2dPoint(1, 2), p = On2dPoint.WrapNativePointer(p2.InternalPointer, true, false);
            // The dot product (1,2)·(1,2) = 5.
            Assert.True(p == new On2dPoint(1, 2) && p < new On2dPoint(1, 3)); Near(5, p * p2);
            var x = (On3dVector)On3dVector.UnitVector(0);
            // UnitVector(0) is (1,0,0). Its dot product with (3,1,0) is 3.
            Assert.True(x == new On3dVector(1, 0, 0) && x < new On3dVector(2, 0, 0)); Near(3, x * new On3dVector(3, 1, 0));
            On4dPoint q4 = new On4dPoint(1, 2, 3, 1), q = On4dPoint.WrapNativePointer(q4.InternalPointer, true, false);
            // All four coordinates are multiplied: 1 + 4 + 9 + 1 = 15.
            Assert.True(q == new On4dPoint(1, 2, 3, 1)); Near(15, q * q4);
            On2fPoint f2 = new On2fPoint(1, 2), f = On2fPoint.WrapNativePointer(f2.InternalPointer, true, false);
            Assert.True(f == new On2fPoint(1, 2) && f < new On2fPoint(1, 3)); Near(5, f * f2);
            var mp = new OnMeshParameters();
            Assert.True(OnMeshParameters.WrapNativePointer(mp.InternalPointer, true, false) == mp);
            var dm = new OnDisplayMaterialRef();
            var m = OnDisplayMaterialRef.WrapNativePointer(dm.InternalPointer, true, false);
            // Two default display material refs compare equal, so < is false and <= holds.
            Assert.True(m == new OnDisplayMaterialRef() && !(m < new OnDisplayMaterialRef()) && m <= dm);
        }

        [Fact]
        public void ReadOnlyValues_RefuseCompoundAssignment()
        {
            // Each compound operator is called through its static method on a read-only view. The
            // views from UnitVector, cast below, are refused too.
            Assert.Throws<ConstException>(() => On2dPoint.op_AdditionAssignment(On2dPoint.WrapNativePointer(new On2dPoint(1, 2).InternalPointer, true, false), new On2dVector(1, 1)));
            Assert.Throws<ConstException>(() => On3dPoint.op_MultiplicationAssignment(On3dPoint.WrapNativePointer(new On3dPoint(1, 2, 3).InternalPointer, true, false), 2));
            Assert.Throws<ConstException>(() => On4dPoint.op_DivisionAssignment(On4dPoint.WrapNativePointer(new On4dPoint(1, 2, 3, 1).InternalPointer, true, false), 2));
            Assert.Throws<ConstException>(() => On2fPoint.op_MultiplicationAssignment(On2fPoint.WrapNativePointer(new On2fPoint(1, 2).InternalPointer, true, false), 2));
            Assert.Throws<ConstException>(() => On3fPoint.op_MultiplicationAssignment(On3fPoint.WrapNativePointer(new On3fPoint(1, 2, 3).InternalPointer, true, false), 2));
            Assert.Throws<ConstException>(() => On4fPoint.op_MultiplicationAssignment(On4fPoint.WrapNativePointer(new On4fPoint(1, 2, 3, 1).InternalPointer, true, false), 2));
            Assert.Throws<ConstException>(() => On2dVector.op_MultiplicationAssignment((On2dVector)On2dVector.UnitVector(0), 2));
            Assert.Throws<ConstException>(() => On3dVector.op_SubtractionAssignment((On3dVector)On3dVector.UnitVector(0), new On3dVector(1, 0, 0)));
            Assert.Throws<ConstException>(() => On2fVector.op_MultiplicationAssignment(On2fVector.WrapNativePointer(new On2fVector(1, 2).InternalPointer, true, false), 2));
            Assert.Throws<ConstException>(() => On3fVector.op_MultiplicationAssignment((On3fVector)On3fVector.UnitVector(0), 2));
            Assert.Throws<ConstException>(() => OnSum.op_AdditionAssignment(OnSum.WrapNativePointer(new OnSum().InternalPointer, true, false), 1));
        }

        [Fact]
        public void SolidsAndBoxes()
        {
            var s = new OnSphere(new On3dPoint(1, 1, 1), 2);
            // With centre (1,1,1) and radius 2, the top is at z = 3, and the point nearest to one
            // far below is the bottom at z = -1.
            Near(1, 1, 3, s.NorthPole());
            Near(1, 1, -1, s.ClosestPointTo(new On3dPoint(1, 1, -5)));
            Near(1, s.NormalAt(0, 0).x);

            var cyl = new OnCylinder(new OnCircle(new OnPlane(), 1), 3);
            Assert.True(cyl.IsFinite());
            Near(3, cyl.GetHeight());
            // Angle 0 on the unit base circle is (1,0), and height 2 lifts it to (1,0,2).
            Near(1, 0, 2, cyl.PointAt(0, 2));

            var cone = new OnCone(new OnPlane(), 2, 1);
            Near(0, 0, 2, cone.BasePoint());
            // With height 2 and radius 1, the half-angle is atan(1 / 2).
            Near(Math.Atan(0.5), cone.AngleInRadians());

            var box = new OnBox(new OnBoundingBox(new On3dPoint(0, 0, 0), new On3dPoint(1, 2, 3)));
            // A 1 x 2 x 3 box has volume 6 and its centre at the midpoint.
            Near(6, box.Volume());
            Near(0.5, 1, 1.5, box.Center());

            var a = new OnBoundingBox(new On3dPoint(0, 0, 0), new On3dPoint(1, 1, 1));
            var b = new OnBoundingBox(new On3dPoint(2, 2, 2), new On3dPoint(3, 3, 3));
            Assert.True(a.IsDisjoint(b));
            // The nearest corners are (1,1,1) and (2,2,2), which are sqrt(3) apart.
            Near(Math.Sqrt(3), a.MinimumDistanceTo(b));
            // After Union, a spans [0,3] on each axis, so it contains b and its (1,1,1) corner is
            // (3,3,3).
            Assert.True(a.Union(b));
            Assert.True(a.Includes(b, false));
            Near(3, 3, 3, a.Corner(1, 1, 1));
            Assert.True(a.Intersection(new OnLine(new On3dPoint(-1, 1, 1), new On3dPoint(0, 1, 1))));
            Assert.False(a.Intersection(new OnLine(new On3dPoint(-1, 5, 1), new On3dPoint(0, 5, 1))));
        }

        [Fact]
        public void BoundingBox_GivesItsEightCorners()
        {
            var corners = new On3dPointArray();
            Assert.True(new OnBoundingBox(new On3dPoint(0, 0, 0), new On3dPoint(1, 2, 3)).GetCorners(ref corners));
            Assert.Equal(8, corners.Count());
            // Bit 2 of the corner index picks max x, bit 1 max y and bit 0 max z. For example,
            // index 5 (binary 101) is (1,0,3).
            for (int i = 0; i < 8; i++) Near(i >> 2, 2 * ((i >> 1) & 1), 3 * (i & 1), new On3dPoint(corners[i].X, corners[i].Y, corners[i].Z));
            Assert.True(new OnBox(new OnBoundingBox(new On3dPoint(1, 2, 3), new On3dPoint(4, 6, 8))).GetCorners(out ArrayOn3dPoint bc));
            // OnBox lists its corners in the same order, so index 1 is the min corner with max z,
            // and the last is the max corner.
            Near(1, 2, 8, new On3dPoint(bc[1].X, bc[1].Y, bc[1].Z)); Near(4, 6, 8, bc.Last());
        }

        [Fact]
        public void ConvexHull_OfABoxsCornersIsItsFaces()
        {
            var corners = new On3dPointArray();
            new OnBoundingBox(new On3dPoint(0, 0, 0), new On3dPoint(1, 2, 3)).GetCorners(ref corners);
            var hull = new ArrayOnPlaneEquation();
            // Six plane equations are returned, one per face of the box.
            Assert.Equal(6, OnUtil.ON_Get3dConvexHull(corners, ref hull));
            Assert.Equal(6, hull.Count());
            for (int h = 0; h < 6; h++)
            {
                var e = hull[h];
                int onPlane = 0;
                for (int i = 0; i < 8; i++)
                {
                    double v = e.N.X * corners[i].X + e.N.Y * corners[i].Y + e.N.Z * corners[i].Z + e.D;
                    // Every corner gives N·p + D ≤ 0, so each normal points outward. Exactly four
                    // corners lie on each face.
                    Assert.True(v <= Tol);
                    if (v >= -Tol) onPlane++;
                }
                Assert.Equal(4, onPlane);
            }
        }

        [Fact]
        public void RevolutionFormsAndBreps()
        {
            var rev = new OnSphere(new On3dPoint(0, 0, 0), 2).RevSurfaceForm();
            Near(0, 0, 2, rev.PointAt(0, Math.PI / 2));
            var torus = new OnTorus(new OnPlane(), 3, 1);
            // With major radius 3 and minor radius 1, turning a quarter turn at v = 0 reaches
            // (0,4,0).
            Near(0, 4, 0, torus.RevSurfaceForm().PointAt(Math.PI / 2, 0));
            var tn = OnNurbsSurface.New();
            Assert.True(torus.GetNurbForm(ref tn) > 0);
            // (2,0,0) lies at distance 3 - 1 from the axis, on the inner equator.
            Near(2, 0, 0, tn.PointAt(tn.Domain(0)[0], tn.Domain(1)[1] / 2));
            var cyl = new OnCylinder(new OnCircle(new OnPlane(), 1), 2);
            // With both caps the cylinder is closed and solid. Without caps it is open.
            Assert.True(OnUtil.ON_BrepCylinder(cyl, true, true).IsSolid());
            Assert.False(OnUtil.ON_BrepCylinder(cyl, false, false).IsSolid());
            Assert.True(OnUtil.ON_BrepCone(new OnCone(new OnPlane(), 2, 1), true).IsSolid());
            Assert.True(OnUtil.ON_BrepSphere(new OnSphere(new On3dPoint(), 1)).IsValidTopology());
            var nc = OnNurbsCurve.New();
            Assert.Equal(2, new OnCircle(new OnPlane(), 2).GetNurbForm(ref nc));
            Assert.True(OnUtil.ON_BrepTrimmedPlane(new OnPlane(), nc).IsValidTopology());
        }

        [Fact]
        public void Matrices()
        {
            var m = new OnMatrix(2, 2);
            // SetDiagonal(2) gives [[2,0],[0,2]], and RowOp adds row 1 to row 0, giving
            // [[2,2],[0,2]].
            m.SetDiagonal(2);
            m.RowOp(0, 1, 1);
            var inv = new OnMatrix(m);
            Assert.True(inv.Invert(0));
            var prod = new OnMatrix();
            Assert.True(prod.Multiply(m, inv));
            Near(1, prod[0, 0]); Near(0, prod[0, 1]); Near(1, prod[1, 1]);
            Assert.True(m.Transpose());
            Near(2, m[1, 0]);
            var u = new OnMatrix(2, 2);
            u.SetDiagonal(1);
            // u is [[1,2],[0,1]]. Back substitution on (5, 2) gives x1 = 2, then x0 = 5 - 2 * 2 =
            // 1.
            u.RowOp(0, 2, 1);
            Assert.True(u.BackSolve(1e-12, 1, 2, 1, new double[] { 5, 2 }, 1, out double[] x));
            Assert.Equal(new double[] { 1, 2 }, x);

            var sing = new OnMatrix(2, 2);
            sing.SetDiagonal(1);
            // Scaling row 1 by 0 makes the matrix singular, so Invert fails.
            sing.RowScale(1, 0);
            Assert.False(sing.Invert(1e-12));
            // Two 2 x 3 matrices cannot be multiplied because the inner sizes (3 and 2) differ.
            Assert.False(new OnMatrix(2, 3).Multiply(new OnMatrix(2, 3), new OnMatrix(2, 3)));
        }

        [Fact]
        public void Colors_ConvertToSystemDrawingColorsAndBack()
        {
            var red = new OnColor(255, 0, 0);
            // OnColor converts implicitly to System.Drawing.Color, and equality, ordering and text
            // must all match Color.Red.
            System.Drawing.Color k = System.Drawing.Color.Red, c = red;
            Assert.True(red.Equals(k) && red.CompareTo(k) == 0 && c.ToArgb() == k.ToArgb() && red.ToString() == k.ToString());
            OnLight light = new OnXModel_RenderLight().m_light;
            light.SetAmbient(red); light.SetDiffuse(red); light.SetSpecular(red);
            Assert.Equal(new[] { k.ToArgb(), k.ToArgb(), k.ToArgb() }, new[] { light.AmbientComponent.ToArgb(), light.DiffuseComponent.ToArgb(), light.SpecularComponent.ToArgb() });
            // A new render settings object has a mid-grey (160, 160, 160) bottom background.
            Assert.Equal(System.Drawing.Color.FromArgb(160, 160, 160).ToArgb(), new On3dmRenderSettings().m_background_bottom_color.ToArgb());
        }
    }
}
