''' <summary>
''' Shows an O file's groups and parts in a tree and moves the selected part's geometry between the
''' O file and raw, 3DS and 3DM files, through module routines and module-level state. Opening a
''' file resets that state and rebuilds the tree. Selecting a part node calls o_AfterSelected, which
''' sets the o_Select values that the export, import and part read and write handlers then use. So a
''' part must be selected before those menus. OPath and PartNode keep the open file and the selected
''' node between handlers. ExportVnb and ExportInb pass the counts of the last raw export to
''' ImportRaw, so Export Raw has to come before Import Raw.
''' </summary>
Public Class Form1

    Private OPath As String
    'vertex and index counts of the part written to oiftemp.dat
    Private ExportVnb As Integer
    Private ExportInb As Integer
    Private PartNode As TreeNode
    Private Path3dm As String

    Private Sub OpenOToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenOToolStripMenuItem.Click
        OpenFileDialog1.Filter = "O files (*.o)|*.o|All files (*.*)|*.*"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then OpenO(OpenFileDialog1.FileName)
    End Sub

    Public Sub OpenO(ByVal path As String)
        ' o_RdParts is emptied to zero elements (upper bound -1) before o_NetClasse and o_Oreader
        ' run, the same order ImportRaw uses on its work copy.
        ReDim o_RdParts(-1)
        o_NetClasse()
        o_Oreader(path)
        OPath = path
        TsLPath.Text = path
        TextBox2.Text = o_NombreDeFSHName.ToString
        TextBox3.Text = o_NombreDeGroup.ToString
        TextBox4.Text = o_NombreDeBlock.ToString
        ' Names read from the file are shown without their trailing NUL characters, here and in
        ' the tree nodes.
        LblFile.Text = o_FileNameInternal.TrimEnd(Chr(0)) & ": " & o_NombreDePart & " parts, " & _
            o_BlockVariations & " variation(s), " & o_SortLstring.Count & " symbols"
        TVo.Nodes.Clear()
        ' k runs on across groups, because o_GroupList(g) is the number of parts in group g. For
        ' example, counts 2 and 3 put part names 0–1 under group 0 and 2–4 under group 1, and a
        ' count of 0 adds no child.
        Dim k As Integer = 0
        For g As Integer = 0 To o_GroupStringList.Count - 1
            Dim gn As TreeNode = TVo.Nodes.Add(o_GroupStringList(g).TrimEnd(Chr(0)))
            For j As Integer = 1 To o_GroupList(g)
                gn.Nodes.Add(o_PartStringList(k).TrimEnd(Chr(0)))
                k += 1
            Next
        Next
        TVo.ExpandAll()
    End Sub

    Private Sub TVo_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TVo.AfterSelect
        ' Only part nodes (level 1) are handled. Group nodes and the vertex and triangle lines
        ' that ReadPart adds are ignored, so PartNode stays on the last selected part.
        If e.Node.Level <> 1 Then Return
        PartNode = e.Node
        o_AfterSelected(OPath, e.Node.Parent.Index, e.Node.Index)
        TextBox19.Text = o_SelectFSHname.TrimEnd(Chr(0))
        TextBox22.Text = o_SelectVerticeNb.ToString
        TextBox23.Text = o_SelectPartFormat.ToString
        TextBox24.Text = o_SelectIndiceNb.ToString
        TextBox26.Text = o_SelectVerticeOffset.ToString
        TextBox27.Text = o_SelectIndiceOffset.ToString
        ' The block end minus &H40 is kept in TextBox16, and ImportRaw reads it back as ofpt.
        TextBox16.Text = (EndOfBlock() - &H40).ToString
        LblPart.Text = "Part " & o_SelectPart & ", render data at " & o_SelectRenderOffset & " (" & o_SelectRenderLengh & " bytes)"
    End Sub

    'end of the selected part's block as ExportOText lays it out: vertices, 1, indices, pad, 1, 0
    Private Function EndOfBlock() As Integer
        Return o_SelectIndiceOffset + 2 * o_SelectIndiceNb + 2 * (o_SelectIndiceNb Mod 2) + 8
    End Function

    Private Sub ExportRawToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExportRawToolStripMenuItem.Click
        ExportOText(OPath)
        ' The counts come from the boxes that the last selection filled, so ImportRaw can size the
        ' imported block even after another part is selected.
        ExportVnb = CInt(TextBox22.Text)
        ExportInb = CInt(TextBox24.Text)
        TsLPath.Text = Application.StartupPath & "\oiftemp.dat written."
    End Sub

    Private Sub Export3dsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Export3dsToolStripMenuItem.Click
        SaveFileDialog1.Filter = "3DS files (*.3ds)|*.3ds"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then Export3ds(SaveFileDialog1.FileName)
    End Sub

    Public Sub Export3ds(ByVal path As String)
        'the three files are opened in append mode
        For Each f As String In New String() {"E:\temp0.tmp", "E:\temp.tmp", path}
            ' File.Delete ignores a missing file, so the first export works too; without the
            ' deletes, a new export would be appended to the old data.
            IO.File.Delete(f)
        Next
        InitTabDS(OPath, o_SelectVerticeOffset, o_SelectVerticeNb, o_SelectIndiceOffset, o_SelectVerticeNb - 1, o_SelectPartFormat, o_SelectIndiceNb)
        boucleFFAF()
        boucle0040()
        ' The two loops must run first, because the temp files' lengths are measured as arguments
        ' for writeHeader.
        writeHeader(path, "E:\temp0.tmp", CInt(FileLen("E:\temp0.tmp")), "E:\temp.tmp", CInt(FileLen("E:\temp.tmp")))
        TsLPath.Text = path & " written."
    End Sub

    Private Sub Open3dsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Open3dsToolStripMenuItem.Click
        OpenFileDialog1.Filter = "3DS files (*.3ds)|*.3ds|All files (*.*)|*.*"
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Return
        'LireFichier lets events run while it reads
        MenuStrip1.Enabled = False
        LireFichier(OpenFileDialog1.FileName)
        MenuStrip1.Enabled = True
        TVw.ExpandAll()
    End Sub

    Private Sub Write3dsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Write3dsToolStripMenuItem.Click
        WriteVertexFrom3ds(OPath, o_SelectVerticeNb, o_SelectPartFormat, o_SelectVerticeOffset)
        ' Both counts are shown because the 3DS vertex count can differ from the part's vertex
        ' count.
        TsLPath.Text = Tbds_x.Count & " 3DS vertices, " & o_SelectVerticeNb & " written to " & OPath
    End Sub

    Private Sub ImportRawToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImportRawToolStripMenuItem.Click
        SaveFileDialog1.Filter = "O files (*.o)|*.o"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then ImportRaw(SaveFileDialog1.FileName)
    End Sub

    'Patches a copy of the opened file with the old layout's tables, then splices oiftemp.dat in place of the part's block.
    Public Sub ImportRaw(ByVal s As String)
        ' The selected node and TextBox16 are read before o_NetClasse and o_Oreader switch the
        ' shared state to the work copy.
        Dim gp As Integer = PartNode.Parent.Index
        Dim gpp As Integer = PartNode.Index
        Dim ofpt As Integer = CInt(TextBox16.Text)
        Dim w As String = s & ".work"
        ' All patches go into the copy s & ".work", which is overwritten if it exists. The file at
        ' OPath is only read.
        IO.File.Copy(OPath, w, True)
        o_NetClasse()
        o_Oreader(w)
        o_AfterSelected(w, gp, gpp)
        Dim v As Integer = o_SelectVerticeOffset
        Dim r As Integer = EndOfBlock()
        ' d is the size change of the block: for example, a 180-byte block replaced by a 312-byte
        ' oiftemp.dat gives d = 132, and a smaller file gives a negative d.
        Dim d As Integer = CInt(FileLen(Application.StartupPath & "\oiftemp.dat")) - (r - v)
        ' p counts the o_PartList entries x with x + &H40 <= v. With entries 0 and 300 and v =
        ' &H40, only 300 lies beyond, so p = 2 - 1 = 1.
        Dim p As Integer = o_PartList.Count - o_PartList.Where(Function(x) x + &H40 > v).Count()
        DataHeaderModif(w, d, p)
        reldataModif(w, d, ofpt)
        SymtabModif(w, d, ofpt)
        For prt As Integer = 0 To o_PartList.Count - 1
            ' The other parts' render data is shifted by d. The selected part is rewritten
            ' separately with the exported counts.
            If prt <> o_SelectPart Then AllRenderModif(w, prt, v, d)
        Next
        ' The new index table follows the exported vertices and a 4-byte value: 7 vertices in
        ' format 40 put it at v + 284.
        RenderImportedModif(w, v, o_SelectVerticeNb, o_SelectIndiceOffset, o_SelectIndiceNb, ExportVnb, _
                            v + ExportVnb * o_SelectPartFormat + 4, ExportInb, o_SelectPart, ExportInb, d)
        DataModif(w, d)
        ' The splice comes after every table in w is patched, and it uses v and r as measured
        ' before any change.
        ImportTempFile(w, v, r, s)
        IO.File.Delete(w)
        ' Reopening s rebuilds the tree and state from the new file, so a part has to be selected
        ' again.
        OpenO(s)
    End Sub

    'Lists the part's vertices (editable labels) and triangles under its node.
    Private Sub ReadPartToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReadPartToolStripMenuItem.Click
        ReadPartOfile(OPath, o_SelectVerticeOffset, o_SelectVerticeNb, o_SelectIndiceOffset, o_SelectIndiceNb, o_SelectPartFormat)
        Dim t As New TableauxO
        t.InitTab(OPath, o_SelectVerticeOffset, o_SelectVerticeNb, o_SelectIndiceOffset, o_SelectVerticeNb - 1, o_SelectPartFormat, o_SelectIndiceNb)
        ' Old child lines are removed so that repeated reads don't duplicate them.
        PartNode.Nodes.Clear()
        Dim vn As TreeNode = PartNode.Nodes.Add("Vertices: " & Tb_x.Count)
        For i As Integer = 0 To Tb_x.Count - 1
            vn.Nodes.Add(Tb_x(i) & " ; " & Tb_y(i) & " ; " & Tb_z(i))
        Next
        Dim tn As TreeNode = PartNode.Nodes.Add("Triangles: " & t.ind01.Count)
        For i As Integer = 0 To t.ind01.Count - 1
            tn.Nodes.Add(t.ind01(i) & " ; " & t.ind02(i) & " ; " & t.ind03(i))
        Next
        vn.Expand()
    End Sub

    Private Sub TVo_BeforeLabelEdit(ByVal sender As Object, ByVal e As NodeLabelEditEventArgs) Handles TVo.BeforeLabelEdit
        ' Only vertex lines can be edited: level 3 under the first child ("Vertices:"); triangle
        ' lines sit under index 1.
        e.CancelEdit = e.Node.Level <> 3 OrElse e.Node.Parent.Index <> 0
    End Sub

    Private Sub TVo_AfterLabelEdit(ByVal sender As Object, ByVal e As NodeLabelEditEventArgs) Handles TVo.AfterLabelEdit
        ' e.Label is Nothing when the edit ends without a new text. The node index is the vertex
        ' index, and only the Tb arrays change until Write Part.
        If e.Label Is Nothing Then Return
        Dim xyz() As String = e.Label.Split(";"c)
        Tb_x(e.Node.Index) = CSng(xyz(0))
        Tb_y(e.Node.Index) = CSng(xyz(1))
        Tb_z(e.Node.Index) = CSng(xyz(2))
    End Sub

    Private Sub WritePartToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WritePartToolStripMenuItem.Click
        'WritePartOfile adds &H40 to the offset it is given
        WritePartOfile(OPath, o_SelectVerticeOffset - &H40, o_SelectVerticeNb, o_SelectPartFormat)
        TsLPath.Text = Tb_x.Count & " vertices written to " & OPath
    End Sub

    Private Sub Export3dmToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Export3dmToolStripMenuItem.Click
        SaveFileDialog1.Filter = "3DM files (*.3dm)|*.3dm"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then Export3dm(SaveFileDialog1.FileName)
    End Sub

    Public Sub Export3dm(ByVal path As String)
        ReadOvertex(OPath, o_SelectVerticeOffset, o_SelectVerticeNb, o_SelectIndiceOffset, 0, o_SelectPartFormat, o_SelectIndiceNb)
        ' The layer name comes from the part box without trailing NUL characters, together with
        ' the part number.
        write3dm(path, TextBox19.Text.TrimEnd(Chr(0)), o_SelectPart)
    End Sub

    Private Sub Open3dmToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Open3dmToolStripMenuItem.Click
        OpenFileDialog1.Filter = "3DM files (*.3dm)|*.3dm|All files (*.*)|*.*"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then Open3dm(OpenFileDialog1.FileName)
    End Sub

    Public Sub Open3dm(ByVal path As String)
        ' Path3dm is kept so that the layer list handler reads the same file later.
        Path3dm = path
        TsLPath.Text = path
        Lsb_3dmlayer.Items.Clear()
        Lsb_3dm.Items.Clear()
        Lsb_3dmind.Items.Clear()
        ' Mesh details from an earlier file are cleared, since they are filled again only when a
        ' layer is chosen.
        For Each t As TextBox In New TextBox() {TextBox43, TextBox44, TextBox45, TextBox46, TextBox47}
            t.Clear()
        Next
        Read3DMfile(path)
    End Sub

    'read3DMLayer loops over TextBox40's object count, which Open3dm set for the same file
    Private Sub Lsb_3dmlayer_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Lsb_3dmlayer.SelectedIndexChanged
        Lsb_3dm.Items.Clear()
        Lsb_3dmind.Items.Clear()
        ' Clearing the list sets SelectedIndex to -1 and raises this event, so that case reads
        ' nothing.
        If Lsb_3dmlayer.SelectedIndex >= 0 Then read3DMLayer(Path3dm, Lsb_3dmlayer.SelectedIndex)
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        Close()
    End Sub

End Class
