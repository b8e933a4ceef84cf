/*
 * Checks how the openNURBS wrapper moves data between objects and bytes. Whole models (OnXModel)
 * go through 3dm files. Single components, tables, settings and raw chunks go through archives
 * driven by hand. Each pass opens a handle to a unique temp path and wraps it in an OnBinaryFile.
 * A using block disposes the handle, so a file is closed before the same path is opened again to
 * read. Several tests build the file with RhinoCommon's File3dm (alias R) to check that the
 * wrapper reads it, and one goes the other way. Models built in code are polished before they are
 * written.
 */
using System;
using System.IO;
using MIROZO.OpenNURBS;
using Xunit;
using R = Rhino;

namespace OpenNURBS.Tests
{
    public class ModelTests
    {
        /// <summary>
        /// The GUID in "N" format is 32 hex digits with no hyphens, so every call gives a new file
        /// name and tests never share a file.
        /// </summary>
        static string Temp(string ext = ".3dm") => Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ext);

        /// <summary>
        /// The model is returned even when Read fails, and the result is reported through ok.
        /// Callers can therefore still inspect the tables after a failed read, which
        /// MissingAndForeignFilesAreNotRead relies on to find them empty.
        /// </summary>
        static OnXModel ReadModel(string path, out bool ok)
        {
            var model = new OnXModel();
            using (OnFileHandle fp = OnUtil.OpenFile(path, "rb"))
            {
                // The archive is typed as OnBinaryArchive and kept in a local because Read takes
                // it by ref.
                OnBinaryArchive archive = new OnBinaryFile(IOn.archive_mode.read3dm, fp);
                ok = model.Read(ref archive);
            }
            return model;
        }

        /// <summary>
        /// The version argument is passed straight to Write. WritesTheVersionAsked shows how the
        /// version stored in the file can differ from it. The using statement still disposes the
        /// handle when the method returns from inside it, so the file is closed before any reader
        /// opens the path.
        /// </summary>
        static bool WriteModel(OnXModel model, string path, int version)
        {
            using (OnFileHandle fp = OnUtil.OpenFile(path, "wb"))
                return model.Write(new OnBinaryFile(IOn.archive_mode.write3dm, fp), version);
        }

        /// <summary>
        /// This uses the plain read/write modes rather than read3dm/write3dm. It serves tests that
        /// write components, tables and chunks one at a time instead of whole models.
        /// </summary>
        static OnBinaryFile Archive(OnFileHandle fp, bool write) => new OnBinaryFile(write ? IOn.archive_mode.write : IOn.archive_mode.read, fp);

        /// <summary>
        /// The material source is set to "from object" only for a real material index. With -1 the
        /// attributes keep their default source, so the object does not point at a material that
        /// does not exist.
        /// </summary>
        static OnXModel_Object Item(OnObject geometry, string name, int layer, int material)
        {
            var a = new On3dmObjectAttributes { m_name = name, m_layer_index = layer, m_material_index = material };
            if (material >= 0) a.SetMaterialSource(IOn.object_material_source.material_from_object);
            return new OnXModel_Object { m_object = geometry, m_attributes = a };
        }

        /// <summary>
        /// The constructor is sized for 1 face and 3 vertices, and both counts are filled below.
        /// </summary>
        static OnMesh Triangle()
        {
            var mesh = new OnMesh(1, 3, false, false);
            // The coordinates are (i % 2, i / 2). For i = 0, 1, 2 this gives (0,0,0), (1,0,0) and
            // (0,1,0), the same triangle that ReadsA3dmFile builds through RhinoCommon.
            for (int i = 0; i < 3; i++) mesh.SetVertex(i, i % 2, i / 2, 0);
            mesh.SetTriangle(0, 0, 1, 2);
            return mesh;
        }

