/*
 * Checks the mesh wrapper end to end: building faces, converting between triangles and quads,
 * area, volume and orientation, topology and partitions, curvature statistics, a .3dm round trip
 * and culling of bad faces. Cube supplies a fresh unit cube to each fact that edits one. Meshes
 * are sized up front through the constructor's face and vertex counts, then filled with SetVertex,
 * SetTriangle and SetQuad. A face index at or past the current count appends a face, which
 * DegenerateFaces relies on.
 */
using System;
using System.IO;
using MIROZO.OpenNURBS;
using Xunit;

namespace OpenNURBS.Tests
{
    public class MeshesTests
    {
        /// <summary>A unit cube, 8 vertices and 6 outward quads.</summary>
        static OnMesh Cube()
        {
            var m = new OnMesh(6, 8, false, false);
            // The bits of i give the coordinates: bit 0 is x, bit 1 is y and bit 2 is z, so vertex
            // 5 is (1,0,1).
            for (int i = 0; i < 8; i++) m.SetVertex(i, i & 1, (i >> 1) & 1, i >> 2);
            // Each quad is ordered so its normal points out of the cube. Face 0 is the bottom,
            // 0-2-3-1, whose normal is (0,1,0)×(1,0,0) = (0,0,-1).
            int[][] q = { new[] { 0, 2, 3, 1 }, new[] { 4, 5, 7, 6 }, new[] { 0, 1, 5, 4 }, new[] { 2, 6, 7, 3 }, new[] { 0, 4, 6, 2 }, new[] { 1, 3, 7, 5 } };
            for (int f = 0; f < 6; f++) m.SetQuad(f, q[f][0], q[f][1], q[f][2], q[f][3]);
            return m;
        }

        [Fact]
        public void BuildLikeTheExport()
        {
            // two triangles of the unit square, as writeOto3dm builds a part
            var m = new OnMesh(2, 4, true, true);
            for (int i = 0; i < 4; i++)
            {
                m.SetVertex(i, i % 2, i / 2, 0);
                m.SetVertexNormal(i, 0, 0, 1);
                // The v coordinate is the integer i/2 scaled by 0.25, so vertices 2 and 3 get v =
                // 0.25.
                m.SetTextureCoord(i, i % 2, i / 2 * 0.25);
            }
            m.SetTriangle(0, 0, 1, 3);
            m.SetTriangle(1, 0, 3, 2);
            // The two triangles share edge 0-3 and are coplanar, so they merge into one quad
            // within the angle 0.0174533.
            Assert.True(m.ConvertTrianglesToQuads(0.0174533, 0.0));
            // This flips the second texture coordinate to 1 - v, so vertex 2 goes from 0.25 to
            // 0.75.
            Assert.True(m.ReverseTextureCoordinates(1));
            // A half turn about z around the origin sends vertex 3 from (1,1,0) to (-1,-1,0),
            // while normals along z stay (0,0,1).
            Assert.True(m.Rotate(Math.PI, new On3dVector(0, 0, 1), new On3dPoint(0, 0, 0)));
            Assert.Equal(4, m.VertexCount());
            Assert.Equal(1, m.FaceCount());
            Assert.Equal(1, m.QuadCount());
            Assert.True(m.IsValid());
            var f = m.m_F[0];
            int[] next = { 1, 3, 0, 2 };   // the quad 0-1-3-2, from any corner
            // Each corner must be followed by its successor in the cycle, whichever corner the
            // merge put first.
            for (int k = 0; k < 4; k++) Assert.Equal(next[f[k]], f[(k + 1) % 4]);
            Assert.Equal(-1, m.m_V.Get(3).x, 5);
            Assert.Equal(-1, m.m_V.Get(3).y, 5);
            Assert.Equal(0.75, m.m_T.Get(2).Y, 5);
            Assert.Equal(1, m.m_N[0].Z, 5);
        }

