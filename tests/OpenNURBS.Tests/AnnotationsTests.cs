using System.Drawing;
using System.IO;
using MIROZO.OpenNURBS;
using Xunit;

namespace OpenNURBS.Tests
{
    public class AnnotationsTests
    {
        static void Near(double e, double a) => Assert.InRange(a, e - 1e-9, e + 1e-9);
        static OnPlane PlaneZ5() => new OnPlane(new On3dPoint(0, 0, 5), new On3dVector(0, 0, 1));

        static OnLinearDimension2 Linear()
        {
            var d = new OnLinearDimension2();
            d.SetPlane(PlaneZ5());
            d.SetPointCount(5);
            d.SetPoint(0, new On2dPoint(1, 0));
            d.SetPoint(1, new On2dPoint(7, 2));
            d.SetPoint(2, new On2dPoint(4, 0));
            d.SetPoint(3, new On2dPoint(9, 2));
            return d;
        }

        [Fact]
        public void LinearDimensionMeasuresItsPointsOnThePlane()
        {
            var d = Linear();
            Assert.True(d.IsDimension() && d.IsValid());
            Near(3, d.NumericValue());
            Near(1, d.Dim2dPoint(1).x);
            Near(2.5, d.Dim2dPoint(4).x);
            Near(5, d.Dim3dPoint(3).z);
            Assert.Equal(3, d.Repair());
            Assert.Equal("<>", OnLinearDimension2.DefaultText());
            var a = new double[4];
            bool inside = false;
            d.SetTextDisplayMode(OnEnumerations.eTextDisplayMode.dtInLine);
            Assert.Equal(2, d.GetDimensionLineSegments(new Rectangle(0, 0, 256, 256), 256, null, new OnDimStyle(), 1, null, a, ref inside));
            Assert.True(inside);
            Assert.True(a[1] < 0.5 && a[2] > 0.5 && a[3] == 1);
            Near(3, d.Duplicate().NumericValue());
        }

        [Fact]
        public void NewDimensionsHaveTheirPointCount()
        {
            var d = new OnLinearDimension2();
            d.SetPoint(2, new On2dPoint(7, 0));
            Near(7, d.NumericValue());
            Assert.True(d.IsValid());
            Assert.Equal(new[] { 4, 4, 2 }, new[] { new OnRadialDimension2().PointCount(), new OnAngularDimension2().PointCount(), new OnOrdinateDimension2().PointCount() });
        }

        [Fact]
        public void ScalingADimensionScalesItsPoints()
        {
            var d = Linear();
            Assert.True(d.Scale(2));
            Near(6, d.NumericValue());
            Near(10, d.Dim3dPoint(3).z);
        }

        [Fact]
        public void RadialAngularAndOrdinateDimensionsFromPoints()
        {
            var r = new OnRadialDimension2();
            Assert.True(r.CreateFromPoints(new On3dPoint(1, 1, 0), new On3dPoint(1, 3, 0), new On3dVector(1, 0, 0), new On3dVector(0, 0, 1), 1));
            Near(2, r.NumericValue());
            var tip = new On2dPoint(0, 0);
            Assert.True(r.GetArrowHeadTip(ref tip));
            Near(2, tip.y);
            var g = new OnAngularDimension2();
            var arc = new On3dPoint(2, 2, 0);
            var n = new On3dVector(0, 0, 0);
            Assert.True(g.CreateFromPoints(new On3dPoint(0, 0, 0), new On3dPoint(1, 0, 0), new On3dPoint(0, 1, 0), ref arc, ref n));
            Near(90, g.NumericValue());
            Near(1, n.z);
            Near(System.Math.Sqrt(8), g.Radius());
            var o = new OnOrdinateDimension2();
            o.SetPointCount(2);
            o.SetPoint(0, new On2dPoint(3, 4));
            o.SetPoint(1, new On2dPoint(3, 10));
            Assert.Equal(0, o.ImpliedDirection());
            Near(3, o.NumericValue());
            o.SetDirection(1);
            Near(4, o.NumericValue());
        }

        [Fact]
        public void TextLeaderAndDotKeepTheirData()
        {
            var t = new OnTextEntity2();
            t.SetHeight(2.5);
            t.SetPlane(PlaneZ5());
            Assert.True(t.IsText());
            Near(2.5, t.Height());
            Near(5, t.Plane().origin.z);
            Assert.Equal("", t.UserText());
            var l = new OnLeader2();
            l.AddPoint(new On2dPoint(0, 0));
            l.AddPoint(new On2dPoint(0, 4));
            l.AddPoint(new On2dPoint(3, 4));
            Assert.True(l.IsLeader());
            Assert.Equal(3, l.PointCount());
            var v = new On2dVector(0, 0);
            Assert.True(l.GetArrowHeadDirection(ref v));
            Near(-1, v.y);
            Assert.True(l.RemovePoint());
            Assert.False(l.RemovePoint(5));
            Assert.Equal(2, l.PointCount());
            var dot = new OnTextDot();
            dot.SetPoint(new On3dPoint(1, 2, 3));
            dot.SetHeight(20);
            Assert.Equal(20, dot.Height());
            Near(3, dot.Point().z);
            Assert.Equal("Arial", dot.FontFace());
        }

        [Fact]
        public void AReadOnlyDotGivesItsPointAndHeight()
        {
            var dot = new OnTextDot();
            dot.SetPoint(new On3dPoint(1, 2, 3));
            dot.SetHeight(20);
            var view = (OnTextDot)OnTextDot.ConstCast(dot);
            Near(3, view.Point().z);
            Assert.Equal(20, view.Height());
        }