        /// <summary>
        /// A file written by RhinoCommon as version 4 must be read by the wrapper with its header,
        /// tables and geometry intact.
        /// </summary>
        [Fact]
        public void ReadsA3dmFile()
        {
            string path = Temp();
            var f = new R.FileIO.File3dm();
            f.AllLayers.Add(new R.DocObjects.Layer { Name = "walls" });
            f.AllMaterials.Add(new R.DocObjects.Material { Name = "brick" });
            var mesh = new R.Geometry.Mesh();
            mesh.Vertices.Add(0, 0, 0); mesh.Vertices.Add(1, 0, 0); mesh.Vertices.Add(0, 1, 0);
            mesh.Faces.AddFace(0, 1, 2);
            // Index 0 refers to the only layer and the only material added above.
            f.Objects.AddMesh(mesh, new R.DocObjects.ObjectAttributes { Name = "tri", LayerIndex = 0, MaterialIndex = 0 });
            Assert.True(f.Write(path, 4));

            OnXModel m = ReadModel(path, out bool ok);
            Assert.True(ok);
            Assert.Equal(4, m.m_3dm_file_version);
            // The recorded file length must equal the size of the file on disk.
            Assert.Equal(new FileInfo(path).Length, m.m_file_length);
            Assert.Equal("walls", m.m_layer_table[0].m_name);
            Assert.Equal("brick", m.m_material_table[0].m_material_name);
            IOnXModel_Object o = m.m_object_table[0];
            Assert.Equal("tri", o.m_attributes.m_name);
            Assert.Equal(0, o.m_attributes.m_material_index);
            // m_object is held as a general object, so ConstCast is needed to reach the mesh and
            // count its vertices.
            Assert.Equal(3, OnMesh.ConstCast(o.m_object).VertexCount());
        }

        /// <summary>
        /// This model is built only through the wrapper. It holds one material with a texture, one
        /// layer, a point light and one mesh object that points at layer 0 and material 0. It must
        /// survive a version 4 round trip.
        /// </summary>
        [Fact]
        public void BuildsWritesAndReadsBackAModel()
        {
            var model = new OnXModel();
            var material = new OnMaterial { m_material_name = "red" };
            material.AddTexture(new OnTexture { m_filename = "part.bmp" });
            model.m_material_table.Append(material);
            var layer = new OnLayer();
            // The layer index is set to match its table position, which is the consistency Polish
            // would otherwise set up.
            layer.SetLayerIndex(0);
            layer.SetLayerName("part 1");
            model.m_layer_table.Append(layer);
            var light = new OnXModel_RenderLight();
            light.m_light.SetStyle(IOn.light_style.world_point_light);
            model.m_light_table.Append(light);
            model.m_object_table.Append(Item(Triangle(), "mesh", 0, 0));
            // Polish runs before the validity check. PolishSetsLayerAndMaterialIndices shows that
            // IsValid fails when object indices do not fit the tables.
            model.Polish();
            Assert.True(model.IsValid());
            string path = Temp();
            Assert.True(WriteModel(model, path, 4));

            OnXModel back = ReadModel(path, out bool ok);
            Assert.True(ok);
            Assert.Equal("red", back.m_material_table[0].m_material_name);
            Assert.Equal("part.bmp", back.m_material_table[0].m_textures[0].m_filename);
            Assert.Equal("part 1", back.m_layer_table[0].m_name);
            IOnXModel_Object o = back.m_object_table[0];
            Assert.Equal("mesh", o.m_attributes.m_name);
            // This passes only because Item set the source to "from object" for material index 0.
            Assert.Equal(IOn.object_material_source.material_from_object, o.m_attributes.MaterialSource());
            Assert.Equal(1, OnMesh.ConstCast(o.m_object).FaceCount());
        }

