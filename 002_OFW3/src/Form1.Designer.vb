<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Open3dsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportRawToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Export3dsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Write3dsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportRawToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReadPartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WritePartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Rhino3dmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Open3dmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Export3dmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RhinoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.TsLPath = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TsLVersion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TS_Bar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.TVo = New System.Windows.Forms.TreeView()
        Me.TVw = New System.Windows.Forms.TreeView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TextBox32 = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TextBox38 = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBox39 = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TextBox40 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.TextBox41 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.TextBox42 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TextBox43 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.TextBox44 = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.TextBox45 = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.TextBox46 = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.TextBox47 = New System.Windows.Forms.TextBox()
        Me.LblFile = New System.Windows.Forms.Label()
        Me.LblPart = New System.Windows.Forms.Label()
        Me.Lsb_3dmlayer = New System.Windows.Forms.ListBox()
        Me.Lsb_3dm = New System.Windows.Forms.ListBox()
        Me.Lsb_3dmind = New System.Windows.Forms.ListBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.PartToolStripMenuItem, Me.Rhino3dmToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenOToolStripMenuItem, Me.Open3dsToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'OpenOToolStripMenuItem
        '
        Me.OpenOToolStripMenuItem.Name = "OpenOToolStripMenuItem"
        Me.OpenOToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.OpenOToolStripMenuItem.Text = "&Open O file..."
        '
        'Open3dsToolStripMenuItem
        '
        Me.Open3dsToolStripMenuItem.Name = "Open3dsToolStripMenuItem"
        Me.Open3dsToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.Open3dsToolStripMenuItem.Text = "Open &3DS file..."
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'PartToolStripMenuItem
        '
        Me.PartToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportRawToolStripMenuItem, Me.Export3dsToolStripMenuItem, Me.Write3dsToolStripMenuItem, Me.ImportRawToolStripMenuItem, Me.ReadPartToolStripMenuItem, Me.WritePartToolStripMenuItem})
        Me.PartToolStripMenuItem.Name = "PartToolStripMenuItem"
        Me.PartToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.PartToolStripMenuItem.Text = "&Part"
        '
        'ExportRawToolStripMenuItem
        '
        Me.ExportRawToolStripMenuItem.Name = "ExportRawToolStripMenuItem"
        Me.ExportRawToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.ExportRawToolStripMenuItem.Text = "Export &raw data"
        '
        'Export3dsToolStripMenuItem
        '
        Me.Export3dsToolStripMenuItem.Name = "Export3dsToolStripMenuItem"
        Me.Export3dsToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.Export3dsToolStripMenuItem.Text = "Export to &3DS..."
        '
        'Write3dsToolStripMenuItem
        '
        Me.Write3dsToolStripMenuItem.Name = "Write3dsToolStripMenuItem"
        Me.Write3dsToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.Write3dsToolStripMenuItem.Text = "&Write 3DS vertices"
        '
        'ImportRawToolStripMenuItem
        '
        Me.ImportRawToolStripMenuItem.Name = "ImportRawToolStripMenuItem"
        Me.ImportRawToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.ImportRawToolStripMenuItem.Text = "&Import raw data into new O file..."
        '
        'ReadPartToolStripMenuItem
        '
        Me.ReadPartToolStripMenuItem.Name = "ReadPartToolStripMenuItem"
        Me.ReadPartToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.ReadPartToolStripMenuItem.Text = "Rea&d vertices"
        '
        'WritePartToolStripMenuItem
        '
        Me.WritePartToolStripMenuItem.Name = "WritePartToolStripMenuItem"
        Me.WritePartToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.WritePartToolStripMenuItem.Text = "Write &vertices"
        '
        'Rhino3dmToolStripMenuItem
        '
        Me.Rhino3dmToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Open3dmToolStripMenuItem, Me.Export3dmToolStripMenuItem, Me.RhinoToolStripMenuItem})
        Me.Rhino3dmToolStripMenuItem.Name = "Rhino3dmToolStripMenuItem"
        Me.Rhino3dmToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.Rhino3dmToolStripMenuItem.Text = "3D&M"
        '
        'Open3dmToolStripMenuItem
        '
        Me.Open3dmToolStripMenuItem.Name = "Open3dmToolStripMenuItem"
        Me.Open3dmToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.Open3dmToolStripMenuItem.Text = "&Open 3DM file..."
        '
        'Export3dmToolStripMenuItem
        '
        Me.Export3dmToolStripMenuItem.Name = "Export3dmToolStripMenuItem"
        Me.Export3dmToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.Export3dmToolStripMenuItem.Text = "&Export to 3DM..."
        '
        'RhinoToolStripMenuItem
        '
        Me.RhinoToolStripMenuItem.CheckOnClick = True
        Me.RhinoToolStripMenuItem.Name = "RhinoToolStripMenuItem"
        Me.RhinoToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.RhinoToolStripMenuItem.Text = "Write version &4"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TsLPath, Me.TsLVersion, Me.TS_Bar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 639)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1008, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'TsLPath
        '
        Me.TsLPath.Name = "TsLPath"
        Me.TsLPath.Size = New System.Drawing.Size(700, 17)
        Me.TsLPath.Spring = True
        Me.TsLPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TsLVersion
        '
        Me.TsLVersion.Name = "TsLVersion"
        Me.TsLVersion.Size = New System.Drawing.Size(80, 17)
        '
        'TS_Bar1
        '
        Me.TS_Bar1.Name = "TS_Bar1"
        Me.TS_Bar1.Size = New System.Drawing.Size(200, 16)
        '
        'TVo
        '
        Me.TVo.HideSelection = False
        Me.TVo.LabelEdit = True
        Me.TVo.Location = New System.Drawing.Point(12, 32)
        Me.TVo.Name = "TVo"
        Me.TVo.Size = New System.Drawing.Size(250, 580)
        Me.TVo.TabIndex = 2
        '
        'TVw
        '
        Me.TVw.Location = New System.Drawing.Point(268, 32)
        Me.TVw.Name = "TVw"
        Me.TVw.Size = New System.Drawing.Size(256, 580)
        Me.TVw.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(530, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "FSH names"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(630, 35)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(120, 20)
        Me.TextBox2.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(530, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Groups"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(630, 61)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(120, 20)
        Me.TextBox3.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(530, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Blocks"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(630, 87)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(120, 20)
        Me.TextBox4.TabIndex = 9
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(530, 116)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(90, 13)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "Offset threshold"
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(630, 113)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(120, 20)
        Me.TextBox16.TabIndex = 11
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(530, 184)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(90, 13)
        Me.Label19.TabIndex = 12
        Me.Label19.Text = "Texture"
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(630, 181)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(120, 20)
        Me.TextBox19.TabIndex = 13
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(530, 210)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(90, 13)
        Me.Label22.TabIndex = 14
        Me.Label22.Text = "Vertices"
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(630, 207)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(120, 20)
        Me.TextBox22.TabIndex = 15
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(530, 236)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(90, 13)
        Me.Label23.TabIndex = 16
        Me.Label23.Text = "Format"
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(630, 233)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(120, 20)
        Me.TextBox23.TabIndex = 17
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(530, 262)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(90, 13)
        Me.Label24.TabIndex = 18
        Me.Label24.Text = "Indices"
        '
        'TextBox24
        '
        Me.TextBox24.Location = New System.Drawing.Point(630, 259)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(120, 20)
        Me.TextBox24.TabIndex = 19
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(530, 288)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(90, 13)
        Me.Label26.TabIndex = 20
        Me.Label26.Text = "Vertex offset"
        '
        'TextBox26
        '
        Me.TextBox26.Location = New System.Drawing.Point(630, 285)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(120, 20)
        Me.TextBox26.TabIndex = 21
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(530, 314)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(90, 13)
        Me.Label27.TabIndex = 22
        Me.Label27.Text = "Index offset"
        '
        'TextBox27
        '
        Me.TextBox27.Location = New System.Drawing.Point(630, 311)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(120, 20)
        Me.TextBox27.TabIndex = 23
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(775, 38)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(90, 13)
        Me.Label29.TabIndex = 24
        Me.Label29.Text = "Materials"
        '
        'TextBox29
        '
        Me.TextBox29.Location = New System.Drawing.Point(875, 35)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(120, 20)
        Me.TextBox29.TabIndex = 25
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(775, 64)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(90, 13)
        Me.Label30.TabIndex = 26
        Me.Label30.Text = "Linetypes"
        '
        'TextBox30
        '
        Me.TextBox30.Location = New System.Drawing.Point(875, 61)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(120, 20)
        Me.TextBox30.TabIndex = 27
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(775, 90)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(90, 13)
        Me.Label32.TabIndex = 28
        Me.Label32.Text = "Layers"
        '
        'TextBox32
        '
        Me.TextBox32.Location = New System.Drawing.Point(875, 87)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(120, 20)
        Me.TextBox32.TabIndex = 29
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(775, 116)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(90, 13)
        Me.Label38.TabIndex = 30
        Me.Label38.Text = "Lights"
        '
        'TextBox38
        '
        Me.TextBox38.Location = New System.Drawing.Point(875, 113)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.Size(120, 20)
        Me.TextBox38.TabIndex = 31
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(775, 142)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(90, 13)
        Me.Label39.TabIndex = 32
        Me.Label39.Text = "Groups"
        '
        'TextBox39
        '
        Me.TextBox39.Location = New System.Drawing.Point(875, 139)
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Size = New System.Drawing.Size(120, 20)
        Me.TextBox39.TabIndex = 33
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(775, 168)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(90, 13)
        Me.Label40.TabIndex = 34
        Me.Label40.Text = "Objects"
        '
        'TextBox40
        '
        Me.TextBox40.Location = New System.Drawing.Point(875, 165)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(120, 20)
        Me.TextBox40.TabIndex = 35
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(775, 194)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(90, 13)
        Me.Label41.TabIndex = 36
        Me.Label41.Text = "Version"
        '
        'TextBox41
        '
        Me.TextBox41.Location = New System.Drawing.Point(875, 191)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Size = New System.Drawing.Size(120, 20)
        Me.TextBox41.TabIndex = 37
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(775, 220)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(90, 13)
        Me.Label42.TabIndex = 38
        Me.Label42.Text = "File length"
        '
        'TextBox42
        '
        Me.TextBox42.Location = New System.Drawing.Point(875, 217)
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Size = New System.Drawing.Size(120, 20)
        Me.TextBox42.TabIndex = 39
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(775, 246)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(90, 13)
        Me.Label43.TabIndex = 40
        Me.Label43.Text = "Layer vertices"
        '
        'TextBox43
        '
        Me.TextBox43.Location = New System.Drawing.Point(875, 243)
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Size = New System.Drawing.Size(120, 20)
        Me.TextBox43.TabIndex = 41
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(775, 272)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(90, 13)
        Me.Label44.TabIndex = 42
        Me.Label44.Text = "Faces"
        '
        'TextBox44
        '
        Me.TextBox44.Location = New System.Drawing.Point(875, 269)
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.Size = New System.Drawing.Size(120, 20)
        Me.TextBox44.TabIndex = 43
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(775, 298)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(90, 13)
        Me.Label45.TabIndex = 44
        Me.Label45.Text = "Triangles"
        '
        'TextBox45
        '
        Me.TextBox45.Location = New System.Drawing.Point(875, 295)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Size = New System.Drawing.Size(120, 20)
        Me.TextBox45.TabIndex = 45
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(775, 324)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(90, 13)
        Me.Label46.TabIndex = 46
        Me.Label46.Text = "Quads"
        '
        'TextBox46
        '
        Me.TextBox46.Location = New System.Drawing.Point(875, 321)
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Size = New System.Drawing.Size(120, 20)
        Me.TextBox46.TabIndex = 47
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(775, 350)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(90, 13)
        Me.Label47.TabIndex = 48
        Me.Label47.Text = "Layer objects"
        '
        'TextBox47
        '
        Me.TextBox47.Location = New System.Drawing.Point(875, 347)
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.Size = New System.Drawing.Size(120, 20)
        Me.TextBox47.TabIndex = 49
        '
        'LblFile
        '
        Me.LblFile.Location = New System.Drawing.Point(530, 139)
        Me.LblFile.Name = "LblFile"
        Me.LblFile.Size = New System.Drawing.Size(230, 36)
        Me.LblFile.TabIndex = 50
        Me.LblFile.Text = ""
        '
        'LblPart
        '
        Me.LblPart.Location = New System.Drawing.Point(530, 337)
        Me.LblPart.Name = "LblPart"
        Me.LblPart.Size = New System.Drawing.Size(230, 36)
        Me.LblPart.TabIndex = 51
        Me.LblPart.Text = ""
        '
        'Lsb_3dmlayer
        '
        Me.Lsb_3dmlayer.FormattingEnabled = True
        Me.Lsb_3dmlayer.Location = New System.Drawing.Point(530, 400)
        Me.Lsb_3dmlayer.Name = "Lsb_3dmlayer"
        Me.Lsb_3dmlayer.Size = New System.Drawing.Size(150, 212)
        Me.Lsb_3dmlayer.TabIndex = 52
        '
        'Lsb_3dm
        '
        Me.Lsb_3dm.FormattingEnabled = True
        Me.Lsb_3dm.Location = New System.Drawing.Point(686, 400)
        Me.Lsb_3dm.Name = "Lsb_3dm"
        Me.Lsb_3dm.Size = New System.Drawing.Size(200, 212)
        Me.Lsb_3dm.TabIndex = 53
        '
        'Lsb_3dmind
        '
        Me.Lsb_3dmind.FormattingEnabled = True
        Me.Lsb_3dmind.Location = New System.Drawing.Point(892, 400)
        Me.Lsb_3dmind.Name = "Lsb_3dmind"
        Me.Lsb_3dmind.Size = New System.Drawing.Size(104, 212)
        Me.Lsb_3dmind.TabIndex = 54
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 661)
        Me.Controls.Add(Me.Lsb_3dmlayer)
        Me.Controls.Add(Me.Lsb_3dm)
        Me.Controls.Add(Me.Lsb_3dmind)
        Me.Controls.Add(Me.LblPart)
        Me.Controls.Add(Me.LblFile)
        Me.Controls.Add(Me.TextBox47)
        Me.Controls.Add(Me.Label47)
        Me.Controls.Add(Me.TextBox46)
        Me.Controls.Add(Me.Label46)
        Me.Controls.Add(Me.TextBox45)
        Me.Controls.Add(Me.Label45)
        Me.Controls.Add(Me.TextBox44)
        Me.Controls.Add(Me.Label44)
        Me.Controls.Add(Me.TextBox43)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.TextBox42)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.TextBox41)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.TextBox40)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.TextBox39)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.TextBox38)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.TextBox32)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.TextBox30)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.TextBox29)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.TextBox27)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.TextBox26)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.TextBox24)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.TextBox23)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.TextBox22)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.TextBox19)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.TextBox16)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TVw)
        Me.Controls.Add(Me.TVo)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "OFW3"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Open3dsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportRawToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Export3dsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Write3dsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportRawToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReadPartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WritePartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Rhino3dmToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Open3dmToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Export3dmToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RhinoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents TsLPath As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TsLVersion As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TS_Bar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents TVo As System.Windows.Forms.TreeView
    Friend WithEvents TVw As System.Windows.Forms.TreeView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents TextBox32 As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents TextBox38 As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents TextBox39 As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents TextBox40 As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents TextBox41 As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents TextBox42 As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents TextBox43 As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents TextBox44 As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents TextBox45 As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents TextBox46 As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents TextBox47 As System.Windows.Forms.TextBox
    Friend WithEvents LblFile As System.Windows.Forms.Label
    Friend WithEvents LblPart As System.Windows.Forms.Label
    Friend WithEvents Lsb_3dmlayer As System.Windows.Forms.ListBox
    Friend WithEvents Lsb_3dm As System.Windows.Forms.ListBox
    Friend WithEvents Lsb_3dmind As System.Windows.Forms.ListBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

End Class
