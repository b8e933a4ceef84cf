' Reads a 3DS model file chunk by chunk, shows its materials and mesh objects in Form1's tree
' view, and collects every mesh vertex into the three public coordinate lists. LireFichier checks
' the start and version headers, then walks chunk headers from one offset to the next. It steps
' into the editor chunk and over every chunk it does not handle. Each material or object chunk it
' meets goes to choixMaterial or choixObjets, which open their own stream on the same path and
' read from the chunk's offset; choixObjets passes each subchunk of a mesh on to cObjets. Module
' counters place the nodes: NodeNumber and NodeNumber1 give each object and material its slot, and
' Node3 places entries under the current object.
Imports System
Imports System.IO
Imports System.Text
Imports System.Windows.Forms


''' <summary>
''' Every chunk read here begins with a 6-byte header: an Int16 id, then an Int32 length that counts
''' the header itself, both read little-endian by BinaryReader. So a chunk at offset p with length n
''' has its data from p + 6 and ends at p + n.
''' </summary>
Module FileReader

    ''' <summary>
    ''' Each list holds one scaled, axis-swapped coordinate per vertex read by cObjets. Vertices are
    ''' appended across all meshes of the file in read order, so the same index in the three lists
    ''' gives one vertex. LireFichier clears the lists before each load.
    ''' </summary>
    Public Tbds_x As New List(Of Single)
    Public Tbds_y As New List(Of Single)
    Public Tbds_z As New List(Of Single)

    ''' <summary>
    ''' Hex literals with the S suffix are Short, so ids at &amp;H8000 or above, such as &amp;HB000S
    ''' and &amp;HAFFFS, are stored as negative values. ReadInt16 also returns the signed value, so
    ''' Select Case comparisons against these constants still match bit for bit.
    ''' </summary>
    Public Const EDIT3DS As Short = &H3D3DS          ' Chunk  ultime
    Public Const KEYF3DS As Short = &HB000S
    Public Const EDIT_MATERIAL As Short = &HAFFFS    ' This stored the texture info

    'Second level headers
    'EDIT3DS
    Public Const EDIT_CONFIG1 As Short = &H100S
    Public Const MESH_VERSION As Short = &H3D3ES
    Public Const EDIT_VIEW_P1 As Short = &H7012S
    Public Const EDIT_VIEW_P2 As Short = &H7011S
    Public Const EDIT_VIEW_P3 As Short = &H7020S
    Public Const EDIT_VIEW1 As Short = &H7001S
    Public Const BACKGROUND_COLOR As Short = &H1200S
    Public Const EDIT_AMBIENT As Short = &H2100S
    Public Const EDIT_OBJECT As Short = &H4000S
    Public Const BACKGROUND_BITMAP As Short = &H1100S
    Public Const USE_BACKG_COLOR As Short = &H1201S
    Public Const EDIT_UNKNW03 As Short = &H1300S
    Public Const EDIT_UNKNW04 As Short = &H1400S
    Public Const EDIT_UNKNW05 As Short = &H1420S
    Public Const EDIT_UNKNW06 As Short = &H1450S
    Public Const EDIT_UNKNW07 As Short = &H1500S
    Public Const EDIT_UNKNW08 As Short = &H2200S
    Public Const EDIT_UNKNW09 As Short = &H2201S
    Public Const EDIT_UNKNW10 As Short = &H2210S
    Public Const EDIT_UNKNW11 As Short = &H2300S
    Public Const EDIT_UNKNW12 As Short = &H2302S
    Public Const EDIT_UNKNW13 As Short = &H3000S
    ''' <summary>
    ''' As an Integer literal this keeps the positive value 45055, whereas EDIT_MATERIAL holds the
    ''' same bits as a negative Short. A value read by ReadInt16 and widened to Integer equals only
    ''' the Short form.
    ''' </summary>
    Public Const EDIT_UNKNW14 As Integer = &HAFFFI
    Public Const OBJ_TRIMESH As Short = &H4100S
    Public Const OBJ_LIGHT As Short = &H4600S
    Public Const OBJ_CAMERA As Short = &H4700S
    Public Const OBJ_HIDE As Short = &H4010S
    Public Const OBJ_UNKNWN02 As Short = &H4012S
    Public Const CAM_UNKNWN01 As Short = &H4710S
    Public Const CAM_UNKNWN02 As Short = &H4720S
    Public Const LIT_OFF As Short = &H4620S
    Public Const LIT_SPOT As Short = &H4610S
    Public Const LIT_UNKNWN01 As Short = &H465AS

    ' Texture material objects
    Public Const TRI_VERTEXL As Short = &H4110S
    Public Const TRI_FACEL2 As Short = &H4111S
    Public Const TRI_FACEL1 As Short = &H4120S
    Public Const TRI_SMOOTH As Short = &H4150S
    Public Const TRI_LOCALAXE As Short = &H4160S
    Public Const TRI_VISIBLE As Short = &H4165S
    Public Const TRIANGULARMATERIALindentifier As Short = &H4130S

    ' Texture Mapping definitions
    Public Const MAPPING As Short = &H4140S
    Public Const KEYF_UNKNWN01 As Integer = &HB009I
    Public Const KEYF_UNKNWN02 As Integer = &HB00AI
    Public Const KEYF_FRAMES As Integer = &HB008I
    Public Const KEYF_OBJDES As Integer = &HB002I
    Public Const COL_RGB As Short = &H10S    '3 floats representing RGB value of the color
    Public Const COL_TRU As Short = &H11S    '3 unsigned chars representing RGB value
    Public Const COL_UNK As Short = &H13S    'unknwown  color representation
    Public Const TOP As Short = 1
    Public Const BOTTOM As Short = 2
    Public Const LEFT_Renamed As Short = 3
    Public Const RIGHT_Renamed As Short = 4
    Public Const FRONT As Short = 5
    Public Const BACK As Short = 6
    Public Const USER As Short = 7
    Public Const CAMERA As Short = 8
    Public Const LIGHT As Short = 9
    Public Const DISABLED As Short = 16
    Public Const BOGUS As Short = 17

    ' This constant are for the chunk
    Public Const MATERIAL_NAME As Short = &HA000S    'The material name(null terminated)
    Public Const Ambient_color As Short = &HA010S    '3*F (red,greem,blue 0-255%)
    Public Const Diffuse_color As Short = &HA020S
    Public Const Specular_color As Short = &HA030S
    Public Const Shininess_percent As Short = &HA040S  '1 integer percentage (0-100%)
    Public Const Shininess_strength_percent As Short = &HA041S '1 integer percentage (0-100%)
    Public Const Transparency_percent As Short = &HA050S   '1 integer percentage (0-100%)
    Public Const Transparency_falloff_percent As Short = &HA052S '1 integer percentage (0-100%)
    Public Const Reflection_blur_percent As Short = &HA053S  '1 integer percentage (0-100%)

    Public Const sided_2 As Short = &HA081S
    Public Const Add_trans As Short = &HA083S
    Public Const Sel_fillum As Short = &HA084S
    Public Const Wireframe_on As Short = &HA085S
    Public Const Wire_thickness As Short = &HA087S
    Public Const Face_map As Short = &HA088S
    Public Const shading As Short = &HA100S
    Public Const Text_map As Short = &HA200S
    Public Const map_name As Short = &HA300S
    Public Const map_tilig As Short = &HA351S
    Public Const MAT_MAP_USCALE As Short = &HA354S '/* 1 float scaling factor */
    Public Const MAT_MAP_VSCALE As Short = &HA356S '/* 1 float scaling factor */
    Public Const MAT_MAP_UOFFSET As Short = &HA358S '/* 1 floating offset from origin */
    Public Const MAT_MAP_VOFFSET As Short = &HA35AS '/* 1 floating offset from origin */
    Public Const MAT_MAP_ANG As Short = &HA35CS '/* 1 float rotation angle in radians ccw */
    Public Const MAT_BUMPMAP As Short = &HA230S     '/* A bump map, lightened in direct proportion to the amount of bump. The greyscale value of each pixel determines the relative height of the surface at that pixel in texels */


    ''' <summary>
    ''' Data length, after the header, of the material or object chunk just handled; LireFichier
    ''' adds the 6 header bytes back to find the next chunk.
    ''' </summary>
    Private longueurDuBlock As Integer
    ''' <summary>
    ''' Offset of the next chunk header that LireFichier will read.
    ''' </summary>
    Private FilePos As Integer
    ''' <summary>
    ''' One-based counts of objects and of materials met so far in this load. The helpers use count
    ''' - 1 as the insert index under Edit_Object and Edit_Material.
    ''' </summary>
    Private NodeNumber, NodeNumber1 As Integer

    ''' <summary>
    ''' True only on a pass that handled a material or object chunk; it chooses which formula moves
    ''' FilePos on.
    ''' </summary>
    Private blockMesh As Boolean = False
    ''' <summary>
    ''' Insert index for the next entry under the current object's node. choixObjets sets it to 0
    ''' for each mesh, and cObjets advances it once per subchunk it lists.
    ''' </summary>
    Private Node3 As Integer = 0


    ''' <summary>
    ''' Loads the file at path into the tree, replacing the earlier tree and vertex lists. It needs
    ''' Form1's tree, status labels and progress bar. It ends with a message box only when both
    ''' header checks pass and the scan finishes without an exception.
    ''' </summary>
    Public Sub LireFichier(ByVal path As String)

        Form1.TVw.Nodes.Clear()
        Tbds_x.Clear()
        Tbds_y.Clear()
        Tbds_z.Clear()
        longueurDuBlock = 0
        FilePos = 0
        NodeNumber = 0
        NodeNumber1 = 0


        ' The ASCII encoding matters only to PeekChar in the loop below; every other read in this
        ' method is a fixed-size binary read.
        Dim fichier As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim lecteur As New BinaryReader(fichier, System.Text.Encoding.ASCII)
        Try

        Dim Fst As New System.IO.FileInfo(path)
        Dim FileName As String = Fst.Name
        Dim Block0 As Short

        ' Maximum is one past the file length, so any header offset, which is always below the
        ' length, is a valid Value.
        Form1.TS_Bar1.Maximum = CInt(fichier.Length + 1)
        Block0 = lecteur.ReadInt16
        ' The Int16 at byte 0 must be the start block id. Otherwise the load stops with an error
        ' in the status bar and leaves only the cleared tree.
        If Block0 = &H4D4D Then
            Form1.TsLPath.Text = "Bloc de départ (MAIN3DS) trouvé."
            Dim longbl As Integer
            Dim edi As Integer
            Dim block1 As Integer
            Dim version As Integer
            Dim lgVersion As Integer

            ' Length of the whole start chunk, shown beside the file name on the root node.
            longbl = lecteur.ReadInt32

            Form1.TVw.Nodes.Add(FileName & " (" & longbl.ToString & " octets)")

            ' Only a version chunk, id &H2, directly after the start header is accepted. Its
            ' length is read but not used to step: the code takes its data as one Int32 and then
            ' reads the next chunk header at once.
            block1 = lecteur.ReadInt16
            If block1 = &H2 Then
                lgVersion = lecteur.ReadInt32
                version = lecteur.ReadInt32
                Form1.TsLVersion.Text = "version: " & version.ToString
                ' This header is taken as the editor chunk without checking edi. Its length feeds
                ' only the status text.
                edi = lecteur.ReadInt16
                longbl = lecteur.ReadInt32
                Form1.TsLPath.Text = "Bloc EDIT3DS " & longbl.ToString & " octets trouvé."

                ' With a 4-byte version, the scan starts at byte 22: 6 for the start header, 10
                ' for the version chunk and 6 for this header. That is the first child of the
                ' chunk just read, so the scan walks through its contents rather than stepping
                ' over it.
                FilePos = CInt(fichier.Position)
                ' Materials go under child 0 and objects under child 1 of the root. The helpers
                ' address these fixed indexes, so the order of these two inserts matters.
                Form1.TVw.Nodes(0).Nodes.Insert(0, "Edit_Material")
                Form1.TVw.Nodes(0).Nodes.Insert(1, "Edit_Object")

                Do While lecteur.PeekChar <> -1
                    ' Lets the form repaint the status text and progress bar between chunks.
                    Application.DoEvents()
                    ' PeekChar looks at where the previous pass stopped reading, not at FilePos.
                    ' This check is what keeps a whole 6-byte chunk header between FilePos and the
                    ' end of the file before the Seek.
                    If FilePos + 6 > fichier.Length Then Exit Do
                    fichier.Seek(FilePos, SeekOrigin.Begin)


                    Dim ChunkLength As Integer
                    Dim SousChuck As Short = lecteur.ReadInt16

                    ChunkLength = lecteur.ReadInt32
                    ' A length of 2^31 or more reads as negative, and one under 6 is shorter than
                    ' its header. Using 6 makes longueurDuBlock 0 for a material or object chunk,
                    ' so the scan moves on past the header.
                    If ChunkLength < 6 Then ChunkLength = 6

                    ' Offset of this chunk's header; it is the base both for the helpers and for
                    ' the next FilePos.
                    Dim ChunkLoc As Integer = CInt(fichier.Position - 6)
                    blockMesh = False

                    Select Case SousChuck
                        ' Stepping over only the 6-byte header makes the next pass read the first
                        ' child chunk, so materials and objects nested inside are reached.
                        Case EDIT3DS
                            ChunkLength = 6
                        Case EDIT_MATERIAL
                            ' choixMaterial gets the chunk's start and full length and reads only
                            ' inside that range.
                            longueurDuBlock = ChunkLength - 6
                            blockMesh = True
                            Form1.TsLPath.Text = "Bloc MATERIAL trouvé à l'octet " & ChunkLoc.ToString

                            ' The count rises before the call, so the first material lands at
                            ' index 0 and each later one right after the earlier ones.
                            NodeNumber1 = NodeNumber1 + 1
                            Form1.TS_Bar1.Value = ChunkLoc
                            choixMaterial(path, ChunkLoc, ChunkLength, NodeNumber1)
                        Case EDIT_OBJECT
                            longueurDuBlock = ChunkLength - 6
                            blockMesh = True
                            Form1.TsLPath.Text = "Bloc OBJECT trouvé à l'octet " & ChunkLoc.ToString

                            ' choixObjets takes only the start offset; it finds the mesh's extent
                            ' from the mesh subchunk's own length.
                            NodeNumber = NodeNumber + 1
                            Form1.TS_Bar1.Value = ChunkLoc
                            choixObjets(path, ChunkLoc, NodeNumber)
                    End Select

                    ' EDIT3DS is entered and every other chunk is stepped over whole, so headers are
                    ' read only at chunk boundaries. For a handled chunk at byte 100 with length 50,
                    ' longueurDuBlock is 44 and the scan resumes at byte 150.
                    If blockMesh = False Then
                        FilePos = ChunkLoc + ChunkLength
                    Else
                        FilePos = ChunkLoc + longueurDuBlock + 6
                    End If
                    Form1.TS_Bar1.Value = ChunkLoc
                Loop

                ' On a normal finish these closes and the ones in the Finally block both run;
                ' closing a stream or reader that is already closed has no further effect.
                lecteur.Close()
                fichier.Close()

            Else
                Form1.TsLPath.Text = "Error version, imcompatible file..."
                lecteur.Close()
                fichier.Close()
                ' Exit Sub inside Try still runs the Finally block, but it skips the success
                ' message below.
                Exit Sub

            End If
        Else
            Form1.TsLPath.Text = "Error, imcompatible file..."
            lecteur.Close()
            fichier.Close()
            Exit Sub
        End If
        Finally
            ' Runs on every way out of the Try, including Exit Sub and exceptions. The streams the
            ' helpers open are closed by their own Finally blocks.
            lecteur.Close()
            fichier.Close()
        End Try

        ' Reached only after both header checks pass and the scan loop ends without an exception.
        Form1.TS_Bar1.Value = 0
        MsgBox("file: " & vbCrLf & path & vbCrLf & "successfully read.", MsgBoxStyle.Information)

    End Sub

    ''' <summary>
    ''' Lists one object. It adds the object's name under Edit_Object at index Nnb - 1 and, when the
    ''' chunk after the name is a triangle mesh, passes each of the mesh's subchunks to cObjets.
    ''' loctet is the offset of the object chunk's header.
    ''' </summary>
    Private Sub choixObjets(ByVal path As String, ByVal loctet As Integer, ByVal Nnb As Integer)

        ' Each helper opens its own stream on the path while the caller's stream is still open.
        ' Both opens share ReadWrite, which is what lets this second open succeed.
        Dim fichier As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim lecteur As New BinaryReader(fichier, System.Text.Encoding.ASCII)
        Try
        fichier.Seek(loctet, SeekOrigin.Begin)

        Dim oneByte As Byte
        Dim oneChar As Char
        Dim objet As System.Text.StringBuilder
        Dim Objname As String
        Dim blloc As Integer
        Dim longBloc As Integer
        Dim ed3 As Integer
        Dim lgr As Integer


        Dim La_Pos As Integer

        objet = New System.Text.StringBuilder
        ' The name starts right after the 6-byte object header.
        fichier.Seek(loctet + 6, SeekOrigin.Begin)
        ' Reads the null-terminated name one byte at a time, turning each byte into the Char with
        ' the same code. A leading 0 gives an empty name. The terminating 0 is consumed, so the
        ' stream then stands on the next header.
        Do
            oneByte = lecteur.ReadByte
            If oneByte = 0 Then
            Else
                oneChar = Convert.ToChar(oneByte)
                objet.Append(oneChar)
            End If
        Loop While oneByte <> 0
        Objname = objet.ToString
        objet = Nothing

        ' Inserting at Nnb - 1 keeps objects in file order, given that Nnb counts up from 1
        ' without gaps.
        Form1.TVw.Nodes(0).Nodes(1).Nodes.Insert(Nnb - 1, Objname.ToString)
        ' La_Pos is the offset of the first subchunk after the name, which is the mesh chunk's
        ' header, so La_Pos + lgr is where the mesh ends.
        La_Pos = CInt(fichier.Position)


        ed3 = lecteur.ReadInt16
        lgr = lecteur.ReadInt32

        ' Only this one subchunk after the name is examined. For any other id, such as a light or
        ' a camera, the object node keeps just its name.
        If ed3 = OBJ_TRIMESH Then
            ' Each mesh starts its entries at index 0 under its own object node.
            Node3 = 0
            ' For example, a mesh at offset 200 with lgr 500 ends at 700. The loop starts at 206,
            ' just past the mesh header, and reads subchunk headers until the position reaches
            ' 700.
            While fichier.Position < La_Pos + lgr
                blloc = lecteur.ReadInt16
                longBloc = lecteur.ReadInt32
                ' cObjets gets the offset of the subchunk's data, just after its header, plus the
                ' subchunk's id and full length.
                cObjets(path, CInt(fichier.Position), blloc, longBloc, Nnb)
                ' cObjets reads with its own stream, so this stream still stands just after the
                ' header, and moving longBloc - 6 bytes lands on the next subchunk.
                fichier.Seek(longBloc - 6, SeekOrigin.Current)
            End While
        End If

        Finally
        lecteur.Close()
        fichier.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Lists one material under Edit_Material. It walks the subchunks between loctet + 6 and loctet
    ''' + lBlock, adds a labelled node for each property it knows and steps over the rest by their
    ''' lengths. Every case except the name addresses the material node at Nnb - 1, so the name
    ''' subchunk must come before the others in the chunk.
    ''' </summary>
    Private Sub choixMaterial(ByVal path As String, ByVal loctet As Integer, ByVal lBlock As Integer, ByVal Nnb As Integer)


        ' MatNB is the index for the next property node under this material, and md the index for
        ' the next entry under its texture map node; both start at 0 on each call.
        Dim MatNB As Integer = 0
        ' NodeNB2 and NodeNB3, like La_Pos, shine and mat below, hold the data start offset of the
        ' current property, so its inner loop knows where the data ends.
        Dim NodeNB2 As Integer = 0
        Dim NodeNB3 As Integer = 0
        Dim md As Integer = 0
        Dim fichier As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim lecteur As New BinaryReader(fichier, System.Text.Encoding.ASCII)
        Try
        fichier.Seek(loctet, SeekOrigin.Begin)

        Dim blloc As Integer

        Dim Color As Integer
        Dim LoopCounter As Integer
        Dim R_Color, G_Color As Byte
        Dim b_Color As Byte
        Dim shine As Integer
        Dim shiny As Integer
        Dim mat As Integer
        Dim oneByte As Byte
        Dim oneChar As Char
        Dim objet As New System.Text.StringBuilder
        Dim Objname As String
        Dim longbl As Integer
        Dim TexturNode As Integer
        Dim MapNode As Integer
        Dim MapTilNamNode As Integer
        Dim La_Pos As Integer
        Dim RGB_R, RGB_G As Single
        Dim RGB_B As Single
        Dim INT_PERCENTAGE As Integer
        Dim FLOAT_PERCENTAGE As Single
        Dim Maptilnamval As Integer
        Dim mapUW1_Uscale, mapUW1_Vscale As Single
        Dim mapUW1_Uoffset, mapUW1_Voffset As Single
        Dim mapUW1_Ang As Single
        Dim Bumpmap As Single

        fichier.Seek(loctet + 6, SeekOrigin.Begin)


        ' The loop ends once the position reaches the end of the material chunk. Each case has to
        ' leave the stream on the next subchunk header, because the next pass reads a header
        ' there.
        Do While fichier.Position < loctet + lBlock

            blloc = lecteur.ReadInt16
            ' longbl counts the 6-byte header, so each subchunk carries longbl - 6 data bytes.
            longbl = lecteur.ReadInt32

            Select Case blloc
                Case MATERIAL_NAME
                    objet = New System.Text.StringBuilder

                    Do
                        oneByte = lecteur.ReadByte
                        If oneByte = 0 Then
                        Else
                            oneChar = Convert.ToChar(oneByte)
                            objet.Append(oneChar)
                        End If
                    Loop While oneByte <> 0
                    Objname = objet.ToString
                    objet = Nothing

                    Form1.TVw.Nodes(0).Nodes(0).Nodes.Insert(Nnb - 1, Objname.ToString)


                ' The colour properties hold inner colour chunks, read while the position is still
                ' inside this subchunk's data. Each inner chunk is a header followed by data whose
                ' size the id decides: 3 bytes for &H11 and &H12, 12 bytes for &H10 and &H13. For
                ' example, an Ambient_color of length 15 holds one &H11 chunk of length 9, so the
                ' loop reads 9 bytes from La_Pos and stops at La_Pos + 9.
                Case Ambient_color
                    Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes.Insert(MatNB, "Ambient_color: ")
                    La_Pos = CInt(fichier.Position)
                    Do While fichier.Position < La_Pos + (longbl - 6)
                        Color = lecteur.ReadInt16
                        ' LoopCounter holds the inner chunk's length and is only shown in
                        ' parentheses.
                        LoopCounter = lecteur.ReadInt32
                        Select Case Color
                            Case COL_TRU
                                R_Color = lecteur.ReadByte
                                G_Color = lecteur.ReadByte
                                b_Color = lecteur.ReadByte
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("COLOR_24: (" & LoopCounter.ToString & ") " & R_Color & " ; " & G_Color & " ; " & b_Color)
                            ' COL_TRU + 1 is &H12, another 3-byte colour. Its bytes are stored in
                            ' Singles, so they print as whole numbers from 0 to 255.
                            Case COL_TRU + 1
                                RGB_R = lecteur.ReadByte
                                RGB_G = lecteur.ReadByte
                                RGB_B = lecteur.ReadByte
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("LIN_COLOR_24: (" & LoopCounter.ToString & ") " & RGB_R & " ; " & RGB_G & " ; " & RGB_B)
                            Case COL_RGB
                                RGB_R = lecteur.ReadSingle
                                RGB_G = lecteur.ReadSingle
                                RGB_B = lecteur.ReadSingle
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("COLOR_F: (" & LoopCounter.ToString & ") " & RGB_R & " ; " & RGB_G & " ; " & RGB_B)
                            Case COL_UNK
                                RGB_R = lecteur.ReadSingle
                                RGB_G = lecteur.ReadSingle
                                RGB_B = lecteur.ReadSingle
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("LIN_COLOR_F: (" & LoopCounter.ToString & ") " & RGB_R & " ; " & RGB_G & " ; " & RGB_B)
                        End Select

                    Loop
                    ' Advancing MatNB after each property keeps the property nodes in file order
                    ' under the material.
                    MatNB = MatNB + 1

                ' Read exactly like Ambient_color, with the data start kept in NodeNB2.
                Case Diffuse_color
                    Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes.Insert(MatNB, "Diffuse_color:")
                    NodeNB2 = CInt(fichier.Position)
                    Do While fichier.Position < NodeNB2 + (longbl - 6)
                        Color = lecteur.ReadInt16
                        LoopCounter = lecteur.ReadInt32
                        Select Case Color
                            Case COL_TRU
                                R_Color = lecteur.ReadByte
                                G_Color = lecteur.ReadByte
                                b_Color = lecteur.ReadByte
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("COLOR_24: (" & LoopCounter.ToString & ") " & R_Color & " ; " & G_Color & " ; " & b_Color)
                            Case COL_TRU + 1
                                RGB_R = lecteur.ReadByte
                                RGB_G = lecteur.ReadByte
                                RGB_B = lecteur.ReadByte
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("LIN_COLOR_24: (" & LoopCounter.ToString & ") " & RGB_R & " ; " & RGB_G & " ; " & RGB_B)
                            Case COL_RGB
                                RGB_R = lecteur.ReadSingle
                                RGB_G = lecteur.ReadSingle
                                RGB_B = lecteur.ReadSingle
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("COLOR_F: (" & LoopCounter.ToString & ") " & RGB_R & " ; " & RGB_G & " ; " & RGB_B)
                            Case COL_UNK
                                RGB_R = lecteur.ReadSingle
                                RGB_G = lecteur.ReadSingle
                                RGB_B = lecteur.ReadSingle
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("LIN_COLOR_F: (" & LoopCounter.ToString & ") " & RGB_R & " ; " & RGB_G & " ; " & RGB_B)
                        End Select

                    Loop
                    MatNB = MatNB + 1

                ' Read exactly like Ambient_color, with the data start kept in NodeNB3.
                Case Specular_color
                    Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes.Insert(MatNB, "Specular_color:")
                    NodeNB3 = CInt(fichier.Position)
                    Do While fichier.Position < NodeNB3 + (longbl - 6)
                        Color = lecteur.ReadInt16
                        LoopCounter = lecteur.ReadInt32
                        Select Case Color
                            Case COL_TRU
                                R_Color = lecteur.ReadByte
                                G_Color = lecteur.ReadByte
                                b_Color = lecteur.ReadByte
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("COLOR_24: (" & LoopCounter.ToString & ") " & R_Color & " ; " & G_Color & " ; " & b_Color)
                            Case COL_TRU + 1
                                RGB_R = lecteur.ReadByte
                                RGB_G = lecteur.ReadByte
                                RGB_B = lecteur.ReadByte
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("LIN_COLOR_24: (" & LoopCounter.ToString & ") " & RGB_R & " ; " & RGB_G & " ; " & RGB_B)
                            Case COL_RGB
                                RGB_R = lecteur.ReadSingle
                                RGB_G = lecteur.ReadSingle
                                RGB_B = lecteur.ReadSingle
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("COLOR_F: (" & LoopCounter.ToString & ") " & RGB_R & " ; " & RGB_G & " ; " & RGB_B)
                            Case COL_UNK
                                RGB_R = lecteur.ReadSingle
                                RGB_G = lecteur.ReadSingle
                                RGB_B = lecteur.ReadSingle
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("LIN_COLOR_F: (" & LoopCounter.ToString & ") " & RGB_R & " ; " & RGB_G & " ; " & RGB_B)
                        End Select
                    Loop
                    MatNB = MatNB + 1

                ' The percentage properties hold inner chunks, each a header followed by a value
                ' whose type the inner id decides, read while the position is inside this
                ' subchunk's data.
                Case Shininess_percent
                    Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes.Insert(MatNB, "Shininess_percent:")
                    shine = CInt(fichier.Position)
                    Do While fichier.Position < shine + (longbl - 6)
                        Color = lecteur.ReadInt16
                        LoopCounter = lecteur.ReadInt32
                        Select Case Color
                            ' &H30 holds an Int16 percentage and &H2F or &H31 a Single fraction.
                            Case &H30
                                INT_PERCENTAGE = lecteur.ReadInt16
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("INT_PERCENTAGE: (" & LoopCounter.ToString & ") = " & INT_PERCENTAGE.ToString & " %")
                            Case &H2F, &H31
                                FLOAT_PERCENTAGE = lecteur.ReadSingle
                                ' The P format multiplies by 100, so a stored 0.25 shows as 25.00
                                ' % in the current culture's number format.
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("FLOAT_PERCENTAGE: (" & LoopCounter.ToString & ") = " & String.Format("{0:P}", FLOAT_PERCENTAGE))
                        End Select
                    Loop
                    MatNB = MatNB + 1

                Case Shininess_strength_percent
                    Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes.Insert(MatNB, "Shininess_strength_percent:")
                    shiny = CInt(fichier.Position)
                    Do While fichier.Position < shiny + (longbl - 6)
                        Color = lecteur.ReadInt16
                        LoopCounter = lecteur.ReadInt32
                        Select Case Color
                            Case &H30
                                INT_PERCENTAGE = lecteur.ReadInt16
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("INT_PERCENTAGE: (" & LoopCounter.ToString & ") = " & INT_PERCENTAGE.ToString & " %")
                            Case &H2F, &H31
                                FLOAT_PERCENTAGE = lecteur.ReadSingle
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("FLOAT_PERCENTAGE: (" & LoopCounter.ToString & ") = " & String.Format("{0:P}", FLOAT_PERCENTAGE))
                        End Select
                    Loop
                    MatNB = MatNB + 1

                Case Transparency_percent
                    Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes.Insert(MatNB, "Transparency_percent:")
                    mat = CInt(fichier.Position)
                    Do While fichier.Position < mat + (longbl - 6)
                        Color = lecteur.ReadInt16
                        LoopCounter = lecteur.ReadInt32
                        Select Case Color
                            Case &H30
                                INT_PERCENTAGE = lecteur.ReadInt16
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("INT_PERCENTAGE: (" & LoopCounter.ToString & ") = " & INT_PERCENTAGE.ToString & " %")
                            Case &H2F, &H31
                                FLOAT_PERCENTAGE = lecteur.ReadSingle
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("FLOAT_PERCENTAGE: (" & LoopCounter.ToString & ") = " & String.Format("{0:P}", FLOAT_PERCENTAGE))
                        End Select
                    Loop
                    MatNB = MatNB + 1

                Case Transparency_falloff_percent
                    Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes.Insert(MatNB, "Transparency_falloff_percent:")
                    mat = CInt(fichier.Position)
                    Do While fichier.Position < mat + (longbl - 6)
                        Color = lecteur.ReadInt16
                        LoopCounter = lecteur.ReadInt32
                        Select Case Color
                            Case &H30
                                INT_PERCENTAGE = lecteur.ReadInt16
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("INT_PERCENTAGE: (" & LoopCounter.ToString & ") = " & INT_PERCENTAGE.ToString & " %")
                            Case &H2F, &H31
                                FLOAT_PERCENTAGE = lecteur.ReadSingle
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("FLOAT_PERCENTAGE: (" & LoopCounter.ToString & ") = " & String.Format("{0:P}", FLOAT_PERCENTAGE))
                        End Select
                    Loop
                    MatNB = MatNB + 1

                Case Reflection_blur_percent
                    Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes.Insert(MatNB, "Reflection_blur_percent:")
                    mat = CInt(fichier.Position)
                    Do While fichier.Position < mat + (longbl - 6)
                        Color = lecteur.ReadInt16
                        LoopCounter = lecteur.ReadInt32
                        Select Case Color
                            Case &H30
                                INT_PERCENTAGE = lecteur.ReadInt16
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("INT_PERCENTAGE: (" & LoopCounter.ToString & ") = " & INT_PERCENTAGE.ToString & " %")
                            Case &H2F, &H31
                                FLOAT_PERCENTAGE = lecteur.ReadSingle
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("FLOAT_PERCENTAGE: (" & LoopCounter.ToString & ") = " & String.Format("{0:P}", FLOAT_PERCENTAGE))
                        End Select
                    Loop
                    MatNB = MatNB + 1

                Case sided_2
                    Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes.Insert(MatNB, "sided_2:")
                    ' These flags are listed by label only; their data, if any, is stepped over by
                    ' the length.
                    fichier.Seek(longbl - 6, SeekOrigin.Current)
                    MatNB = MatNB + 1

                Case Add_trans
                    Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes.Insert(MatNB, "Add_trans:")
                    fichier.Seek(longbl - 6, SeekOrigin.Current)
                    MatNB = MatNB + 1

                Case Sel_fillum
                    Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes.Insert(MatNB, "Sel_fillum:")
                    mat = CInt(fichier.Position)
                    Do While fichier.Position < mat + (longbl - 6)
                        Color = lecteur.ReadInt16
                        LoopCounter = lecteur.ReadInt32
                        Select Case Color
                            Case &H30
                                INT_PERCENTAGE = lecteur.ReadInt16
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("INT_PERCENTAGE: (" & LoopCounter.ToString & ") = " & INT_PERCENTAGE.ToString & " %")
                            Case &H2F, &H31
                                FLOAT_PERCENTAGE = lecteur.ReadSingle
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("FLOAT_PERCENTAGE: (" & LoopCounter.ToString & ") = " & String.Format("{0:P}", FLOAT_PERCENTAGE))
                        End Select
                    Loop
                    MatNB = MatNB + 1

                Case Wireframe_on
                    Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes.Insert(MatNB, "Wireframe_on:")
                    fichier.Seek(longbl - 6, SeekOrigin.Current)
                    MatNB = MatNB + 1

                Case Wire_thickness
                    Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes.Insert(MatNB, "Wire_thickness:")
                    ' The Single is read only when the length is 10, a 6-byte header plus 4 data
                    ' bytes, and it is shown under the property node.
                    If longbl = 10 Then
                        FLOAT_PERCENTAGE = lecteur.ReadSingle
                        Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add(FLOAT_PERCENTAGE.ToString)
                    End If
                    MatNB = MatNB + 1

                Case Face_map
                    Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes.Insert(MatNB, "Face_map:")
                    fichier.Seek(longbl - 6, SeekOrigin.Current)
                    MatNB = MatNB + 1

                Case shading
                    Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes.Insert(MatNB, "shading:")
                    ' The data is read as one Int16, so the next header lines up only when this
                    ' subchunk's length is 8. The node shows both the length and the value.
                    Maptilnamval = lecteur.ReadInt16
                    Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Add("shading: (" & longbl.ToString & ") = " & Maptilnamval.ToString)
                    MatNB = MatNB + 1

                ' The texture map holds an optional leading percentage chunk and then map
                ' parameter chunks, all listed under this property node at the running index md.
                Case Text_map
                    Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes.Insert(MatNB, "Text_map:")
                    ' TexturNode is the data start, so the parameter loop below runs to TexturNode
                    ' + longbl - 6, the end of this subchunk.
                    TexturNode = CInt(fichier.Position)
                    MapNode = lecteur.ReadInt16
                    MapTilNamNode = lecteur.ReadInt32
                    ' Only a percentage header has its data read here; the loop then goes on from
                    ' the next inner header.
                    If MapNode = &H30 Then
                        INT_PERCENTAGE = lecteur.ReadInt16
                        Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Insert(md, "INT_PERCENTAGE: (" & MapTilNamNode.ToString & ") = " & INT_PERCENTAGE.ToString & " %")
                        md = md + 1
                    ElseIf MapNode = &H2F OrElse MapNode = &H31 Then
                        FLOAT_PERCENTAGE = lecteur.ReadSingle
                        Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Insert(md, "FLOAT_PERCENTAGE: (" & MapTilNamNode.ToString & ") = " & String.Format("{0:P}", FLOAT_PERCENTAGE))
                        md = md + 1
                    End If
                    Do While fichier.Position < TexturNode + (longbl - 6)
                        MapNode = lecteur.ReadInt16
                        MapTilNamNode = lecteur.ReadInt32

                        ' A known parameter reads its value only when the inner length fits its
                        ' type: 8 for the Int16 tiling flags and 10 (&HA) for a Single. A known id
                        ' with any other length adds its label but no value.
                        Select Case MapNode
                            Case map_name
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Insert(md, "map_name:")
                                objet = New System.Text.StringBuilder

                                Do
                                    oneByte = lecteur.ReadByte
                                    If oneByte = 0 Then
                                    Else
                                        oneChar = Convert.ToChar(oneByte)
                                        objet.Append(oneChar)
                                    End If
                                Loop While oneByte <> 0
                                Objname = objet.ToString
                                objet = Nothing
                                ' The name goes under the map_name node just inserted at md,
                                ' before md moves on.
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes(md).Nodes.Add(Objname.ToString)

                                md = md + 1

                            Case map_tilig
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Insert(md, "map_tilig:")
                                Select Case MapTilNamNode
                                    Case &H8
                                        Maptilnamval = lecteur.ReadInt16
                                        Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes(md).Nodes.Add(Maptilnamval.ToString)
                                End Select

                                md = md + 1

                            Case MAT_MAP_USCALE
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Insert(md, "map_Uscale:")

                                Select Case MapTilNamNode
                                    Case &HA
                                        mapUW1_Uscale = lecteur.ReadSingle
                                        Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes(md).Nodes.Add(mapUW1_Uscale.ToString)
                                End Select

                                md = md + 1

                            Case MAT_MAP_VSCALE
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Insert(md, "map_Vscale:")

                                Select Case MapTilNamNode
                                    Case &HA
                                        mapUW1_Vscale = lecteur.ReadSingle
                                        Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes(md).Nodes.Add(mapUW1_Vscale.ToString)
                                End Select

                                md = md + 1

                            Case MAT_MAP_UOFFSET
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Insert(md, "map_Uoffset:")
                                Select Case MapTilNamNode
                                    Case &HA
                                        mapUW1_Uoffset = lecteur.ReadSingle
                                        Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes(md).Nodes.Add(mapUW1_Uoffset.ToString)
                                End Select
                                md = md + 1

                            Case MAT_MAP_VOFFSET
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Insert(md, "map_Voffset:")
                                Select Case MapTilNamNode
                                    Case &HA
                                        mapUW1_Voffset = lecteur.ReadSingle
                                        Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes(md).Nodes.Add(mapUW1_Voffset.ToString)
                                End Select
                                md = md + 1

                            Case MAT_MAP_ANG
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Insert(md, "map_Ang:")
                                Select Case MapTilNamNode
                                    Case &HA
                                        mapUW1_Ang = lecteur.ReadSingle
                                        Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes(md).Nodes.Add(mapUW1_Ang.ToString)
                                End Select
                                md = md + 1

                            Case MAT_BUMPMAP
                                Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes.Insert(md, "map_Bumpmap:")
                                Select Case MapTilNamNode
                                    Case &HA
                                        Bumpmap = lecteur.ReadSingle
                                        Form1.TVw.Nodes(0).Nodes(0).Nodes(Nnb - 1).Nodes(MatNB).Nodes(md).Nodes.Add(Bumpmap.ToString)
                                End Select
                                md = md + 1
                            Case Else
                                ' Unlisted inner chunks are stepped over by their length, measured
                                ' from just after their header.
                                fichier.Seek(MapTilNamNode - 6, SeekOrigin.Current)
                        End Select
                    Loop
                    MatNB = MatNB + 1

                ' Any other material subchunk is stepped over whole.
                Case Else
                    fichier.Seek(longbl - 6, SeekOrigin.Current)
            End Select


        Loop

        Finally
        lecteur.Close()
        fichier.Close()
        End Try


    End Sub


    ''' <summary>
    ''' Lists one mesh subchunk under the object node at NdNb - 1, at index Node3. loctet is the
    ''' offset of the subchunk's data, just after its 6-byte header; ed3 is its id and chucklg its
    ''' full length. It reads with its own stream, so where it stops does not move the caller's
    ''' stream.
    ''' </summary>
    Private Sub cObjets(ByVal path As String, ByVal loctet As Integer, ByVal ed3 As Integer, ByVal chucklg As Integer, ByVal NdNb As Integer)
        Dim fichier As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim lecteur As New BinaryReader(fichier, System.Text.Encoding.ASCII)
        Try
        fichier.Seek(loctet, SeekOrigin.Begin)

        Dim x, i As Integer
        Dim X1, Y1, Z1 As Single
        Dim u, j As Integer
        Dim mapU1, mapV1 As Single
        Dim k As Integer
        Dim m11, m12, m13 As Single

        Dim nbVisibl As Integer
        Dim numb1 As Integer
        Dim numb2 As Integer
        Dim numb3 As Integer
        Dim numb4 As Integer
        Dim ing As Integer
        Dim outByte As Byte
        Dim outChar As Char
        Dim sb As System.Text.StringBuilder
        Dim MtName As String
        Dim bloFace As Integer
        Dim DatalgBloc As Integer
        Dim smook As Integer
        Dim smook1 As Integer
        Dim smoothGroup As Integer


        Select Case ed3
            ' The mesh id itself adds nothing here.
            Case OBJ_TRIMESH

            Case TRI_VERTEXL
                ' Vertex count as an unsigned 16-bit value, followed by three Singles per vertex,
                ' 12 bytes each.
                x = lecteur.ReadUInt16
                Form1.TVw.Nodes(0).Nodes(1).Nodes(NdNb - 1).Nodes.Insert(Node3, "Vertex: X,Y,Z: " & x.ToString)
                For i = 0 To x - 1
                    ' The second Single goes to Z1 and the third to Y1. For example, stored (1, 2,
                    ' 3) gives X1 = 1, Z1 = 2 and Y1 = 3; the tree shows 1 ; 3 ; 2, and the lists
                    ' get 100, 300 and -200.
                    X1 = lecteur.ReadSingle
                    Z1 = lecteur.ReadSingle
                    Y1 = lecteur.ReadSingle

                    ' Scaling by 100 and negating Z apply only to the list copies; the tree shows
                    ' the unscaled values.
                    Tbds_x.Add(X1 * 100)
                    Tbds_y.Add(Y1 * 100)
                    Tbds_z.Add(Z1 * 100 * -1)

                    Form1.TVw.Nodes(0).Nodes(1).Nodes(NdNb - 1).Nodes(Node3).Nodes.Add(String.Format("{0:F6}", X1) & " ; " & String.Format("{0:F6}", Y1) & " ; " & String.Format("{0:F6}", Z1))
                Next
                ' Node3 moves on, so the next subchunk's node goes after this one.
                Node3 = Node3 + 1

            Case MAPPING
                Form1.TVw.Nodes(0).Nodes(1).Nodes(NdNb - 1).Nodes.Insert(Node3, "Mapping: U,V:")
                ' Count of coordinate pairs, then one U and one V Single per pair, so a count of 8
                ' takes 2 + 64 bytes.
                u = lecteur.ReadUInt16
                For j = 0 To u - 1
                    mapU1 = lecteur.ReadSingle
                    mapV1 = lecteur.ReadSingle
                    Form1.TVw.Nodes(0).Nodes(1).Nodes(NdNb - 1).Nodes(Node3).Nodes.Add(String.Format("{0:F6}", mapU1) & " ; " & String.Format("{0:F6}", mapV1))
                Next
                Node3 = Node3 + 1

            Case TRI_LOCALAXE
                Form1.TVw.Nodes(0).Nodes(1).Nodes(NdNb - 1).Nodes.Insert(Node3, "Matrix:")
                ' Four rows of three Singles, 48 bytes in all, each row shown as one line.
                For k = 0 To 3
                    m11 = lecteur.ReadSingle
                    m12 = lecteur.ReadSingle
                    m13 = lecteur.ReadSingle
                    Form1.TVw.Nodes(0).Nodes(1).Nodes(NdNb - 1).Nodes(Node3).Nodes.Add(String.Format("{0:F6}", m11) & " ; " & String.Format("{0:F6}", m12) & " ; " & String.Format("{0:F6}", m13))
                Next
                Node3 = Node3 + 1

            Case TRI_VISIBLE
                Form1.TVw.Nodes(0).Nodes(1).Nodes(NdNb - 1).Nodes.Insert(Node3, "Visible/invisible:")
                ' One signed byte, shown as a number.
                nbVisibl = lecteur.ReadSByte
                Form1.TVw.Nodes(0).Nodes(1).Nodes(NdNb - 1).Nodes(Node3).Nodes.Add(nbVisibl.ToString)
                Node3 = Node3 + 1

            Case TRI_FACEL1

                Form1.TVw.Nodes(0).Nodes(1).Nodes(NdNb - 1).Nodes.Insert(Node3, "Face:")
                ' Face count, then four Int16 per face: three vertex indexes and a flag word shown
                ' in brackets, 8 bytes per face.
                numb2 = lecteur.ReadUInt16

                For smook1 = 0 To numb2 - 1
                    numb3 = lecteur.ReadInt16
                    numb4 = lecteur.ReadInt16
                    numb1 = lecteur.ReadInt16
                    ing = lecteur.ReadInt16
                    ' The face lines take indexes 0 to numb2 - 1 under the face node.
                    Form1.TVw.Nodes(0).Nodes(1).Nodes(NdNb - 1).Nodes(Node3).Nodes.Add(numb3.ToString & " ; " & numb4.ToString & " ; " & numb1.ToString & " [" & ing.ToString & "]")
                Next

                ' loctet - 6 is the face chunk's header, so loctet - 6 + chucklg is the end of the
                ' face chunk. The subchunks after the face list are read while a whole 6-byte
                ' header is left before there.
                While fichier.Position + 6 <= loctet - 6 + chucklg
                    bloFace = lecteur.ReadInt16
                    DatalgBloc = lecteur.ReadInt32

                    Select Case bloFace
                        Case TRIANGULARMATERIALindentifier
                            ' numb2 now serves as the insert index after the face lines. With 12
                            ' faces, the first material node goes at 12 and the next subchunk's
                            ' node at 13.
                            Form1.TVw.Nodes(0).Nodes(1).Nodes(NdNb - 1).Nodes(Node3).Nodes.Insert(numb2, "Material Name:")
                            sb = New System.Text.StringBuilder
                            Do
                                outByte = lecteur.ReadByte
                                If outByte = 0 Then
                                Else
                                    outChar = Convert.ToChar(outByte)
                                    sb.Append(outChar)
                                End If
                            Loop While outByte <> 0
                            MtName = sb.ToString
                            Form1.TVw.Nodes(0).Nodes(1).Nodes(NdNb - 1).Nodes(Node3).Nodes(numb2).Nodes.Add(MtName.ToString)
                            numb2 = numb2 + 1
                            sb = Nothing
                            ' The face count and the Int16 face indexes after the name are not
                            ' listed, only stepped over, so the next header is read after them.
                            fichier.Seek(lecteur.ReadUInt16 * 2, SeekOrigin.Current)

                        Case TRI_SMOOTH
                            Form1.TVw.Nodes(0).Nodes(1).Nodes(NdNb - 1).Nodes(Node3).Nodes.Insert(numb2, "Face Smoothing Group:")
                            ' Each face has one Int32 group mask, so the count is the data length
                            ' divided by 4: a length of 54 gives 48 data bytes and 12 entries. The
                            ' division yields a Double, which CInt rounds to an Integer.
                            smook = CInt((DatalgBloc - 6) / 4)
                            For smook1 = 0 To smook - 1
                                smoothGroup = lecteur.ReadInt32
                                Form1.TVw.Nodes(0).Nodes(1).Nodes(NdNb - 1).Nodes(Node3).Nodes(numb2).Nodes.Add(smoothGroup.ToString)

                            Next

                            numb2 = numb2 + 1

                        Case Else
                            ' Other face subchunks are stepped over by their length.
                            fichier.Seek(DatalgBloc - 6, SeekOrigin.Current)
                    End Select
                End While

                ' The face list, materials and smoothing groups together form one entry at Node3.
                Node3 = Node3 + 1

        End Select

        Finally
        lecteur.Close()
        fichier.Close()
        End Try

    End Sub

End Module