        /// <summary>
        /// Components are written into a bare archive and read back one by one. The reads show how
        /// a failed or mismatched read affects the archive position.
        /// </summary>
        [Fact]
        public void ComponentsWriteAndReadThemselvesThroughAnArchive()
        {
            string path = Temp(".bin");
            var layer = new OnLayer();
            layer.SetLayerName("pipes");
            layer.SetLayerIndex(2);
            var material = new OnMaterial { m_material_name = "steel", m_shine = 40 };
            material.AddTexture(new OnTexture { m_filename = "steel.bmp" });
            using (OnFileHandle fp = OnUtil.OpenFile(path, "wb"))
            {
                OnBinaryFile a = Archive(fp, true);
                Assert.True(a.BeginWrite3dmLayerTable() && a.Write3dmLayer(layer) && a.EndWrite3dmLayerTable());
                // The material is written twice so that one copy can be read into an object of the
                // wrong type and the other into the right one.
                Assert.True(a.WriteObject(layer) && a.WriteObject(material) && a.WriteObject(material));
            }
            // These are declared as OnObject because ReadObject takes a ref OnObject. The casts
            // further down recover the concrete types.
            OnObject l = new OnLayer(), m = new OnMaterial(), other = new OnLayer();
            using (OnFileHandle fp = OnUtil.OpenFile(path, "rb"))
            {
                OnBinaryFile a = Archive(fp, false);
                // The next chunk is the layer table, so asking for a material table fails. The
                // following line succeeds, which shows this failure does not move the archive past
                // the table.
                Assert.False(a.BeginRead3dmMaterialTable());
                // Calling End straight after Begin, without reading the layer, skips the whole
                // table and lands on the standalone layer object.
                Assert.True(a.BeginRead3dmLayerTable() && a.EndRead3dmLayerTable());
                Assert.Equal(1, a.ReadObject(ref l));
                // The result 3 means the stored object, a material, does not match the layer
                // passed in. The next read still gets the second material, so a mismatch still
                // moves past that object.
                Assert.Equal(3, a.ReadObject(ref other));
                Assert.Equal(1, a.ReadObject(ref m));
                Assert.True(a.AtEnd());
            }
            Assert.Equal("pipes", ((OnLayer)l).m_name);
            Assert.Equal(2, ((OnLayer)l).LayerIndex());
            Assert.Equal("steel", ((OnMaterial)m).m_material_name);
            Assert.Equal(40, ((OnMaterial)m).m_shine);
            Assert.Equal("steel.bmp", ((OnMaterial)m).m_textures[0].m_filename);

            var model = new OnXModel();
            model.m_layer_table.Append((OnLayer)l);
            var text = new StringWriter();
            // OnTextLog writes into the StringWriter, so the layer dump can be searched as a
            // string.
            model.DumpLayerTable(new OnTextLog(text));
            Assert.Contains("pipes", text.ToString());
            // A fresh layer is visible by default and has index -1 until something gives it a
            // table position.
            Assert.True(new OnLayer().IsVisible());
            Assert.Equal(-1, new OnLayer().LayerIndex());
        }

        /// <summary>
        /// The rendering attributes are written through the derived type and read through a
        /// reference to the base type. The read must still restore everything the derived type
        /// wrote.
        /// </summary>
        [Fact]
        public void ObjectRenderingAttributesReadBackWholeThroughTheBaseClass()
        {
            string path = Temp(".bin");
            // The attributes are taken from a new On3dmObjectAttributes, so everything except the
            // two changes below keeps its default values.
            OnObjectRenderingAttributes written = new On3dmObjectAttributes().m_rendering_attributes;
            written.m_mappings.Append(new OnMappingRef());
            written.m_bCastsShadows = false;
            using (OnFileHandle fp = OnUtil.OpenFile(path, "wb"))
            {
                OnBinaryArchive a = Archive(fp, true);
                Assert.True(written.Write(ref a) && a.WritePoint(new On3dPoint(1, 2, 3)));
            }
            OnObjectRenderingAttributes read = new On3dmObjectAttributes().m_rendering_attributes;
            // asBase is the same object as read, seen as the base type. It is not a copy.
            OnRenderingAttributes asBase = read;
            var p = new On3dPoint();
            using (OnFileHandle fp = OnUtil.OpenFile(path, "rb"))
            {
                OnBinaryArchive a = Archive(fp, false);
                // The point after the attributes reads back correctly only if Read consumed
                // exactly the bytes that Write produced.
                Assert.True(asBase.Read(ref a) && a.ReadPoint(ref p));
            }
            // Compare returns 0 only when the object read back matches, including the mapping list
            // and the shadow flag.
            Assert.Equal(0, written.Compare(read));
            Assert.Equal(2, p.y);
        }

        [Fact]
        public void ALayerNeedsAName()
        {
            var layer = new OnLayer();
            Assert.False(layer.IsValid());
            layer.SetLayerName("pipes");
            Assert.True(layer.IsValid());
        }