        [Fact]
        public void InvalidAnnotationsAreReported()
        {
            var w = new StringWriter();
            var d = new OnLinearDimension2();
            d.SetPointCount(2);
            Assert.False(d.IsValid(new OnTextLog(w)));
            Assert.Contains("ON_LinearDimension2", w.ToString());
            var o = new OnOrdinateDimension2();
            o.SetKinkOffset(7, 1.0);
            Assert.Equal(OnUtil.On_UNSET_VALUE, o.KinkOffset(7));
            Assert.Equal(OnUtil.On_UNSET_VALUE, d.Dim2dPoint(9).x);
        }

        [Fact]
        public void DimStyleDefaultsFieldsAndOverrides()
        {
            var s = new OnDimStyle();
            Near(1, s.TextHeight());
            Assert.Equal("", s.Name());
            Assert.True(s.IsFieldValid(IOnDimStyle.eField.fn_textheight));
            var o = new OnDimStyle();
            o.InvalidateAllFields();
            o.SetTextHeight(2);
            o.SetArrowSize(3);
            o.InvalidateField(IOnDimStyle.eField.fn_arrowsize);
            Assert.True(o.IsFieldValid(IOnDimStyle.eField.fn_textheight));
            s.Composite(o);
            Near(2, s.TextHeight());
            Near(1, s.ArrowSize());
            o.ValidateField((IOnDimStyle.eField)40);
            Assert.False(o.IsFieldValid((IOnDimStyle.eField)40));
            var f = new OnFont();
            Assert.Equal("Arial", f.FontFaceName());
            f.SetBold(true);
            Assert.True(f.IsBold());
        }

        [Fact]
        public void HatchPatternKeepsItsLinesAndFillType()
        {
            var p = new OnHatchPattern();
            p.SetFillType(IOnHatchPattern.eFillType.ftLines);
            var l = new OnHatchLine();
            l.SetAngle(System.Math.PI / 4);
            l.AppendDash(0.5);
            l.AppendDash(-0.25);
            Assert.Equal(0, p.AddHatchLine(l));
            Assert.Equal(IOnHatchPattern.eFillType.ftLines, p.FillType());
            var q = (OnHatchLine)p.HatchLine(0);
            Near(System.Math.PI / 4, q.Angle());
            Assert.Equal(2, q.DashCount());
            Near(0.75, q.GetPatternLength());
            Assert.Null(p.HatchLine(1));
        }

        [Fact]
        public void LinePatternNeedsALine()
        {
            var p = new OnHatchPattern();
            p.SetFillType(IOnHatchPattern.eFillType.ftLines);
            Assert.False(p.IsValid());
            p.AddHatchLine(new OnHatchLine());
            Assert.True(p.IsValid());
        }

        [Fact]
        public void HatchPlacesItsLoopsOnThePlane()
        {
            var c = OnNurbsCurve.New(2, false, 2, 5);
            double[,] xy = { { 0, 0 }, { 2, 0 }, { 2, 1 }, { 0, 1 }, { 0, 0 } };
            for (int i = 0; i < 5; i++) c.SetCV(i, new On3dPoint(xy[i, 0], xy[i, 1], 0));
            c.MakeClampedUniformKnotVector();
            var h = new OnHatch();
            h.SetPlane(PlaneZ5());
            h.AddLoop(new OnHatchLoop(c, IOnHatchLoop.eLoopType.ltOuter));
            Assert.Equal(1, h.LoopCount());
            Assert.True(h.IsValid());
            Near(5, h.LoopCurve3d(0).PointAtStart().z);
            var box = h.BoundingBox();
            Near(2, box.m_max.x); Near(5, box.m_min.z);
            var copy = h.DuplicateHatch();
            Assert.True(h.RemoveLoop(0));
            Assert.False(h.RemoveLoop(0));
            Assert.Equal(1, copy.LoopCount());
            Assert.NotNull(copy.Loop(0).Curve());
        }

        [Fact]
        public void AnnotationsGoThroughA3dmFile()
        {
            var model = new OnXModel();
            var layer = new OnLayer();
            layer.SetLayerIndex(0);
            layer.SetLayerName("notes");
            model.m_layer_table.Append(layer);
            var dot = new OnTextDot();
            dot.SetPoint(new On3dPoint(1, 2, 3));
            var leader = new OnLeader2();
            leader.AddPoint(new On2dPoint(0, 0));
            leader.AddPoint(new On2dPoint(2, 2));
            foreach (OnObject g in new OnObject[] { Linear(), dot, leader })
                model.m_object_table.Append(new OnXModel_Object { m_object = g, m_attributes = new On3dmObjectAttributes { m_layer_index = 0 } });
            model.Polish();
            string path = Path.Combine(Path.GetTempPath(), System.Guid.NewGuid().ToString("N") + ".3dm");
            using (OnFileHandle fp = OnUtil.OpenFile(path, "wb"))
                Assert.True(model.Write(new OnBinaryFile(IOn.archive_mode.write3dm, fp), 7));
            var back = new OnXModel();
            using (OnFileHandle fp = OnUtil.OpenFile(path, "rb"))
            {
                OnBinaryArchive a = new OnBinaryFile(IOn.archive_mode.read3dm, fp);
                Assert.True(back.Read(ref a));
            }
            var d = (OnLinearDimension2)OnLinearDimension2.ConstCast(back.m_object_table[0].m_object);
            Near(3, d.NumericValue());
            Near(5, d.Plane().origin.z);
            Near(3, ((OnTextDot)OnTextDot.ConstCast(back.m_object_table[1].m_object)).m_point.z);
            Assert.Equal(2, ((OnLeader2)OnLeader2.ConstCast(back.m_object_table[2].m_object)).PointCount());
        }
    }
}
