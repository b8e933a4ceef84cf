'The window's modules share one state: all tests run in one collection, which disposes the window at the end.
<CollectionDefinition("Window")>
Public Class Window
    Implements ICollectionFixture(Of Window), IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Form1's default instance is shared by every test and is disposed once, after the whole
        ' collection.
        OFW3.My.MyProject.Forms.Form1.Dispose()
    End Sub
End Class

'A fresh two-part O file, opened through Form1's default instance as the window does.
Public MustInherit Class OpenedFile
    Implements IDisposable
    Protected ReadOnly F As Form1 = OFW3.My.MyProject.Forms.Form1
    ''' <summary>
    ''' Each test instance gets its own folder, named by a new GUID.
    ''' </summary>
    Protected ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "ofw3", Guid.NewGuid().ToString("N"))).FullName
    Protected ReadOnly OPath As String = Path.Combine(Dir, "a.o")
    'part 0: a quad strip; part 1: two strips joined by repeated indices, 9 indices (padded)
    Protected ReadOnly V As Integer() = OFile.Build(OPath, New Short() {0, 1, 2, 3}, New Short() {0, 1, 2, 3, 3, 4, 4, 5, 6})
    ''' <summary>
    ''' The layout is 7 vertices, a 4-byte value, 9 indices of 2 bytes, 2 pad bytes for the odd
    ''' count, and 8 bytes, as in Form1's EndOfBlock. With format 40 this gives 280 + 4 + 18 + 2 + 8
    ''' = 312.
    ''' </summary>
    Protected Const Block1 As Integer = 7 * OFile.Fmt + 4 + 18 + 2 + 8

    Public Sub New()
        Environment.CurrentDirectory = Dir
        F.Show()
        ' Reopening the fresh file resets the shared state that earlier tests left behind.
        F.OpenO(OPath)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Dir, True)
    End Sub

    Protected Sub Pick(ByVal k As Integer)
        ' Setting SelectedNode raises AfterSelect, which selects the first part of group k.
        F.TVo.SelectedNode = F.TVo.Nodes(k).Nodes(0)
    End Sub

    'runs a call that ends with a message box and closes the box
    Protected Sub Dismissing(ByVal a As Action)
        Dim t As New Timer With {.Interval = 200}
        ' Each tick closes every open form other than F. The tick runs while the message box's
        ' modal loop pumps messages.
        AddHandler t.Tick, Sub() Application.OpenForms.Cast(Of Form)().Where(Function(x) x IsNot F).ToList().ForEach(Sub(x) x.Close())
        t.Start()
        a()
        t.Dispose()
    End Sub

    Protected Function Export3ds(ByVal k As Integer) As String
        Pick(k)
        Dim p As String = Path.Combine(Dir, "p" & k & ".3ds")
        F.Export3ds(p)
        Return p
    End Function

End Class