        /// <summary>
        /// The layer dump starts with the bare line "ON_Layer", followed by an indented line that
        /// begins with the index.
        /// </summary>
        [Fact]
        public void LayersAndMaterialsDumpTheirFields()
        {
            var layer = new OnLayer();
            layer.SetLayerName("pipes");
            layer.SetLayerIndex(2);
            layer.SetColor(new OnColor(10, 20, 30));
            var material = new OnMaterial { m_material_name = "steel", m_diffuse = new OnColor(200, 100, 50) };
            var text = new StringWriter();
            var log = new OnTextLog(text);
            layer.Dump(ref log);
            material.Dump(ref log);
            // Removing \r before splitting on \n gives the same lines whether the log ends lines
            // with \r\n or with \n.
            string[] lines = text.ToString().Replace("\r", "").Split('\n');
            Assert.Equal("ON_Layer", lines[0]);
            Assert.StartsWith("index = 2,", lines[1].TrimStart());
            // The second line differs from its trimmed form, which proves it has leading
            // indentation.
            Assert.NotEqual(lines[1], lines[1].TrimStart());
            Assert.Contains("name = \"pipes\"", lines[1]);
            Assert.Contains("color rgb = 10 20 30", text.ToString());
            Assert.Contains("name = \"steel\"", text.ToString());
            Assert.Contains("diffuse rgb = 200 100 50", text.ToString());
        }

        /// <summary>
        /// Covers defaults, validity, text dumps and archive round trips for eight component types.
        /// </summary>
        [Fact]
        public void LightsFontsStylesAndPatternsWriteAndReadThemselves()
        {
            OnLight light = new OnXModel_RenderLight().m_light;
            light.SetIntensity(0.25);
            light.SetLocation(new On3dPoint(1, 2, 3));
            var font = new OnFont();
            font.SetBold(true);
            var style = new OnDimStyle();
            style.SetTextHeight(2);
            var pattern = new OnHatchPattern();
            pattern.SetFillType(IOnHatchPattern.eFillType.ftLines);
            OnLinetype linetype = new OnLinetype();
            OnGroup group = new OnGroup();
            OnHistoryRecord record = new OnHistoryRecord();
            OnInstanceDefinition idef = new OnInstanceDefinition();
            // Default values are linetype index -1, 0 segments, group index -1, record type 0 and
            // unit system 0.
            Assert.Equal(new[] { -1, 0, -1, 0, 0 }, new[] { linetype.LinetypeIndex(), linetype.SegmentCount(), group.GroupIndex(), (int)record.m_record_type, (int)idef.m_us.m_unit_system });
            // With ||, the assertion fails if any one of the four objects reports itself valid.
            Assert.False(linetype.IsValid() || group.IsValid() || idef.IsValid() || idef.m_bbox.IsValid());
            // The && chain stops at the first false, so the later setters run only after the
            // earlier checks pass.
            Assert.True(record.IsValid() && linetype.SetLinetypeIndex(3) && record.SetUserString("k", "v") && idef.SetUserString("k", "v"));
            // The segment lengths are 2 and 1, which gives the pattern length 3 that both the dump
            // and the read-back check. The second segment is a space.
            linetype.AppendSegment(new OnLinetypeSegment { m_length = 2 });
            linetype.AppendSegment(new OnLinetypeSegment { m_length = 1, m_seg_type = IOnLinetypeSegment.eSegType.stSpace });
            group.SetGroupIndex(4);
            Assert.True(linetype.IsValid());
            var text = new StringWriter();
            var log = new OnTextLog(text);
            foreach (OnObject o in new OnObject[] { linetype, group, record, idef }) o.Dump(ref log);
            // The text "index = 4," comes from the group's dump.
            foreach (string s in new[] { "2 segments, pattern length = 3", "index = 4,", "ON_HistoryRecord", "update type = 0, unit system = 0" }) Assert.Contains(s, text.ToString());
            string path = Temp(".bin");
            using (OnFileHandle fp = OnUtil.OpenFile(path, "wb"))
            {
                OnBinaryFile a = Archive(fp, true);
                // The objects are written in this order and read back below in the same order into
                // new objects of matching types, so each ReadObject must return 1.
                foreach (OnObject o in new OnObject[] { light, font, style, pattern, linetype, group, record, idef }) Assert.True(a.WriteObject(o));
            }
            var back = new OnObject[] { new OnXModel_RenderLight().m_light, new OnFont(), new OnDimStyle(), new OnHatchPattern(), new OnLinetype(), new OnGroup(), new OnHistoryRecord(), new OnInstanceDefinition() };
            using (OnFileHandle fp = OnUtil.OpenFile(path, "rb"))
            {
                OnBinaryFile a = Archive(fp, false);
                for (int i = 0; i < back.Length; i++) Assert.Equal(1, a.ReadObject(ref back[i]));
            }
            Assert.Equal(0.25, ((OnLight)back[0]).Intensity());
            Assert.Equal(3, ((OnLight)back[0]).Location().z);
            Assert.True(((OnFont)back[1]).IsBold());
            Assert.Equal(2, ((OnDimStyle)back[2]).TextHeight());
            Assert.Equal(IOnHatchPattern.eFillType.ftLines, ((OnHatchPattern)back[3]).FillType());
            var lt = (OnLinetype)back[4];
            Assert.Equal(new[] { 3, 4 }, new[] { lt.LinetypeIndex(), ((OnGroup)back[5]).GroupIndex() });
            Assert.True(lt.IsValid() && lt.PatternLength() == 3 && lt.Segment(1).m_seg_type == IOnLinetypeSegment.eSegType.stSpace);
            // The instance definition's bounding box is still invalid after the round trip.
            Assert.False(((OnInstanceDefinition)back[7]).m_bbox.IsValid());
        }

