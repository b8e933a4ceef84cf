/*
 * Tests for the brep wrapper. P, Line and Quad make cube corners, straight NURBS edges and
 * bilinear patches, and Box joins them by hand into a closed unit cube. The tests check part
 * counts, validity, manifold and solid status, topology walking, translation, flipping, meshing,
 * face deletion with compaction, a 3dm write and read, the log from an invalid brep, and null
 * results for indices out of range.
 */
using System;
using System.IO;
using MIROZO.OpenNURBS;
using Xunit;

namespace OpenNURBS.Tests
{
    public class BrepsTests
    {
        /// <summary>
        /// Bit 0 of i gives x, bit 1 gives y and bit 2 gives z, so i from 0 to 7 covers every cube
        /// corner; for example P(5) is (1,0,1).
        /// </summary>
        static On3dPoint P(int i) => new On3dPoint(i & 1, (i >> 1) & 1, i >> 2);

        static OnNurbsCurve Line(On3dPoint a, On3dPoint b, int dim)
        {
            // Order 2 with two control points is one degree-1 span, a straight segment from a to
            // b.
            OnNurbsCurve c = OnNurbsCurve.New(dim, false, 2, 2);
            c.SetCV(0, a);
            c.SetCV(1, b);
            // A knot step of 1 gives the line the domain [0,1].
            c.MakeClampedUniformKnotVector(1);
            return c;
        }

        /// <summary>Bilinear patch: (0,0) at a, (1,0) at b, (1,1) at c, (0,1) at d.</summary>
        static OnNurbsSurface Quad(On3dPoint a, On3dPoint b, On3dPoint c, On3dPoint d)
        {
            // A 3D patch of order 2 by 2 with a 2 by 2 control net, so it is degree 1 in both
            // directions and its domain is [0,1]x[0,1] after the knot calls.
            OnNurbsSurface s = OnNurbsSurface.New(3, false, 2, 2, 2, 2);
            s.SetCV(0, 0, a); s.SetCV(1, 0, b); s.SetCV(1, 1, c); s.SetCV(0, 1, d);
            s.MakeClampedUniformKnotVector(0, 1);
            s.MakeClampedUniformKnotVector(1, 1);
            return s;
        }

        /// <summary>The unit cube as ON_BrepBox builds it: 8 vertices, 12 line edges, 6 faces each with a 4-trim outer loop.</summary>
        static OnBrep Box()
        {
            var b = new OnBrep();
            // Vertex i is created at P(i), so vertex indices and corner indices match.
            for (int i = 0; i < 8; i++) b.NewVertex(P(i), 0);
            // Each pair is two corners that differ in one bit: edges 0 to 3 run along x, 4 to 7
            // along y and 8 to 11 along z. Every edge goes from its lower corner to its higher
            // corner.
            int[][] e = { new[] { 0, 1 }, new[] { 2, 3 }, new[] { 4, 5 }, new[] { 6, 7 }, new[] { 0, 2 }, new[] { 1, 3 }, new[] { 4, 6 }, new[] { 5, 7 }, new[] { 0, 4 }, new[] { 1, 5 }, new[] { 2, 6 }, new[] { 3, 7 } };
            foreach (int[] v in e)
            {
                OnBrepVertex v0 = b.Vertex(v[0]), v1 = b.Vertex(v[1]);
                // The edge curve runs from v[0] to v[1], in the same direction as the edge's own
                // vertex order.
                b.NewEdge(ref v0, ref v1, b.AddEdgeCurve(Line(P(v[0]), P(v[1]), 3)));
            }
            // The corner order sets each face's u and v directions. For the bottom face, 0 to 2 is
            // +y and 0 to 1 is +x, so the normal u x v is -z, which points out of the cube. The
            // same holds for the other faces, and SolidOrientation later returns 1.
            int[][] q = { new[] { 0, 2, 3, 1 }, new[] { 4, 5, 7, 6 }, new[] { 0, 1, 5, 4 }, new[] { 2, 6, 7, 3 }, new[] { 0, 4, 6, 2 }, new[] { 1, 3, 7, 5 } };
            // These are the parameter-space corners in the order that Quad places its control
            // points, so the four trims go round the unit square counterclockwise as an outer loop
            // needs.
            var uv = new[] { new On3dPoint(0, 0, 0), new On3dPoint(1, 0, 0), new On3dPoint(1, 1, 0), new On3dPoint(0, 1, 0) };
            foreach (int[] c in q)
            {
                OnBrepFace f = b.NewFace(b.AddSurface(Quad(P(c[0]), P(c[1]), P(c[2]), P(c[3]))));
                OnBrepLoop l = b.NewLoop(IOnBrepLoop.TYPE.outer, ref f);
                for (int k = 0; k < 4; k++)
                {
                    // Trim k runs from corner c[k] to c[k+1]. The matching edge is found whichever
                    // way round it was stored.
                    int a = c[k], z = c[(k + 1) % 4], ei = System.Array.FindIndex(e, x => x[0] == a && x[1] == z || x[0] == z && x[1] == a);
                    OnBrepEdge edge = b.Edge(ei);
                    // The reversal flag is true when the edge runs opposite to the trim. On the
                    // bottom face, trim 0 (0 to 2) matches edge {0,2}, but trim 3 (1 to 0) runs
                    // against edge {0,1}.
                    b.NewTrim(ref edge, e[ei][0] != a, ref l, b.AddTrimCurve(Line(uv[k], uv[(k + 1) % 4], 2)));
                }
            }
            // This call sets the trim types, such as mated, that BrepBoxIsSolid checks on trim 5.
            b.SetTolerancesBoxesAndFlags();
            return b;
        }