'One test per job of the window.
<Collection("Window")>
Public Class JobTests
    Inherits OpenedFile

    <Fact>
    Public Sub OpenShowsCountsAndTree()
        ' The boxes show two part names, two groups and one block.
        Assert.Equal({"2", "2", "1"}, {F.TextBox2.Text, F.TextBox3.Text, F.TextBox4.Text})
        Assert.Equal({"grp1", "prt1"}, {F.TVo.Nodes(1).Text, F.TVo.Nodes(1).Nodes(0).Text})
    End Sub

    <Fact>
    Public Sub SelectFillsPartBoxes()
        Pick(1)
        ' The index table follows 7 vertices of 40 bytes and a 4-byte value (284). The last box is
        ' the block end minus &H40.
        Assert.Equal({"tx01", "7", "40", "9", V(1).ToString, (V(1) + 284).ToString, (V(1) + Block1 - &H40).ToString},
                     {F.TextBox19.Text, F.TextBox22.Text, F.TextBox23.Text, F.TextBox24.Text, F.TextBox26.Text, F.TextBox27.Text, F.TextBox16.Text})
    End Sub

    'the file can't be opened for writing: another reader shares it for reading only
    <Fact>
    Public Sub OpenAndSelectReadAFileSharedForReadingOnly()
        Using h As New FileStream(OPath, FileMode.Open, FileAccess.Read, FileShare.Read)
            F.OpenO(OPath)
            Pick(1)
        End Using
        Assert.Equal({"2", "tx01", "7"}, {F.TextBox3.Text, F.TextBox19.Text, F.TextBox22.Text})
    End Sub

    <Fact>
    Public Sub ExportRawCopiesThePartBlock()
        Pick(1)
        F.ExportRawToolStripMenuItem.PerformClick()
        ' oiftemp.dat must be exactly the Block1 bytes starting at part 1's vertex offset.
        Assert.Equal(File.ReadAllBytes(OPath).Skip(V(1)).Take(Block1), File.ReadAllBytes(Application.StartupPath & "\oiftemp.dat"))
    End Sub

    <Fact>
    Public Sub Export3dsWritesOneQuadPerTrianglePair()
        ' Part 1 is exported first, so the second export must replace its temp files rather than
        ' append to them. The length at offset 2 is the main chunk's length and must equal the
        ' file size.
        Export3ds(1)
        Dim b As Byte() = File.ReadAllBytes(Export3ds(0))
        Assert.Equal({570, 570}, {b.Length, BitConverter.ToInt32(b, 2)})
        'corners a, b, c, d = vertices 2, 1, 0, 3 keep their own uv; the V offset is 0
        Assert.Equal(New Single() {0, 1, 1, 0, 0, 0, 1, 1}, Floats(b, {&H40, &H41, 40, 0, 0, 0, 4, 0}, 8))
        Assert.Equal(New Single() {0}, Floats(b, {&H5A, &HA3, 10, 0, 0, 0}, 1))
    End Sub

    Private Function Floats(ByVal b As Byte(), ByVal head As Integer(), ByVal n As Integer) As Single()
        ' Finds the first position where all the head bytes match (First throws if there is none)
        ' and reads n floats after it. A 6-byte head at 100 gives floats at 106, 110 and so on.
        Dim i As Integer = Enumerable.Range(0, b.Length).First(Function(j) head.Select(Function(x, k) b(j + k) = x).All(Function(y) y)) + head.Length
        Return Enumerable.Range(0, n).Select(Function(k) BitConverter.ToSingle(b, i + 4 * k)).ToArray()
    End Function

    <Fact>
    Public Sub Open3dsFillsTreeAndVertices()
        Dim p As String = Export3ds(0)
        Dismissing(Sub() LireFichier(p))
        ' The root node shows the file name and its size.
        Assert.Equal({"p0.3ds (570 octets)", "obj_000001", "version: 3"}, {F.TVw.Nodes(0).Text, F.TVw.Nodes(0).Nodes(1).Nodes(0).Text, F.TsLVersion.Text})
        Assert.Equal({300.0F, 20.0F, -3.0F}, {Tbds_x(0), Tbds_y(0), Tbds_z(0)})
    End Sub

    'another reader holds the file open for reading only, as a read-only file allows only reading
    <Fact>
    Public Sub Open3dsReadsFileOpenForReadingElsewhere()
        Dim p As String = Export3ds(0)
        Using New FileStream(p, FileMode.Open, FileAccess.Read, FileShare.Read)
            Dismissing(Sub() LireFichier(p))
        End Using
        Dim faces As TreeNode = F.TVw.Nodes(0).Nodes(1).Nodes(0).LastNode
        Assert.Equal({"Face:", "Face Smoothing Group:"}, {faces.Text, faces.LastNode.Text})
    End Sub

    <Fact>
    Public Sub Write3dsVerticesIntoPart()
        Dim p As String = Export3ds(0)
        Dismissing(Sub() LireFichier(p))
        F.Write3dsToolStripMenuItem.PerformClick()
        ' Part 0 has 4 vertices, so its index table starts at 4 × 40 + 4 = 164.
        ReadPartOfile(OPath, V(0), 4, V(0) + 164, 4, OFile.Fmt)
        Assert.Equal({300.0F, 20.0F, -3.0F, 100.0F}, {Tb_x(0), Tb_y(0), Tb_z(0), Tb_x(2)})
    End Sub

    <Fact>
    Public Sub ImportRawReplacesPartInNewFile()
        Pick(1)
        F.ExportRawToolStripMenuItem.PerformClick()
        Pick(0)
        Dim s As String = Path.Combine(Dir, "new.o")
        F.ImportRaw(s)
        ' Part 0's block is 4 × 40 + 4 + 8 + 0 + 8 = 180 bytes and is replaced by part 1's Block1
        ' bytes.
        Assert.Equal(New FileInfo(OPath).Length + Block1 - 180, New FileInfo(s).Length)
        Pick(0)
        ' ImportRaw reopened the new file, so parts are picked again. Both parts now show the
        ' 7-vertex, 9-index block.
        Assert.Equal({"tx00", "7", "9"}, {F.TextBox19.Text, F.TextBox22.Text, F.TextBox24.Text})
        ReadPartOfile(s, o_SelectVerticeOffset, 7, o_SelectIndiceOffset, 9, OFile.Fmt)
        Assert.Equal({1700.0F, 3}, {Tb_x(6), Ind01.Count})
        Pick(1)
        Assert.Equal({"tx01", "7", "9"}, {F.TextBox19.Text, F.TextBox22.Text, F.TextBox24.Text})
        ReadPartOfile(s, o_SelectVerticeOffset, 7, o_SelectIndiceOffset, 9, OFile.Fmt)
        Assert.Equal({1700.0F, 3}, {Tb_x(6), Ind01.Count})
        Assert.StartsWith("test.o: 2 parts", F.LblFile.Text)
        Assert.Equal(o_RelDataHeader(2, 1), o_SortLstring.GetKey(0))
    End Sub

    <Fact>
    Public Sub ReadAndWritePartVertices()
        Pick(1)
        F.ReadPartToolStripMenuItem.PerformClick()
        Dim node As TreeNode = F.TVo.Nodes(1).Nodes(0)
        Assert.Equal({"Vertices: 7", "Triangles: 3", "6 ; 5 ; 4"}, {node.Nodes(0).Text, node.Nodes(1).Text, node.Nodes(1).Nodes(2).Text})
        ' Tb_x is set directly, as a label edit would set it.
        Tb_x(6) = 5
        F.WritePartToolStripMenuItem.PerformClick()
        ReadPartOfile(OPath, V(1), 7, V(1) + 284, 9, OFile.Fmt)
        ' Vertex 5 is unchanged and vertex 6 holds the new value after writing.
        Assert.Equal({1600.0F, 5.0F}, {Tb_x(5), Tb_x(6)})
    End Sub

    Private Function Export3dm(ByVal k As Integer) As String
        Pick(k)
        Dim p As String = Path.Combine(Dir, "p" & k & ".3dm")
        Dismissing(Sub() F.Export3dm(p))
        F.Open3dm(p)
        Return p
    End Function

    <Fact>
    Public Sub Export3dmWritesVersionOfMenu()
        ' The item is clicked once before the export and once after it.
        ' Open3dmShowsCountsAndLayers expects version 3 without the click.
        F.RhinoToolStripMenuItem.PerformClick()
        Export3dm(1)
        F.RhinoToolStripMenuItem.PerformClick()
        Assert.Equal({"4", "part 1 tx01"}, {F.TextBox41.Text, F.Lsb_3dmlayer.Items(0)})
    End Sub

    <Fact>
    Public Sub Open3dmShowsCountsAndLayers()
        ' A stale item checks that Open3dm clears the layer list.
        F.Lsb_3dmlayer.Items.Add("old")
        Dim p As String = Export3dm(1)
        Assert.Equal({"1", "1", "0", "0", "1", "3", FileLen(p).ToString},
                     {F.TextBox29.Text, F.TextBox32.Text, F.TextBox38.Text, F.TextBox39.Text, F.TextBox40.Text, F.TextBox41.Text, F.TextBox42.Text})
        Assert.Equal({"part 1 tx01"}, F.Lsb_3dmlayer.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub SelectedLayerListsMesh()
        Export3dm(1)
        F.Lsb_3dmlayer.SelectedIndex = 0
        Assert.Equal({"7", "3", "1"}, {F.TextBox43.Text, F.TextBox44.Text, F.TextBox47.Text})
        Assert.Equal("11.000000 ; -0.010000 ; 0.000000 ; 0.000000 ; 1.000000", F.Lsb_3dm.Items(0))
        Assert.Equal({"2 ; 1 ; 0", "1 ; 2 ; 3", "6 ; 5 ; 4"}, F.Lsb_3dmind.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub Export3dmKeepsIndicesAbove32767()
        ' -32768 has the bit pattern of 32768. The test expects it read back as 32768, giving
        ' 32769 vertices.
        OFile.Build(OPath, New Short() {0, 1, -32768}, New Short() {0, 1, 2})
        F.OpenO(OPath)
        Export3dm(0)
        'Mono lays the list box out again after each of the 32769 vertex lines
        F.Lsb_3dm.BeginUpdate()
        F.Lsb_3dmlayer.SelectedIndex = 0
        F.Lsb_3dm.EndUpdate()
        Assert.Equal({"32769", "1", "32768 ; 1 ; 0"}, {F.TextBox43.Text, F.TextBox44.Text, F.Lsb_3dmind.Items(0)})
    End Sub

End Class