        [Fact]
        public void PropertiesNotesAndLinetypesComeFromAFile()
        {
            string path = Temp();
            var f = new R.FileIO.File3dm { ApplicationName = "app" };
            f.Notes.Notes = "hello";
            var lt = new R.DocObjects.Linetype { Name = "dash" };
            // The segment lengths 2 and 1 make the pattern length 3 that is checked below.
            lt.AppendSegment(2, true);
            lt.AppendSegment(1, false);
            f.AllLinetypes.Add(lt);
            Assert.True(f.Write(path, 4));
            OnXModel m = ReadModel(path, out bool ok);
            Assert.True(ok);
            Assert.Equal(new[] { "app", "hello", "dash" }, new[] { m.m_properties.m_Application.m_application_name, m.m_properties.m_Notes.m_notes, m.m_linetype_table[0].LinetypeName() });
            Assert.Equal(3, m.m_linetype_table[0].PatternLength());
        }

        [Fact]
        public void SettingsAndPropertiesGoThroughArchivesAndModels()
        {
            var s = new On3dmSettings();
            On3dmUnitsAndTolerances u = s.m_ModelUnitsAndTolerances;
            Assert.Equal(IOn.unit_system.millimeters, u.m_unit_system.m_unit_system);
            Assert.Equal(0.001, u.m_absolute_tolerance);
            u.m_unit_system.m_unit_system = IOn.unit_system.inches;
            u.m_absolute_tolerance = 0.01;
            // One inch is 0.0254 meters. The 12 sets the number of decimal places compared.
            Assert.Equal(0.0254, u.Scale(IOn.unit_system.meters), 12);
            s.m_RenderSettings.m_image_width = 640;
            var p = new On3dmProperties();
            p.m_Notes.m_bVisible = true;

            string path = Temp(".bin");
            using (OnFileHandle fp = OnUtil.OpenFile(path, "wb"))
                Assert.True(Archive(fp, true).Write3dmProperties(p) && Archive(fp, true).Write3dmSettings(s));
            var p2 = new On3dmProperties();
            var s2 = new On3dmSettings();
            using (OnFileHandle fp = OnUtil.OpenFile(path, "rb"))
            {
                OnBinaryFile a = Archive(fp, false);
                // Properties come first in the file, so reading settings first fails. The next
                // line then reads both in order, so this failure left the position unchanged.
                Assert.False(a.Read3dmSettings(ref s2));
                Assert.True(a.Read3dmProperties(ref p2) && a.Read3dmSettings(ref s2));
            }
            Assert.True(p2.m_Notes.m_bVisible);
            Assert.Equal(IOn.unit_system.inches, s2.m_ModelUnitsAndTolerances.m_unit_system.m_unit_system);
            Assert.Equal(0.01, s2.m_ModelUnitsAndTolerances.m_absolute_tolerance);
            Assert.Equal(640, s2.m_RenderSettings.m_image_width);

            // The edited settings are put into a whole model to check that they survive a 3dm file
            // as well as a bare archive.
            var model = new OnXModel { m_settings = s };
            model.m_object_table.Append(Item(Triangle(), "t", 0, -1));
            model.Polish();
            string file = Temp();
            Assert.True(WriteModel(model, file, 4));
            OnXModel back = ReadModel(file, out bool ok);
            Assert.True(ok);
            Assert.Equal(IOn.unit_system.inches, back.m_settings.m_ModelUnitsAndTolerances.m_unit_system.m_unit_system);
            Assert.Equal(0.01, back.m_settings.m_ModelUnitsAndTolerances.m_absolute_tolerance);
            Assert.Equal(640, back.m_settings.m_RenderSettings.m_image_width);

            // RhinoCommon overwrites the same path with a named view and a named construction
            // plane, which the wrapper must read.
            var f = new R.FileIO.File3dm();
            var view = new R.DocObjects.ViewInfo { Name = "front" };
            view.Viewport.SetCameraLocation(new R.Geometry.Point3d(1, 2, 3));
            f.NamedViews.Add(view);
            f.NamedConstructionPlanes.Add(new R.DocObjects.ConstructionPlane { Name = "wall", Plane = new R.Geometry.Plane(new R.Geometry.Point3d(4, 5, 6), R.Geometry.Vector3d.YAxis) });
            Assert.True(f.Write(file, 4));
            back = ReadModel(file, out ok);
            Assert.Equal(new[] { "front", "wall" }, new[] { back.m_settings.m_named_views[0].m_name, back.m_settings.m_named_cplanes[0].m_name });
            // The model that was read is written back without Polish, and RhinoCommon reads it, so
            // views and planes must survive both directions.
            Assert.True(WriteModel(back, file, 4));
            f = R.FileIO.File3dm.Read(file);
            Assert.Equal(new[] { "front", "wall" }, new[] { f.NamedViews[0].Name, f.NamedConstructionPlanes[0].Name });
            Assert.Equal(new R.Geometry.Point3d(1, 2, 3), f.NamedViews[0].Viewport.CameraLocation);
            Assert.Equal(new R.Geometry.Point3d(4, 5, 6), f.NamedConstructionPlanes[0].Plane.Origin);
        }

