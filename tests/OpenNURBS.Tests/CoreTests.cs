/*
 * Tests for the wrapper core: name strings held across duplication and disposal, class-id casting
 * and creation, indented text-log output, Guid indexing in native uuid pairs, and a checksum with
 * a uuid list written to a binary archive and read back in the same order.
 */
using System.IO;
using MIROZO.OpenNURBS;
using Xunit;

namespace OpenNURBS.Tests
{
    public class CoreTests
    {
        [Fact]
        public void NameIsKeptReassignedAndUnsharedByDuplicate()
        {
            var layer = new OnLayer();
            layer.SetLayerName("first");
            layer.SetLayerName("second one");
            // The duplicate keeps its own name, so renaming it leaves the original unchanged.
            var copy = layer.Duplicate();
            copy.SetLayerName("copy");
            Assert.Equal("second one", layer.LayerName());
            Assert.Equal("copy", copy.LayerName());
        }

        [Fact]
        public void ClassTagDrivesCastAndClassId()
        {
            OnObject o = new OnLayer();
            Assert.NotNull(OnLayer.Cast(o));
            // Cast returns null when the object is not of that class.
            Assert.Null(OnMaterial.Cast(o));
            var id = o.ClassId();
            Assert.Equal("ON_Layer", id.ClassName());
            Assert.Equal("ON_Object", id.BaseClassName());
            Assert.True(o.IsKindOf(id));
            Assert.NotNull(OnLayer.Cast(o.Duplicate()));
        }

        [Fact]
        public void ClassIdCreatesANewObjectOfItsClass()
        {
            foreach (OnObject o in new OnObject[] { new OnMesh(0, 0, false, false), new OnLayer(), new OnMaterial(), new OnGroup(), new OnLinetype(), new OnTexture(), new OnXModel_RenderLight().m_light, new OnInstanceDefinition(),
                new OnAngularDimension2(), new OnAnnotationTextDot(), new OnHatch(), new OnLeader2(), new OnLinearDimension2(), new OnOrdinateDimension2(), new OnRadialDimension2(), new OnTextDot(), new OnTextEntity2(),
                new OnFont(), new On3dmObjectAttributes(), new OnDimStyle(), new OnHatchPattern(), new OnHistoryRecord(), new OnMorphControl(), new OnPointCloud(), new OnPointGrid(), new OnTextureMapping() })
                Assert.Equal(o.ClassId().ClassName(), o.ClassId().Create().ClassId().ClassName());
        }

        [Fact]
        public void TextLogWritesIndentedLinesToAWriter()
        {
            var w = new StringWriter();
            var log = new OnTextLog(w);
            log.PrintLine("top");
            log.PushIndent();
            log.PrintLine("inner");
            log.PopIndent();
            log.Print(1.5);
            new OnLayer().Dump(ref log);
            // Removing carriage returns makes the line split the same on every platform.
            var lines = w.ToString().Replace("\r", "").Split('\n');
            Assert.Equal("top", lines[0]);
            // An indented line is longer than its text and trims back to "inner".
            Assert.True(lines[1].Length > "inner".Length && lines[1].TrimStart() == "inner");
            Assert.StartsWith("1.5", lines[2]);
            Assert.Contains("ON_Layer", w.ToString());
        }

        [Fact]
        public void ClassHooksExistBeforeTheAreaThatRegistersThemRuns()
        {
            // nothing on this path runs the area that hooks ON_Viewport's Transform
            OnViewport vp = new On3dmView().m_vp;
            Assert.True(vp.SetCameraLocation(new On3dPoint(1, 2, 3)) && vp.Translate(new On3dVector(1, 0, 0)));
            Assert.True(vp.GetCameraFrame(out On3dPoint c, out _, out _, out _));
            // The camera at (1,2,3), moved by (1,0,0), ends up with x = 2.
            Assert.Equal(2, c.x, 9);
        }

        [Fact]
        public void UuidsCopyInAndOutOfNativeStructs()
        {
            var pair = new OnUuidPair();
            var g = System.Guid.NewGuid();
            pair[1] = g;
            // The element that was never set reads as Guid.Empty.
            Assert.Equal(new[] { System.Guid.Empty, g }, new[] { pair[0], pair[1] });
            // Only indices 0 and 1 are valid; index 2 throws.
            Assert.Throws<System.IndexOutOfRangeException>(() => pair[2]);
        }

        [Fact]
        public void FreedHandlesDoNotLeakText()
        {
            // Each layer is named and then disposed. A new layer must start with an empty name,
            // not a name left by a freed one.
            for (int i = 0; i < 3; i++)
            {
                var old = new OnLayer();
                old.SetLayerName("old" + i);
                old.Dispose();
            }
            Assert.Equal("", new OnLayer().LayerName());
        }

        [Fact]
        public void CheckSumAndUuidListGoThroughAnArchive()
        {
            string data = Path.GetTempFileName(), bin = Path.GetTempFileName();
            File.WriteAllText(data, "some data to check");
            var sum = new OnCheckSum();
            var list = new OnUuidList();
            // The checksum is taken from the contents of the data file.
            using (OnFileHandle fp = OnUtil.OpenFile(data, "rb")) Assert.True(sum.SetFileCheckSum(fp));
            using (OnFileHandle fp = OnUtil.OpenFile(bin, "wb"))
            {
                OnBinaryArchive a = new OnBinaryFile(IOn.archive_mode.write, fp);
                // The checksum is written before the list, and the reads below use the same order.
                Assert.True(sum.Write(ref a) && list.Write(ref a));
            }
            var back = new OnCheckSum();
            using (OnFileHandle fp = OnUtil.OpenFile(bin, "rb"))
            {
                OnBinaryArchive a = new OnBinaryFile(IOn.archive_mode.read, fp);
                Assert.True(back.Read(ref a) && list.Read(ref a));
                // Both records have already been read, so a further list read fails.
                Assert.False(list.Read(ref a));
            }
            // The unchanged file matches its checksum. After one character is appended, it no
            // longer matches.
            Assert.True(back.CheckFile(data));
            File.AppendAllText(data, "!");
            Assert.False(back.CheckFile(data, true));
        }
    }
}
