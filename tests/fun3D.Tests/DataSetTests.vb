''' <summary>
''' Checks the two typed DataSets, dsF3D and dsProjekat. BuildScene fills one row in each table
''' through late-bound calls, and RoundTrip writes the set to XML and reads it into a fresh instance
''' of the same type. CheckScene then reads every value back through the relation accessors. The
''' other tests probe the schema directly: the auto-incremented unique jb key of every table but
''' FileInfo, the FileInfo version key, relations that neither require a parent nor cascade a
''' delete, and columns that throw StrongTypingException when null.
''' </summary>
Public Class DataSetTests

    ' The scene both round-trip tests use, built through the typed API; dsF3D and dsProjekat share the schema.
    Private Shared Function BuildScene(ds As Object) As Object
        ' ds is Object, so every member is resolved at run time; that lets one builder fill both
        ' sets, and a misnamed member fails only when a test runs.
        Dim s = ds.scena.NewscenaRow() : s.Name = "S1" : ds.scena.AddscenaRow(s)
        Dim uv = ds.UV.NewUVRow() : uv.XFun = "u*v" : uv.scenaRow = s : ds.UV.AddUVRow(uv)
        Dim u = ds.U.NewURow() : u.Name = "U1" : u.scenaRow = s : ds.U.AddURow(u)
        Dim p = ds.parametri.NewparametriRow() : p.Name = "a" : p.Value = 2.5F : p.UVRow = uv : ds.parametri.AddparametriRow(p)
        ' CheckScene reads the second argument back as funkcija.
        ds.dynParametri.AdddynParametriRow("t", "sin(t)", uv, Nothing)
        Dim l = ds.Lights.NewLightsRow() : l.Name = "L1" : l.Type = CByte(1) : l.Enabled = True : l.scenaRow = s : ds.Lights.AddLightsRow(l)
        Dim f = ds.Frames.NewFramesRow() : f.cz = 5.0F : f.scenaRow = s : ds.Frames.AddFramesRow(f)
        Dim ca = ds.CA.NewCARow() : ca.nivoa = 3 : ca.scenaRow = s : ds.CA.AddCARow(ca)
        ds.Matrix.AddMatrixRow(ca, CByte(7))
        Return ds
    End Function

    Private Shared Function RoundTrip(ds As DataSet) As DataSet
        Dim xml As New StringWriter()
        ds.WriteXml(xml)
        ' Creating the set's own type gives an empty copy carrying its schema, so ReadXml loads
        ' the data-only XML into typed columns and 2.5F comes back as a Single rather than text.
        Dim r = CType(Activator.CreateInstance(ds.GetType()), DataSet)
        r.ReadXml(New StringReader(xml.ToString()))
        Return r
    End Function

    Private Shared Sub CheckScene(r As Object)
        Dim s = r.scena(0), uv = s.GetUVRows()(0), p = r.parametri(0), l = s.GetLightsRows()(0), ca = s.GetCARows()(0)
        Assert.Equal(New Object() {"S1", "u*v", "U1", "a", 2.5F, "sin(t)", "L1", CByte(1), True, 5.0F, 3, CByte(7)},
                     New Object() {s.Name, uv.XFun, s.GetURows()(0).Name, p.Name, p.Value, r.dynParametri(0).funkcija,
                                   l.Name, l.Type, l.Enabled, s.GetFramesRows()(0).cz, ca.nivoa, ca.GetMatrixRows()(0).value})
        ' The parameter's parent must be the very row reached from the scene, so parent links are
        ' rebuilt from key values within the reloaded set.
        Assert.Same(uv, p.UVRow)
    End Sub

    <Fact>
    Public Sub F3DSceneRoundTripsThroughXml()
        Dim ds = CType(BuildScene(New dsF3D()), dsF3D)
        ds.FileInfo.AddFileInfoRow("1.0", "first")
        Dim r = CType(RoundTrip(ds), dsF3D)
        CheckScene(r)
        Assert.Equal("first", r.FileInfo.FindByFileVersion("1.0").Changes)
    End Sub

    <Fact>
    Public Sub ProjectRoundTripsThroughXml()
        CheckScene(RoundTrip(BuildScene(New dsProjekat())))
    End Sub

    <Fact>
    Public Sub KeysAreAutoIncrementedAndUnique()
        For Each ds In New DataSet() {New dsF3D(), New dsProjekat()}
            For Each t As DataTable In ds.Tables
                ' FileInfo is keyed by FileVersion instead of jb and is checked separately below.
                If t.TableName = "FileInfo" Then Continue For
                Dim a = t.Rows.Add(), b = t.Rows.Add()
                Assert.Equal(CInt(a("jb")) + 1, CInt(b("jb")))
                Assert.Throws(Of ConstraintException)(Sub() b("jb") = a("jb"))
            Next
        Next
        Dim f As New dsF3D()
        f.FileInfo.AddFileInfoRow("1.0", "x")
        Assert.Throws(Of ConstraintException)(Sub() f.FileInfo.AddFileInfoRow("1.0", "y"))
        Assert.Throws(Of NoNullAllowedException)(Sub() f.FileInfo.AddFileInfoRow(Nothing, "y"))
    End Sub

    <Fact>
    Public Sub RelationsNeedNoParentAndDoNotCascade()
        Dim ds As New dsF3D()
        Dim s = ds.scena.NewscenaRow() : ds.scena.AddscenaRow(s)
        Dim l = ds.Lights.NewLightsRow() : l.scenaRow = s : ds.Lights.AddLightsRow(l)
        ' pripadaSceni points at a scene key that does not exist. Adding still succeeds, so no
        ' foreign key constraint checks it, and scenaRow then returns Nothing.
        Dim orphan = ds.Frames.NewFramesRow() : orphan.pripadaSceni = s.jb + 1 : ds.Frames.AddFramesRow(orphan)
        Assert.Null(orphan.scenaRow)
        Assert.Same(s, l.scenaRow)
        s.Delete()
        ' Deleting the scene leaves its light untouched, so no delete rule cascades along the
        ' relation.
        Assert.Equal(DataRowState.Added, l.RowState)
    End Sub

    <Fact>
    Public Sub NullColumnsThrowStrongTypingException()
        Dim ds As New dsF3D()
        Dim s = ds.scena.NewscenaRow()
        ' A new scene row starts with the default name Scena1, while ShadeMode has no default and
        ' so reads as null.
        Assert.Equal("Scena1", s.Name)
        Assert.True(s.IsShadeModeNull())
        Assert.Throws(Of StrongTypingException)(Function() s.ShadeMode)
        s.SetNameNull()
        Assert.True(s.IsNameNull())
        Assert.Throws(Of StrongTypingException)(Function() ds.Lights.NewLightsRow().Enabled)
    End Sub
End Class