        /// <summary>
        /// Chunks are written and read by hand around loose values: a point and an interval, a
        /// chunk holding a color, then a chunk that carries only the value 42.
        /// </summary>
        [Fact]
        public void ArchivesByHandReadBackChunksAndValuesInOrder()
        {
            string path = Temp(".bin");
            const uint longChunk = 0x40008001, shortChunk = 0x80000002;
            using (OnFileHandle fp = OnUtil.OpenFile(path, "wb"))
            {
                OnBinaryFile a = Archive(fp, true);
                Assert.True(a.WritePoint(new On3dPoint(1, 2, 3)) && a.WriteInterval(new OnInterval(4, 5)));
                Assert.True(a.BeginWrite3dmChunk(longChunk, 1, 0) && a.WriteColor(new OnColor(10, 20, 30)) && a.EndWrite3dmChunk());
                Assert.True(a.BeginWrite3dmChunk(shortChunk, 42));
                var chunk = new On3DM_CHUNK();
                // A result of 1 means a chunk is open, and it reports the typecode and value
                // passed to BeginWrite3dmChunk.
                Assert.Equal(1, a.GetCurrentChunk(ref chunk));
                Assert.Equal(new[] { shortChunk, 42u }, new[] { chunk.m_typecode, (uint)chunk.m_value });
                Assert.True(a.EndWrite3dmChunk());
                // With no chunk left open, a second End fails.
                Assert.False(a.EndWrite3dmChunk());
            }
            using (OnFileHandle fp = OnUtil.OpenFile(path, "rb"))
            {
                OnBinaryFile a = Archive(fp, false);
                var p = new On3dPoint();
                var i = new OnInterval();
                Assert.True(a.ReadPoint(ref p) && a.ReadInterval(ref i));
                Assert.Equal(2, p.y);
                Assert.Equal(5, i[1]);
                var goo = new On3dmGoo();
                // Read3dmGoo reads the next whole chunk as opaque data, so the color inside it is
                // never read on its own.
                Assert.True(a.Read3dmGoo(ref goo));
                Assert.Equal(longChunk, goo.m_typecode);
                Assert.Equal(5, goo.m_value);
                // The search starts at the current position. The chunk just after the first one is
                // found here, but the earlier long chunk is not found once the archive is at its
                // end.
                Assert.True(a.Seek3dmChunkFromCurrentPosition(shortChunk));
                Assert.True(a.Read3dmGoo(ref goo));
                Assert.Equal(42, goo.m_value);
                Assert.True(a.AtEnd());
                Assert.False(a.Seek3dmChunkFromCurrentPosition(longChunk));
                var c = new OnColor();
                // No bytes are left, so reading a color fails.
                Assert.False(a.ReadColor(ref c));
            }
        }

