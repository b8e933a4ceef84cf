'The rules the jobs rest on: strip decoding, relocation, file checks.
<Collection("Window")>
Public Class RuleTests
    Inherits OpenedFile

    <Fact>
    Public Sub StripDecodingAlternatesWindingAndDropsJoins()
        ReadPartOfile(OPath, V(1), 7, V(1) + 284, 9, OFile.Fmt)
        Dim t As New TableauxO
        t.InitTab(OPath, V(1), 7, V(1) + 284, 6, OFile.Fmt, 9)
        Dim bound As New TableauxO
        bound.InitTab(OPath, V(1), 7, V(1) + 284, 5, OFile.Fmt, 9)
        For Each tri In {New List(Of Short)() {Ind01, Ind02, Ind03}, New List(Of Short)() {t.ind01, t.ind02, t.ind03}}
            Assert.Equal({"2,1,6", "1,2,5", "0,3,4"}, tri.Select(Function(l) String.Join(",", l)))
        Next
        Assert.Equal(2, bound.ind01.Count)
    End Sub

    <Fact>
    Public Sub ImportIntoTheExportedPartGivesTheSameFile()
        Pick(1)
        F.ExportRawToolStripMenuItem.PerformClick()
        Dim s As String = Path.Combine(Dir, "same.o")
        F.ImportRaw(s)
        Assert.Equal(File.ReadAllBytes(OPath), File.ReadAllBytes(s))
    End Sub

    <Fact>
    Public Sub Open3dsRejectsOtherFiles()
        LireFichier(OPath)
        Assert.Equal("Error, imcompatible file...", F.TsLPath.Text)
        Assert.Empty(F.TVw.Nodes)
    End Sub

End Class