        [Fact]
        public void BrepFromSurface()
        {
            // Corners P0, P1, P3 and P2 make the unit square in the z=0 plane. Converting it gives
            // one face with four boundary edges.
            OnBrep b = Quad(P(0), P(1), P(3), P(2)).BrepForm();
            Assert.Equal(new[] { 1, 1, 4, 4, 4 }, new[] { b.Faces.Count(), b.Loops.Count(), b.Trims.Count(), b.Edges.Count(), b.Vertices.Count() });
            Assert.True(b.IsValid());
            Assert.True(b.IsSurface());
            Assert.False(b.IsSolid());
            Assert.True(b.IsManifold());
            Assert.Equal(IOnBrepTrim.TYPE.boundary, b.Trim(0).m_type);
            // The asserts expect the loop to start on the v=0 side (south) and to end on the u=0
            // side (west).
            Assert.Equal(IOnSurface.ISO.S_iso, b.Trim(0).Isoparametric);
            Assert.Equal(IOnSurface.ISO.W_iso, b.Trim(3).Isoparametric);
            Assert.Equal(1, b.Vertex(2).Point().x, 9);
        }

        [Fact]
        public void BrepBoxIsSolid()
        {
            OnBrep b = Box();
            var log = new StringWriter();
            // The validity report goes to a StringWriter, so any failure message contains it.
            Assert.True(b.IsValid(new OnTextLog(log)), log.ToString());
            Assert.Equal(new[] { 6, 6, 24, 12, 8 }, new[] { b.Faces.Count(), b.Loops.Count(), b.Trims.Count(), b.Edges.Count(), b.Vertices.Count() });
            // The starting values are the opposite of the expected ones, so the asserts show that
            // the call set both of them.
            bool oriented = false, boundary = true;
            Assert.True(b.IsManifold(ref oriented, ref boundary));
            Assert.True(oriented);
            Assert.False(boundary);
            Assert.True(b.IsSolid());
            Assert.Equal(1, b.SolidOrientation());
            // Every box edge borders two faces, so each trim is mated, including the second trim
            // of face 1.
            Assert.Equal(IOnBrepTrim.TYPE.mated, b.Trim(5).m_type);
        }

        [Fact]
        public void WalkTheTopology()
        {
            OnBrep b = Box();
            // Face 2 uses corners 0, 1, 5 and 4, so its trim 0 runs from corner 0 to corner 1
            // along edge 0.
            OnBrepLoop l = b.Face(2).OuterLoop();
            Assert.Equal(1, b.Face(2).LoopCount());
            Assert.Equal(4, l.TrimCount());
            Assert.Equal(2, l.Face().m_face_index);
            OnBrepEdge e = l.Trim(0).Edge();
            Assert.Equal(2, e.TrimCount());
            Assert.NotEqual(e.Trim(0).Face().m_face_index, e.Trim(1).Face().m_face_index);
            // Vertex 7 ends edges 3, 7 and 11.
            Assert.Equal(3, b.Vertex(7).EdgeCount());
            OnBrepEdge e7 = b.Edge(b.Vertex(7).EdgeIndices[2]);
            Assert.Contains(7, new[] { e7.Vertex(0).m_vertex_index, e7.Vertex(1).m_vertex_index });
            OnCurve[] c = null;
            Assert.Equal(4, b.Loop3dCurve(l, ref c));
            // This overload joins the four trim edges into one closed curve. It starts at P(0)
            // because trim 0 starts at corner 0.
            OnCurve loop = b.Loop3dCurve(l);
            Assert.True(loop.PointAtStart().DistanceTo(loop.PointAtEnd()) < 1e-12);
            Assert.True(loop.PointAtStart().DistanceTo(P(0)) < 1e-12);
        }