        [Fact]
        public void MissingAndForeignFilesAreNotRead()
        {
            // Opening a path that does not exist for reading returns null.
            Assert.Null(OnUtil.OpenFile(Temp(), "rb"));
            string path = Temp(".txt");
            File.WriteAllText(path, "not a 3dm file");
            OnXModel m = ReadModel(path, out bool ok);
            // Plain text is not accepted as a model, and the tables stay empty.
            Assert.False(ok);
            Assert.Equal(0, m.m_layer_table.Count());
            Assert.Equal(0, m.m_object_table.Count());
        }

        [Fact]
        public void WritesTheVersionAsked()
        {
            // Each pair is (version asked, version reported when read). Versions 3 and 4 come back
            // unchanged, while 5 and 8 come back as 50 and 80.
            foreach (var (version, read) in new[] { (3, 3), (4, 4), (5, 50), (8, 80) })
            {
                var model = new OnXModel();
                model.m_object_table.Append(Item(Triangle(), "t", 0, -1));
                model.Polish();
                string path = Temp();
                Assert.True(WriteModel(model, path, version));
                Assert.Equal(read, ReadModel(path, out bool ok).m_3dm_file_version);
                Assert.True(ok);
            }
        }

        /// <summary>
        /// Polish sets each layer's index to its table position. It also moves object indices that
        /// do not fit the tables into range.
        /// </summary>
        [Fact]
        public void PolishSetsLayerAndMaterialIndices()
        {
            var model = new OnXModel();
            Assert.True(model.IsValid());
            model.m_material_table.Append(new OnMaterial());
            model.m_layer_table.Append(new OnLayer());
            model.m_layer_table.Append(new OnLayer());
            // Layer 7 and material 3 are beyond the two layers and one material, so the model is
            // invalid until it is polished.
            model.m_object_table.Append(Item(Triangle(), "t", 7, 3));
            Assert.False(model.IsValid());
            model.Polish();
            Assert.True(model.IsValid());
            Assert.Equal(1, model.m_layer_table[1].LayerIndex());
            Assert.Equal(0, model.m_material_table[0].m_material_index);
            // The layer index 7 becomes 0 and the material index 3 becomes -1, as the following
            // lines check.
            Assert.Equal(0, model.m_object_table[0].m_attributes.m_layer_index);
            Assert.Equal(-1, model.m_object_table[0].m_attributes.m_material_index);
        }

        /// <summary>
        /// A preview bitmap and its copies must each own their pixels, so resizing or disposing one
        /// leaves the others as they were.
        /// </summary>
        [Fact]
        public void CopiedBitmapsOwnTheirPixels()
        {
            var props = new On3dmProperties();
            OnWindowsBitmap img = props.m_PreviewImage, dup;
            Assert.True(img.Create(4, 2, 24));
            var copy = new On3dmProperties(props);
            // The duplicate and the copied properties are recreated at other sizes, and the
            // original must keep 4 x 2 at 24 bits.
            Assert.True((dup = img.Duplicate()).Create(8, 8, 8) && copy.m_PreviewImage.Create(2, 2, 1));
            Assert.Equal(new[] { 4, 2, 24 }, new[] { img.Width(), img.Height(), img.BitsPerPixel() });
            props.Dispose();
            // Both copies stay usable after the properties they came from are disposed.
            Assert.Equal(new[] { 8, 2 }, new[] { dup.Width(), copy.m_PreviewImage.Width() });
        }

        /// <summary>
        /// A copy of a model object must not free the geometry it shares with the original, which
        /// owns its mesh after a read.
        /// </summary>
        [Fact]
        public void CopiedModelObjectsOwnTheirGeometry()
        {
            var model = new OnXModel();
            model.m_object_table.Append(Item(Triangle(), "tri", 0, -1));
            model.Polish();
            string path = Temp();
            Assert.True(WriteModel(model, path, 4));
            OnXModel back = ReadModel(path, out bool ok);
            Assert.True(ok && back.m_object_table[0].m_bDeleteObject);
            new OnXModel_Object(back.m_object_table[0]).Dispose();
            // The original still has its 3 vertices after the copy has been disposed.
            Assert.Equal(3, OnMesh.ConstCast(back.m_object_table[0].m_object).VertexCount());
        }
    }
}
