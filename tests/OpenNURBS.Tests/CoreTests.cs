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
            var copy = (OnLayer)layer.Duplicate();
            copy.SetLayerName("copy");
            Assert.Equal("second one", layer.LayerName());
            Assert.Equal("copy", copy.LayerName());
        }

        [Fact]
        public void ClassTagDrivesCastAndClassId()
        {
            OnObject o = new OnLayer();
            Assert.NotNull(OnLayer.Cast(o));
            Assert.Null(OnMaterial.Cast(o));
            var id = o.ClassId();
            Assert.Equal("ON_Layer", id.ClassName());
            Assert.Equal("ON_Object", id.BaseClassName());
            Assert.True(o.IsKindOf(id));
            Assert.NotNull(OnLayer.Cast(o.Duplicate()));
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
            var lines = w.ToString().Replace("\r", "").Split('\n');
            Assert.Equal("top", lines[0]);
            Assert.True(lines[1].Length > "inner".Length && lines[1].TrimStart() == "inner");
            Assert.StartsWith("1.5", lines[2]);
        }

        [Fact]
        public void NewUuidListIsEmptyAndFreedHandlesDoNotLeakText()
        {
            var list = new OnUuidList(4);
            Assert.Equal(0, list.Count());
            Assert.Null(list.Array());
            for (int i = 0; i < 3; i++)
            {
                var old = new OnLayer();
                old.SetLayerName("old" + i);
                old.Dispose();
            }
            Assert.Equal("", new OnLayer().LayerName());
        }
    }
}