        [Fact]
        public void EditTheBrep()
        {
            OnBrep b = Box();
            Assert.True(b.Translate(new On3dVector(2, 0, 0)));
            OnBoundingBox bb = b.BoundingBox();
            // A shift of 2 along x moves the box's x range from [0,1] to [2,3].
            Assert.Equal(2, bb.Min().x, 9);
            Assert.Equal(3, bb.Max().x, 9);
            Assert.Equal(2, b.Vertex(0).Point().x, 9);
            b.Flip();
            Assert.True(b.Face(0).Reversed);
            Assert.Equal(-1, b.SolidOrientation());
            OnMesh[] meshes = null;
            // One mesh comes back for each of the six faces.
            Assert.Equal(6, b.CreateMesh(new OnMeshParameters(), ref meshes));
            Assert.True(b.Face(1).SetMesh(OnEnumerations.mesh_type.render_mesh, meshes[1]));
            IOnMesh[] got = null;
            // After the call, got is indexed by face, and only face 1 has a render mesh. It is a
            // planar quad with 4 vertices.
            Assert.Equal(1, b.GetMesh(OnEnumerations.mesh_type.render_mesh, ref got));
            Assert.Equal(4, got[1].VertexCount());
            OnBrepFace f = b.Face(0);
            // The edges of face 0 also border other faces, so all 12 edges stay.
            b.DeleteFace(ref f, true);
            Assert.True(b.Compact());
            // Compact renumbers the faces. The old face 1 becomes face 0, which is why Face(0)
            // still has the mesh set above.
            Assert.Equal(new[] { 5, 5, 20, 12, 8 }, new[] { b.Faces.Count(), b.Loops.Count(), b.Trims.Count(), b.Edges.Count(), b.Vertices.Count() });
            Assert.True(b.IsValid());
            Assert.False(b.IsSolid());
            Assert.NotNull(b.Face(0).Mesh(OnEnumerations.mesh_type.render_mesh));
            b.Destroy();
            Assert.Equal(0, b.Faces.Count());
        }

        [Fact]
        public void CurvedFacesMeshByTheParameters()
        {
            OnMesh[] meshes = null;
            // Radius 1 and height 3 with both caps give three faces. The area is the side, 2π·1·3
            // = 6π, plus two caps of π each, 8π in total, with a 2% tolerance.
            Assert.Equal(3, OnUtil.ON_BrepCylinder(new OnCylinder(new OnCircle(new OnPlane(), 1), 3), true, true).CreateMesh(new OnMeshParameters(), ref meshes));
            double area = 0;
            foreach (OnMesh m in meshes) area += m.Area();
            Assert.Equal(8 * Math.PI, area, 8 * Math.PI * 0.02);
            // A sphere of radius 2 has area 4π·2² = 16π, so the tolerance here is 3%.
            OnMesh sphere = OnUtil.ON_BrepSphere(new OnSphere(new On3dPoint(0, 0, 0), 2)).Face(0).CreateMesh(new OnMeshParameters());
            Assert.Equal(16 * Math.PI, sphere.Area(), 16 * Math.PI * 0.03);
        }

        [Fact]
        public void BrepInAModel()
        {
            var model = new OnXModel();
            model.m_object_table.Append(new OnXModel_Object { m_object = Box(), m_attributes = new On3dmObjectAttributes { m_name = "box" } });
            string path = Path.Combine(Path.GetTempPath(), System.Guid.NewGuid().ToString("N") + ".3dm");
            using (OnFileHandle fp = OnUtil.OpenFile(path, "wb"))
                Assert.True(model.Write(new OnBinaryFile(IOn.archive_mode.write3dm, fp), 4));
            var back = new OnXModel();
            using (OnFileHandle fp = OnUtil.OpenFile(path, "rb"))
            {
                OnBinaryArchive a = new OnBinaryFile(IOn.archive_mode.read3dm, fp);
                Assert.True(back.Read(ref a));
            }
            // ConstCast turns the object read back from the model into an OnBrep that can be
            // changed.
            var b = (OnBrep)OnBrep.ConstCast(back.m_object_table[0].m_object);
            Assert.Equal(new[] { 6, 6, 24, 12, 8 }, new[] { b.Faces.Count(), b.Loops.Count(), b.Trims.Count(), b.Edges.Count(), b.Vertices.Count() });
            Assert.True(b.IsValid());
            Assert.True(b.IsSolid());
        }

        [Fact]
        public void InvalidBrepIsReportedWithItsLog()
        {
            var b = new OnBrep();
            OnBrepVertex v0 = b.NewVertex(new On3dPoint(0, 0, 0)), v1 = b.NewVertex(new On3dPoint(1, 0, 0));
            // The edge has no curve and no trims, so the topology check fails and reports it as
            // m_E[0].
            b.NewEdge(ref v0, ref v1);
            var w = new StringWriter();
            Assert.False(b.IsValidTopology(new OnTextLog(w)));
            Assert.Contains("m_E[0]", w.ToString());
            Assert.False(b.IsValid());
            Assert.False(b.IsSolid());
        }

        [Fact]
        public void IndicesOutOfRange()
        {
            var b = new OnBrep();
            b.NewVertex(new On3dPoint(1, 2, 3));
            Assert.NotNull(b.Vertex(0));
            // An index out of range returns null and does not throw.
            Assert.Null(b.Vertex(1));
            Assert.Null(b.Vertex(-1));
            Assert.Null(b.Edge(0));
            Assert.Null(b.Face(0));
            Assert.Equal(-1, b.NextTrim(0));
        }
    }
}