        [Fact]
        public void EditAndMeasure()
        {
            OnMesh m = Cube();
            Assert.True(m.IsClosed());
            bool oriented = false, boundary = true;
            // oriented and boundary are outputs. They start opposite to the expected results, so
            // the assertions prove they were written.
            Assert.True(m.IsManifold(true, ref oriented, ref boundary));
            Assert.True(oriented);
            Assert.False(boundary);
            // The area comes from six unit faces. The outward orientation makes the signed volume
            // +1, with its centroid at z 0.5.
            Assert.Equal(6, m.Area(), 9);
            Assert.Equal(1, m.Volume(), 9);
            Assert.Equal(0.5, m.VolumeCentroid().z, 9);

            Assert.True(m.ComputeFaceNormals());
            Assert.Equal(-1, m.m_FN[0].Z, 5);
            Assert.True(m.ComputeVertexNormals());
            // Vertex 0 touches three faces with normals -x, -y and -z, whose normalized average is
            // -1/√3 on each axis.
            Assert.Equal(-1 / Math.Sqrt(3), m.m_N[0].X, 5);
            // Flip reverses every face, so the bottom normal turns to +z and the signed volume
            // becomes -1.
            m.Flip();
            Assert.Equal(1, m.m_FN[0].Z, 5);
            Assert.Equal(-1, m.Volume(), 9);

            Assert.True(m.Scale(2));
            // Scaling by 2 multiplies the volume by 8 and keeps the negative sign from the flip.
            Assert.Equal(-8, m.Volume(), 9);
            OnBoundingBox box = m.BoundingBox();
            Assert.Equal(2, box.m_max.z, 9);

            // Removing one face opens the cube. The mesh still passes IsManifold but now reports a
            // boundary.
            m.DeleteFace(0);
            Assert.False(m.IsClosed());
            Assert.True(m.IsManifold(true, ref oriented, ref boundary));
            Assert.True(boundary);
        }

        [Fact]
        public void Topology()
        {
            OnMesh m = Cube();
            IOnMeshTopology top = m.Topology();
            Assert.True(top.IsValid());
            Assert.Equal(8, top.TopVertexCount());
            Assert.Equal(12, top.TopEdgeCount());
            Assert.Equal(6, top.TopFaceCount());
            // Every cube corner meets three edges, and every edge meets two faces.
            for (int v = 0; v < 8; v++) Assert.Equal(3, top.m_topv[v].m_topei.Length);
            for (int e = 0; e < 12; e++) Assert.Equal(2, top.m_tope[e].m_topfi.Length);
            var t = (OnMeshTopology)top;
            // m_topv_map converts mesh vertex indices to topology vertex indices before TopEdge
            // looks up the edge between them.
            int e01 = top.TopEdge(top.m_topv_map[0], top.m_topv_map[1]);
            Assert.True(e01 >= 0);
            Assert.Equal(1, t.TopEdgeLine(e01).Length(), 9);
            Assert.True(t.SortVertexEdges(0));
            var c = new int[4];
            Assert.True(t.GetTopFaceVertices(0, c));
            Assert.Equal(new[] { 0, 2, 3, 1 }, c);

            // The arguments are the vertex and triangle limits per part. With a limit of 4
            // triangles, the cube's six quads, as 12 triangles, make 3 parts.
            IOnMeshPartition p = m.CreatePartition(8, 4);
            Assert.NotNull(p);
            Assert.Equal(3, p.m_part.Count());
            Assert.Null(m.CreatePartition(5, 2));   // face 0-1-5-4 spans 6 vertices

            m.m_K.Reserve(8);
            // Reserve gives the curvature array room before SetCount exposes the 8 entries, which
            // are then filled in place.
            m.m_K.SetCount(8);
            for (int i = 0; i < 8; i++) { m.m_K[i].PrincipalCurvature1 = 1; m.m_K[i].PrincipalCurvature2 = i < 4 ? 1 : 3; }
            var stats = new OnMeshCurvatureStats();
            // Gaussian curvature is the product of the two principal curvatures: 1 for vertices
            // 0-3 and 3 for vertices 4-7, so the average is 2 and the maximum 3.
            Assert.True(m.GetCurvatureStats(IOn.curvature_style.gaussian_curvature, ref stats));
            Assert.Equal(8, stats.m_count);
            Assert.Equal(2, stats.m_average, 9);
            Assert.Equal(3, stats.m_range[1], 9);
        }

