'The rules the jobs rest on: strip decoding, relocation, file checks.
<Collection("Window")>
Public Class RuleTests
    Inherits OpenedFile

    <Fact>
    Public Sub StripDecodingAlternatesWindingAndDropsJoins()
        ' 284 is the size of part 1's vertex block in OFile's layout: 7 vertices of ten 4-byte
        ' singles (280 bytes) plus the 4-byte count written before the strip. V(1) + 284 is
        ' therefore where the 9 strip entries start.
        ReadPartOfile(OPath, V(1), 7, V(1) + 284, 9, OFile.Fmt)
        Dim t As New TableauxO
        t.InitTab(OPath, V(1), 7, V(1) + 284, 6, OFile.Fmt, 9)
        Dim bound As New TableauxO
        ' The same part read with 5 in place of 6 must keep only two triangles, as checked below.
        bound.InitTab(OPath, V(1), 7, V(1) + 284, 5, OFile.Fmt, 9)
        ' Each list holds one corner of every triangle, so read as columns the triangles are
        ' (2,1,0), (1,2,3) and (6,5,4). The winding flips from one triangle to the next, and the
        ' triangles across the join are gone; both readers must agree.
        For Each tri In {New List(Of Integer)() {Ind01, Ind02, Ind03}, New List(Of Integer)() {t.ind01, t.ind02, t.ind03}}
            Assert.Equal({"2,1,6", "1,2,5", "0,3,4"}, tri.Select(Function(l) String.Join(",", l)))
        Next
        Assert.Equal(2, bound.ind01.Count)
        'a restart marker in the middle of a pass drops both of its triangles, in the part listing and the 3DS export
        Dim rPath As String = Path.Combine(Dir, "r.o")
        Dim rV As Integer() = OFile.Build(rPath, New Short() {0, 1, 2, 3}, New Short() {0, 1, 2, -1S, 3, 4, 5, 6})
        ' With the marker skipped, part 1's highest index is 6, so OFile gives it 7 vertices and
        ' its 8 strip entries again start 284 bytes after rV(1).
        ReadPartOfile(rPath, rV(1), 7, rV(1) + 284, 8, OFile.Fmt)
        Dim tr As New TableauxO
        tr.InitTab(rPath, rV(1), 7, rV(1) + 284, 6, OFile.Fmt, 8)
        For Each tri In {New List(Of Integer)() {Ind01, Ind02, Ind03}, New List(Of Integer)() {tr.ind01, tr.ind02, tr.ind03}}
            ' Read as columns these are (2,1,0), then (5,4,3) and (4,5,6): after the marker the
            ' winding starts over in the same order as at the strip's start.
            Assert.Equal({"2,5,4", "1,4,5", "0,3,6"}, tri.Select(Function(l) String.Join(",", l)))
        Next
        F.OpenO(rPath)
        Assert.Equal(1089, New FileInfo(Export3ds(1)).Length)
    End Sub

    <Fact>
    Public Sub ImportIntoTheExportedPartGivesTheSameFile()
        Pick(1)
        F.ExportRawToolStripMenuItem.PerformClick()
        Dim s As String = Path.Combine(Dir, "same.o")
        ' Exporting part 1 raw and importing that data again must write a file identical byte for
        ' byte to the one it came from.
        F.ImportRaw(s)
        Assert.Equal(File.ReadAllBytes(OPath), File.ReadAllBytes(s))
    End Sub

    <Fact>
    Public Sub Open3dsRejectsOtherFiles()
        LireFichier(OPath)
        Assert.Equal("Error, imcompatible file...", F.TsLPath.Text)
        Assert.Empty(F.TVw.Nodes)
    End Sub

    'one object, nothing after it; its material list of four faces is not read, only its name
    <Fact>
    Public Sub Open3dsReadsFileEndingInObject()
        Dim faces As Byte() = Shorts(4, 0, 1, 2, 0, 0, 1, 2, 0, 0, 1, 2, 0, 0, 1, 2, 0)
        ' A vertex count of 3 followed by the nine singles 1 to 9, that is three vertices.
        Dim vertices As Byte() = Shorts(3).Concat(Enumerable.Range(1, 9).SelectMany(Function(i) BitConverter.GetBytes(CSng(i)))).ToArray()
        Dim mesh As Byte() = Chunk(OBJ_TRIMESH, Chunk(TRI_VERTEXL, vertices), Chunk(TRI_FACEL1, faces, Chunk(TRIANGULARMATERIALindentifier, Text.Encoding.ASCII.GetBytes("mat" & Chr(0)), Shorts(4, 0, 1, 2, 3))))
        Dim p As String = Path.Combine(Dir, "end.3ds")
        File.WriteAllBytes(p, Chunk(&H4D4D, Chunk(2, BitConverter.GetBytes(3)), Chunk(EDIT3DS, Chunk(EDIT_OBJECT, Text.Encoding.ASCII.GetBytes("box" & Chr(0)), mesh))))
        Dismissing(Sub() LireFichier(p))
        Assert.Equal({"box", "Vertex: X,Y,Z: 3"}, {F.TVw.Nodes(0).Nodes(1).Nodes(0).Text, F.TVw.Nodes(0).Nodes(1).Nodes(0).Nodes(0).Text})
    End Sub

    'the keyframer's pivot 2, 3, 0 holds the bytes 00 40, the object chunk's ID, inside its data
    <Fact>
    Public Sub Open3dsFindsObjectsOnlyAtChunkStarts()
        Dim pivot As Byte() = New Single() {2, 3, 0}.SelectMany(Function(x) BitConverter.GetBytes(x)).ToArray()
        Dim p As String = Path.Combine(Dir, "kf.3ds")
        ' The keyframer chunk follows the edit chunk, so a scan matching 00 40 anywhere in chunk
        ' data would report a second object from the pivot.
        File.WriteAllBytes(p, Chunk(&H4D4D, Chunk(2, BitConverter.GetBytes(3)), Chunk(EDIT3DS, Chunk(EDIT_OBJECT, Text.Encoding.ASCII.GetBytes("box" & Chr(0)))), Chunk(KEYF3DS, Chunk(&HB002S, Chunk(&HB013S, pivot)))))
        Dismissing(Sub() LireFichier(p))
        Assert.Equal({"box"}, F.TVw.Nodes(0).Nodes(1).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
    End Sub

    'a 3DS chunk: ID, length with its 6-byte header, data
    Private Function Chunk(ByVal id As Integer, ByVal ParamArray data()() As Byte) As Byte()
        Dim body As Byte() = data.SelectMany(Function(b) b).ToArray()
        ' CShort keeps the ID to 16 bits, so IDs above &H7FFF are passed as Short literals such as
        ' &HB002S. For example, Chunk(2, four bytes) gives the 2-byte ID, then 10 as a 4-byte
        ' length, then the four bytes.
        Return BitConverter.GetBytes(CShort(id)).Concat(BitConverter.GetBytes(body.Length + 6)).Concat(body).ToArray()
    End Function

    Private Function Shorts(ByVal ParamArray v() As Short) As Byte()
        Return v.SelectMany(Function(x) BitConverter.GetBytes(x)).ToArray()
    End Function

End Class