        [Fact]
        public void ModelRoundTrip()
        {
            var mesh = new OnMesh(1, 4, false, true);
            for (int i = 0; i < 4; i++) { mesh.SetVertex(i, i % 2, i / 2, 0); mesh.SetTextureCoord(i, i % 2, i / 2); }
            mesh.SetQuad(0, 0, 1, 3, 2);
            var model = new OnXModel();
            var o = new OnXModel_Object();
            o.m_object = mesh;
            o.m_attributes = new On3dmObjectAttributes();
            model.m_object_table.Append(o);
            model.Polish();
            string path = Path.Combine(Path.GetTempPath(), "meshes_roundtrip.3dm");
            OnFileHandle fp = OnUtil.OpenFile(path, "wb");
            Assert.True(model.Write(new OnBinaryFile(IOn.archive_mode.write3dm, fp), 4));
            OnUtil.CloseFile(fp);

            var back = new OnXModel();
            fp = OnUtil.OpenFile(path, "rb");
            OnBinaryArchive archive = new OnBinaryFile(IOn.archive_mode.read3dm, fp);
            Assert.True(back.Read(ref archive));
            OnUtil.CloseFile(fp);
            IOnMesh m = OnMesh.ConstCast(back.m_object_table[0].m_object);
            Assert.Equal(4, m.VertexCount());
            Assert.Equal(1, m.QuadCount());
            // The quad was stored as 0-1-3-2, so corner index 2 holds vertex 3.
            Assert.Equal(3, m.m_F.Get(0)[2]);
            Assert.Equal(1, m.m_V.Get(3).y, 6);
            Assert.Equal(1, m.m_T.Get(3).X, 6);
        }

        [Fact]
        public void DegenerateFaces()
        {
            OnMesh m = Cube();
            // A negative face index is refused outright.
            Assert.False(m.SetTriangle(-1, 0, 1, 2));
            m.SetQuad(6, 0, 1, 9, 2);     // vertex index out of range
            m.SetQuad(7, 0, 1, 1, 2);     // quad with a repeated vertex
            Assert.False(m.IsValid());
            // Of the two added faces, the one naming vertex 9 is removed, and the one repeating
            // vertex 1 survives as a single triangle. Only one face is culled, so 8 faces become
            // 7.
            Assert.Equal(1, m.CullDegenerateFaces());
            Assert.Equal(7, m.FaceCount());
            Assert.Equal(1, m.TriangleCount());
            Assert.True(m.IsValid());
        }

        [Fact]
        public void TrianglesJoinOnlyWithinTheAngle()
        {
            var m = new OnMesh(2, 4, false, false);
            // Vertex 3 is raised by 0.1, so the two triangles' normals, (0,-0.1,1) and (-0.1,0,1),
            // differ by about 0.14 rad.
            m.SetVertex(0, 0, 0, 0); m.SetVertex(1, 1, 0, 0); m.SetVertex(2, 0, 1, 0); m.SetVertex(3, 1, 1, 0.1);
            m.SetTriangle(0, 0, 1, 3);
            m.SetTriangle(1, 0, 3, 2);
            // 0.0174533 rad is below that angle, so both triangles stay. At 0.5 rad the angle is
            // within the limit and they merge.
            Assert.True(m.ConvertTrianglesToQuads(0.0174533, 0.0));
            Assert.Equal(2, m.TriangleCount());
            Assert.True(m.ConvertTrianglesToQuads(0.5, 0.0));
            Assert.Equal(1, m.QuadCount());
            // Splitting the quad back gives two triangles again.
            Assert.True(m.ConvertQuadsToTriangles());
            Assert.Equal(2, m.TriangleCount());
        }
    }
}
