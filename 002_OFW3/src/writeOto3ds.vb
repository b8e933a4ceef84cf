' Builds a .3DS model from vertex and triangle-strip data held in another binary file. InitTabDS
' must run first, because it fills the module's parallel lists with scaled positions, UVs and
' triangle corners. boucle0040 then joins triangles two by two into four-vertex objects and
' appends one object chunk per pair to a temporary file through write3ds0040. boucleFFAF appends a
' material chunk per pair, under matching names, to a second temporary file through write3dsFFAF.
' writeHeader finally copies both temporary files, materials first, inside a main chunk and an
' editor chunk whose lengths it computes from their byte counts.
Imports System.IO
Imports System.Text


Module writeOto3ds

    'Cette façon de faire s'inspire des tuto "how to write .3DS by hand" et "how to write a .3DS model by hand using VB.Net"

    Const MAIN3DS As UShort = &H4D4D

    Dim my_lenght As UInteger = UInteger.MaxValue
    ''' <summary>
    ''' The three corner lists are parallel: entry k of each list together forms triangle k, and
    ''' each value is an index into the vertex lists below.
    ''' </summary>
    Dim my_ind01 As New List(Of Integer)() 'indices points
    Dim my_ind02 As New List(Of Integer)()
    Dim my_ind03 As New List(Of Integer)()
    ''' <summary>
    ''' Vertex lists, also parallel and filled in file order, so index n of each refers to the same
    ''' vertex.
    ''' </summary>
    Dim my_tabx As New List(Of Single)()
    Dim my_taby As New List(Of Single)()
    Dim my_tabz As New List(Of Single)()
    Dim my_tu As New List(Of Single)()
    Dim my_tv As New List(Of Single)()

    ''' <summary>
    ''' Appends one object chunk holding a mesh of four vertices and two triangles. In the 3DS
    ''' layout each chunk starts with a 2-byte id and a 4-byte length that counts its own 6-byte
    ''' header and all nested chunks, so every length below is a sum of what is written after it.
    ''' </summary>
    Public Sub write3ds0040(ByVal path As String, _
                           ByVal mObjet As String, _
                           ByVal monX01 As Single, ByVal monY01 As Single, ByVal monZ01 As Single, _
                           ByVal monX02 As Single, ByVal monY02 As Single, ByVal monZ02 As Single, _
                           ByVal monX03 As Single, ByVal monY03 As Single, ByVal monZ03 As Single, _
                           ByVal monX04 As Single, ByVal monY04 As Single, ByVal monZ04 As Single, _
                           ByVal monU01 As Single, ByVal monV01 As Single, ByVal monU02 As Single, ByVal monV02 As Single, _
                           ByVal monU03 As Single, ByVal monV03 As Single, ByVal monU04 As Single, ByVal monV04 As Single, _
                           ByVal ind00a1 As Short, ByVal ind00a2 As Short, ByVal ind00a3 As Short, _
                           ByVal ind00b1 As Short, ByVal ind00b2 As Short, ByVal ind00b3 As Short, _
                           ByVal mMaterial As String)

        ' Append mode keeps chunks from earlier calls, so the file grows by one object per call
        ' and has to be emptied before a new model is built.
        Dim BaseStream As New FileStream(path, FileMode.Append, FileAccess.Write, FileShare.Write)
        Dim OutStream As New BinaryWriter(BaseStream, System.Text.Encoding.ASCII)
        Dim toucheObjet As Byte() = saveName(mObjet)
        ' saveName gives the name's bytes without a terminator, so 1 is added here for the zero
        ' byte written after the name.
        Dim lobjet As Integer = toucheObjet.Length + 1
        'il faut inverser les noms objet et materiaux pour leur bonne prise en compte dans 3DS Max
        'Pour data reproduction...
        Dim materiau As Byte() = saveName(mMaterial)
        Dim lmateriau As Integer = materiau.Length + 1
        ' Worked for obj_000001 (lobjet 11) and mat0 (lmateriau 5): the face-material chunk is 6 +
        ' 5 + 2 + 4 = 17 = 12 + 5. The face chunk adds 6 + 2 + 16 for two faces and 14 for
        ' smoothing, giving 55 = 50 + 5. The mesh adds 6 + 56 + 40 + 54 + 7, giving 218 = 213 + 5.
        ' The object adds 6 and the name's 11, giving 235.
        Dim mead01 As Integer = 219 + (lobjet + lmateriau)
        Dim mead02 As Integer = 213 + lmateriau
        Dim mead03 As Integer = 50 + lmateriau
        Dim mead04 As Integer = 12 + lmateriau

        ' Zero byte written after each name, and also as the one-byte body of the visibility
        ' chunk.
        Dim noRef As Byte = 0

        Dim UV_bof As Single = 0
        Dim nbVtextur As Short = 1
        Dim nbFace As Short = 0
        Dim idFace As Integer = 1
        Dim UV_oneSingle As Single = 1

        Dim typIndic1 As Short = 2
        Dim typIndic2 As Integer = 2
        ' lenDataFace2 and lenDataFace1 go out as the 16-bit vertex count and UV count, both 4.
        ' lenDataFace4 and lenDataFace5 are the Short written after each face's three indices.
        Dim lenDataFace2 As Short = 4
        Dim lenDataFace1 As Short = 4
        Dim lenDataFace3 As Short = 7
        Dim lenDataFace4 As Short = 6
        Dim lenDataFace5 As Short = 3
        Dim lenDataFace6 As Integer = 7

        ' Fixed lengths: 56 = 6 + 2-byte count + 4 vertices × 12 bytes; 40 = 6 + 2 + 4 UV pairs ×
        ' 8; 54 = 6 + 12 Singles × 4; 14 = 6 + two 4-byte values. lenDataFace6 above is 6 + one
        ' byte.
        Dim lenDataFace7 As Integer = 14
        Dim lenDataFace8 As Integer = 40
        Dim lenDataFace9 As Integer = 54
        Dim lenDataFace10 As Integer = 56

        OutStream.Write(EDIT_OBJECT)
        OutStream.Write(mead01)
        OutStream.Write(toucheObjet)
        OutStream.Write(noRef)
        OutStream.Write(OBJ_TRIMESH)
        OutStream.Write(mead02)
        OutStream.Write(TRI_VERTEXL)
        OutStream.Write(lenDataFace10)
        OutStream.Write(lenDataFace2)
        ' Each vertex is written X, Z, Y, so the source's Y and Z axes trade places in the output.
        OutStream.Write(monX01)
        OutStream.Write(monZ01)
        OutStream.Write(monY01)
        OutStream.Write(monX02)
        OutStream.Write(monZ02)
        OutStream.Write(monY02)
        OutStream.Write(monX03)
        OutStream.Write(monZ03)
        OutStream.Write(monY03)
        OutStream.Write(monX04)
        OutStream.Write(monZ04)
        OutStream.Write(monY04)
        OutStream.Write(MAPPING)
        OutStream.Write(lenDataFace8)
        OutStream.Write(lenDataFace1)
        ' UVs go out in the same vertex order, so UV k belongs to vertex k.
        OutStream.Write(monU01)
        OutStream.Write(monV01)
        OutStream.Write(monU02)
        OutStream.Write(monV02)
        OutStream.Write(monU03)
        OutStream.Write(monV03)
        OutStream.Write(monU04)
        OutStream.Write(monV04)
        OutStream.Write(TRI_LOCALAXE)
        OutStream.Write(lenDataFace9)
        ' Twelve Singles fill this chunk, which is exactly the 48-byte body its length of 54
        ' expects.
        OutStream.Write(UV_oneSingle)
        OutStream.Write(UV_bof)
        OutStream.Write(UV_bof)
        OutStream.Write(UV_bof)
        OutStream.Write(UV_oneSingle)
        OutStream.Write(UV_bof)
        OutStream.Write(UV_oneSingle)
        OutStream.Write(UV_bof)
        OutStream.Write(UV_oneSingle)
        OutStream.Write(UV_bof)
        OutStream.Write(UV_bof)
        OutStream.Write(UV_bof)
        OutStream.Write(TRI_VISIBLE)
        OutStream.Write(lenDataFace6)
        OutStream.Write(noRef)
        OutStream.Write(TRI_FACEL1)
        OutStream.Write(mead03)
        ' Face count 2; each face is three Short vertex numbers between 0 and 3, followed by one
        ' Short.
        OutStream.Write(typIndic1)
        OutStream.Write(ind00a1)
        OutStream.Write(ind00a2)
        OutStream.Write(ind00a3)
        OutStream.Write(lenDataFace4)
        ' The second face uses the slots boucle0040 worked out for the second triangle of the
        ' pair.
        OutStream.Write(ind00b1)
        OutStream.Write(ind00b2)
        OutStream.Write(ind00b3)
        OutStream.Write(lenDataFace5)
        OutStream.Write(TRIANGULARMATERIALindentifier)
        OutStream.Write(mead04)
        ' This name links the faces to a material: boucle0040 passes mat0, mat1 and so on, and
        ' boucleFFAF writes materials under the same names in the same order.
        OutStream.Write(materiau)
        OutStream.Write(noRef)
        ' Written as a 4-byte Integer, the value 2 lays down a 16-bit count of 2 followed by face
        ' index 0 in little-endian order. nbVtextur then adds face index 1, so both faces take the
        ' material.
        OutStream.Write(typIndic2)
        OutStream.Write(nbVtextur)
        OutStream.Write(TRI_SMOOTH)
        OutStream.Write(lenDataFace7)
        ' Two 4-byte values, one per face, make up the smoothing chunk's 8-byte body.
        OutStream.Write(idFace)
        OutStream.Write(idFace)

        OutStream.Close()
        BaseStream.Close()

    End Sub

    ''' <summary>
    ''' Appends one material chunk named mMaterial, which refers to the file name textureFSH. As in
    ''' write3ds0040, Append mode lets chunks pile up from call to call.
    ''' </summary>
    Public Sub write3dsFFAF(ByVal path As String, _
                           ByVal mMaterial As String, ByVal textureFSH As String)

        Dim BaseStream As New FileStream(path, FileMode.Append, FileAccess.Write, FileShare.Write)
        Dim OutStream As New BinaryWriter(BaseStream, System.Text.Encoding.ASCII)

        Dim nomTexture As Byte() = saveName(textureFSH)
        Dim lnomTexture As Integer = nomTexture.Length + 1
        Dim materiau As Byte() = saveName(mMaterial)
        Dim lmateriau As Integer = materiau.Length + 1
        ' Worked for abc.bmp (lnomTexture 8) and mat0 (lmateriau 5): head002Length = 11,
        ' head004Length = 14, head003Length = 86, and head001Length = 270 + 13 = 283.
        Dim head001Length As Integer = 270 + (lnomTexture + lmateriau)
        Dim head002Length As Integer = 6 + lmateriau
        Dim head003Length As Integer = 78 + lnomTexture
        Dim head004Length As Integer = 6 + lnomTexture

        Dim bMeshNoRef As Byte
        Dim dArea As Single
        ' Packing values of 1 and offsets of 0 are written as the four Singles after dData1 to
        ' dData4; dArea follows dData5.
        Dim dUPacking As Single = 1.0
        Dim dVPacking As Single = 1.0
        Dim dUOffset As Single
        Dim dVOffset As Single

        dUOffset = 0.0
        dVOffset = 0.0
        dArea = 0.0
        bMeshNoRef = 0

        ' Structure Headers
        Dim dMTA() As Byte = {&H10, &HA0, &H18, &H0, &H0, &H0, _
        &H11, &H0, &H9, &H0, &H0, &H0, &H80, _
        &H80, _
        &H80, &H12, &H0, &H9, &H0, &H0, &H0, _
        &H80, _
        &H80, _
        &H80, &H20, &HA0, &H18, &H0, &H0, &H0, _
        &H11, &H0, &H9, &H0, &H0, &H0, _
        &HFF, _
        &HFF, _
        &HFF, &H12, &H0, &H9, &H0, &H0, &H0, _
        &HFF, _
        &HFF, _
        &HFF, &H30, &HA0, &H18, &H0, &H0, &H0, _
        &H11, &H0, &H9, &H0, &H0, &H0, _
        &HFF, _
        &HFF, _
        &HFF, &H12, &H0, &H9, &H0, &H0, &H0, _
        &HFF, _
        &HFF, _
        &HFF, &H40, &HA0, &HE, &H0, &H0, &H0, _
        &H30, &H0, &H8, &H0, &H0, &H0, &H0, _
        &H0, &H41, &HA0, _
        &HE, &H0, &H0, _
        &H0, &H30, &H0, &H8, &H0, &H0, &H0, _
        &H0, &H0, &H50, &HA0, &HE, &H0, &H0, _
        &H0, &H30, &H0, &H8, &H0, &H0, &H0, _
        &H0, &H0, &H52, &HA0, &HE, &H0, &H0, _
        &H0, &H30, &H0, &H8, &H0, &H0, &H0, _
        &H0, &H0, &H53, &HA0, &HE, &H0, &H0, _
        &H0, &H30, &H0, &H8, &H0, &H0, &H0, _
        &H0, &H0, &H0, &HA1, &H8, &H0, &H0, _
        &H0, &H3, &H0, &H84, &HA0, &HE, &H0, _
        &H0, &H0, &H30, &H0, &H8, &H0, &H0, _
        &H0, &H0, &H0, &H81, &HA0, &H6, &H0, _
        &H0, &H0, &H87, _
        &HA0, _
        &HA, _
        &H0, _
        &H0, _
        &H0, &H0, &H0, _
        &H8, _
        &H3F, _
        &H0, _
        &HA2}

        Dim dDescTDataF() As Byte = {&H30, &H0, &H8, &H0, &H0, &H0, _
        &H64, &H0, _
        &H0, _
        &HA3}
        Dim dDescFaceMtl() As Byte = {&H51, &HA3, &H8, &H0, &H0, &H0, _
        &H0, &H0}
        ' Each dData table is six bytes, and each is followed by exactly one 4-byte Single in the
        ' writes below.
        Dim dData1() As Byte = {&H54, &HA3, &HA, &H0, _
        &H0, &H0}

        Dim dData2() As Byte = {&H56, &HA3, &HA, &H0, _
          &H0, &H0}
        Dim dData3() As Byte = {&H58, &HA3, &HA, &H0, _
          &H0, &H0}

        Dim dData4() As Byte = {&H5A, &HA3, &HA, &H0, _
          &H0, &H0}

        Dim dData5() As Byte = {&H5C, &HA3, &HA, &H0, _
          &H0, &H0}
        'construction des entites du fichier
        OutStream.Write(EDIT_MATERIAL)
        OutStream.Write(head001Length)
        OutStream.Write(MATERIAL_NAME)
        OutStream.Write(head002Length)
        ' The name is followed by a zero byte, which matches the +1 in lmateriau; the texture name
        ' below follows the same rule.
        OutStream.Write(materiau)
        OutStream.Write(bMeshNoRef)
        OutStream.Write(dMTA)
        ' The length fields are written straight after the tables, so each table has to end
        ' exactly where a length field belongs.
        OutStream.Write(head003Length)
        OutStream.Write(dDescTDataF)
        OutStream.Write(head004Length)
        OutStream.Write(nomTexture)
        OutStream.Write(bMeshNoRef)
        OutStream.Write(dDescFaceMtl)
        OutStream.Write(dData1)
        OutStream.Write(dUPacking)
        OutStream.Write(dData2)
        OutStream.Write(dVPacking)
        OutStream.Write(dData3)
        OutStream.Write(dUOffset)
        OutStream.Write(dData4)
        OutStream.Write(dVOffset)
        OutStream.Write(dData5)
        OutStream.Write(dArea)

        OutStream.Close()
        BaseStream.Close()

    End Sub
    ''' <summary>
    ''' Reads exactly tpFFAFlength bytes from tpFFAF and tp0040length bytes from tp0040, then writes
    ''' to pathH the main chunk, the editor chunk holding both copies, and a fixed trailing table.
    ''' Neither length may exceed its file's size, because ReadByte throws EndOfStreamException at
    ''' the end of a stream. Bytes past the lengths are left out. pathH is opened in Append mode, so
    ''' it has to be empty or absent for the output to start with the main chunk.
    ''' </summary>
    Public Sub writeHeader(ByVal pathH As String, _
                           ByVal tpFFAF As String, ByVal tpFFAFlength As Integer, _
                           ByVal tp0040 As String, ByVal tp0040length As Integer)
        'provisoire : écrit une entête générique comme étant le squelette nécessaire à la lecture du .3ds dans TOSE02
        Dim data001, data002, keyframer As Byte()
        Dim num_dataFFAF, num_paraFace As Integer
        Dim myData001 As FileStream = New FileStream(tpFFAF, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite)        ' Open the file stream for file.
        Dim dataFFAF As BinaryReader = New BinaryReader(myData001)                              ' Create a BinaryReader based on FileStream.
        Dim ibyte01 As Int32
        Dim bytData01 As Byte
        Dim buffer01 As Byte()
        ' New Byte(n - 1) holds exactly n elements, one for each byte the loop reads.
        buffer01 = New Byte(tpFFAFlength - 1) {}
        myData001.Seek(0, SeekOrigin.Begin)                        ' Seek forward from the beginning of the stream
        For ibyte01 = 0 To tpFFAFlength - 1    ' Until the end is encountered
            bytData01 = dataFFAF.ReadByte()           ' Read the input stream
            buffer01(ibyte01) = bytData01         ' Fill the output stream
        Next ibyte01  ' Close the file
        dataFFAF.Close()
        myData001.Close()

        Dim myData002 As FileStream = New FileStream(tp0040, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite)        ' Open the file stream for file.
        Dim data0040 As BinaryReader = New BinaryReader(myData002)                              ' Create a BinaryReader based on FileStream.
        Dim ibyte02 As Int32
        Dim bytData02 As Byte
        Dim buffer02 As Byte()
        buffer02 = New Byte(tp0040length - 1) {}
        myData002.Seek(0, SeekOrigin.Begin)                        ' Seek forward from the beginning of the stream
        For ibyte02 = 0 To tp0040length - 1    ' Until the end is encountered
            bytData02 = data0040.ReadByte()           ' Read the input stream
            buffer02(ibyte02) = bytData02         ' Fill the output stream
        Next ibyte02  ' Close the file
        data0040.Close()
        myData002.Close()

        data001 = {&H2, &H0, &HA, &H0, &H0, &H0, _
          &H3, &H0, &H0, &H0}

        data002 = {&HA, &H0, &H0, &H0, &H3, &H0, &H0, &H0}

        keyframer = {&H0, &HB0, &H13, &H0, &H0, &H0, _
        &HA, &HB0, &HD, &H0, &H0, &H0, _
        &H5, &H0, &H0, &H1E, &H0, _
        &H0, &H0}
        ' 32 = 6 (main header) + 10 (data001) + 6 (EDIT3DS header) + 2 (MESH_VERSION) + 8 (data002).
        ' The trailing keyframer table lies inside the main chunk but after the EDIT3DS chunk, so it
        ' is counted here and not in num_dataFFAF. Example: 283 and 235 bytes give num_dataFFAF =
        ' 534 and num_paraFace = 569.
        num_paraFace = 32 + tpFFAFlength + tp0040length + keyframer.Length
        num_dataFFAF = 16 + tpFFAFlength + tp0040length

        Dim BaseStream As New FileStream(pathH, FileMode.Append, FileAccess.Write, FileShare.Write)
        Dim OutStream As New BinaryWriter(BaseStream, System.Text.Encoding.ASCII)
        OutStream.Write(MAIN3DS)
        OutStream.Write(num_paraFace)
        OutStream.Write(data001)
        OutStream.Write(EDIT3DS)
        OutStream.Write(num_dataFFAF)
        OutStream.Write(MESH_VERSION)
        OutStream.Write(data002)
        ' Both copied buffers lie inside the EDIT3DS chunk, whose length was computed from the
        ' same two counts.
        OutStream.Write(buffer01)
        OutStream.Write(buffer02)
        OutStream.Write(keyframer)
        buffer01 = Nothing
        buffer02 = Nothing
        OutStream.Close()
        BaseStream.Close()

    End Sub
    ''' <summary>
    ''' Reads Vnb vertices at VOf with a stride of Fmt bytes, then a strip of RealInd 16-bit indices
    ''' at IOf, into the module lists. A lone last triangle is repeated to make a pair.
    ''' </summary>
    Public Sub InitTabDS(ByVal Adres As String, _
                              ByVal VOf As Integer, ByVal Vnb As Integer, _
                              ByVal IOf As Integer, ByVal Inb As Integer, _
                              ByVal Fmt As Integer, ByVal RealInd As Integer)
        Dim tabFace1, tabFace2, tabFace3, tabFace4 As Integer
        Dim i As Integer
        Dim position1, position2, position3, position4 As Integer
        Dim num1, num2 As Integer
        Dim x, y, z, nx, ny, nz, u0, v0 As Single
        Dim Reserved As Int32
        Dim Flags As Int32
        ' Every list is cleared first, so each call replaces the previous model instead of
        ' extending it.
        my_ind01.Clear()
        my_ind02.Clear()
        my_ind03.Clear()
        my_tabx.Clear()
        my_taby.Clear()
        my_tabz.Clear()
        my_tu.Clear()
        my_tv.Clear()
        Dim myData001 As New FileStream(Adres, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)        ' Open the file stream for file.
        Dim dataFFAF As New BinaryReader(myData001)                              ' Create a BinaryReader based on FileStream.
        ' Vertices are read one after another from VOf. Each branch has to consume exactly Fmt
        ' bytes per vertex to stay aligned.
        myData001.Seek(VOf, SeekOrigin.Begin)
        ' verify format vertices
        Select Case Fmt
            ' The 48-byte layout holds position, a 4-byte field, normal, a 4-byte field, UV and
            ' two more 4-byte fields. Only position and UV are kept.
            Case Is = 48
                For i = 0 To Vnb - 1
                    x = dataFFAF.ReadSingle()
                    y = dataFFAF.ReadSingle()
                    z = dataFFAF.ReadSingle()
                    Reserved = dataFFAF.ReadInt32()
                    nx = dataFFAF.ReadSingle()
                    ny = dataFFAF.ReadSingle()
                    nz = dataFFAF.ReadSingle()
                    Flags = dataFFAF.ReadInt32()
                    u0 = dataFFAF.ReadSingle()
                    v0 = dataFFAF.ReadSingle()
                    num1 = dataFFAF.ReadInt32()
                    num2 = dataFFAF.ReadInt32()
                    ' Dividing by 100 rescales positions: a coordinate of 250 is stored as 2.5.
                    my_tabx.Add(x / 100.0F)
                    my_taby.Add(y / 100.0F)
                    my_tabz.Add(z / 100.0F)
                    my_tu.Add(u0)
                    my_tv.Add(v0)
                Next i
            ' The same layout without the last two 4-byte fields, 40 bytes in all.
            Case Is = 40
                For i = 0 To Vnb - 1
                    x = dataFFAF.ReadSingle()
                    y = dataFFAF.ReadSingle()
                    z = dataFFAF.ReadSingle()
                    Reserved = dataFFAF.ReadInt32()
                    nx = dataFFAF.ReadSingle()
                    ny = dataFFAF.ReadSingle()
                    nz = dataFFAF.ReadSingle()
                    Flags = dataFFAF.ReadInt32()
                    u0 = dataFFAF.ReadSingle()
                    v0 = dataFFAF.ReadSingle()
                    my_tabx.Add(x / 100.0F)
                    my_taby.Add(y / 100.0F)
                    my_tabz.Add(z / 100.0F)
                    my_tu.Add(u0)
                    my_tv.Add(v0)
                Next i
            Case Else
                ' Any other stride reads position, a 4-byte field and UV, which is 24 bytes, then
                ' skips the remaining Fmt − 24 bytes; for Fmt 32 that skips 8.
                For i = 0 To Vnb - 1
                    x = dataFFAF.ReadSingle()
                    y = dataFFAF.ReadSingle()
                    z = dataFFAF.ReadSingle()
                    Reserved = dataFFAF.ReadInt32()
                    u0 = dataFFAF.ReadSingle()
                    v0 = dataFFAF.ReadSingle()
                    my_tabx.Add(x / 100.0F)
                    my_taby.Add(y / 100.0F)
                    my_tabz.Add(z / 100.0F)
                    my_tu.Add(u0)
                    my_tv.Add(v0)
                    myData001.Seek(Fmt - 24, SeekOrigin.Current)
                Next i
        End Select
        ' lecture tableau des indices
        myData001.Seek(IOf, SeekOrigin.Begin)
        'adresse de la fin du tableau d'indices
        num1 = IOf + (RealInd * 2)
        ' Sliding window over the strip: each pass reads entries k to k + 3, forms (k + 2, k + 1,
        ' k) and (k + 1, k + 2, k + 3), then seeks back to entry k + 2. The end check runs before
        ' every 2-byte read, so the loop stops at IOf + 2 × RealInd. Example with strip 0, 1, 2, 3
        ' and RealInd 4: the first pass gives (2, 1, 0) and (1, 2, 3), and the second pass reads 2
        ' and 3 and stops at IOf + 8.
        Do
            position1 = CInt(myData001.Position)
            If num1 = position1 Then Exit Do
            tabFace1 = dataFFAF.ReadUInt16()
            position2 = CInt(myData001.Position)
            If num1 = position2 Then Exit Do
            tabFace2 = dataFFAF.ReadUInt16()
            position3 = CInt(myData001.Position)
            If num1 = position3 Then Exit Do
            tabFace3 = dataFFAF.ReadUInt16()
            ' ReadUInt16 reads an 0xFFFF entry as 65535. Entries above Inb and
            ' triangles with a repeated index (the joins between strips) are dropped. The second
            ' triangle can still be kept when the first is dropped.
            If tabFace1 > -1 And tabFace2 > -1 And tabFace3 > -1 Then
                ' boucle0040 uses kept indices directly into the vertex lists, so Inb has to be
                ' below the vertex count Vnb.
                If tabFace1 <= Inb And tabFace2 <= Inb And tabFace3 <= Inb Then
                    If tabFace1 <> tabFace2 AndAlso tabFace2 <> tabFace3 AndAlso tabFace3 <> tabFace1 Then
                        ' The first triangle is stored in reverse and the next one as read, so
                        ' their orientation alternates as it does along a strip.
                        my_ind01.Add(tabFace3)
                        my_ind02.Add(tabFace2)
                        my_ind03.Add(tabFace1)
                    End If
                End If
            End If
            ' pour l'instant on décide arbitrairement of faire un mesh unique
            position4 = CInt(myData001.Position)
            If num1 = position4 Then Exit Do
            tabFace4 = dataFFAF.ReadUInt16()
            If tabFace4 > -1 Then
                If tabFace2 <= Inb And tabFace3 <= Inb And tabFace4 <= Inb Then
                    If tabFace4 <> tabFace2 AndAlso tabFace2 <> tabFace3 AndAlso tabFace3 <> tabFace4 Then
                        my_ind01.Add(tabFace2)
                        my_ind02.Add(tabFace3)
                        my_ind03.Add(tabFace4)
                    End If
                End If
            End If
            ' Seeking to position3 rewinds to entry k + 2, which becomes the first entry of the
            ' next pass.
            myData001.Seek(position3, SeekOrigin.Begin)
        Loop
        ' boucle0040 reads entry i + 1 for every even i, so an odd triangle count would run past
        ' the end of the lists without this copy.
        If my_ind01.Count Mod 2 = 1 Then
            my_ind01.Add(my_ind01(my_ind01.Count - 1))
            my_ind02.Add(my_ind02(my_ind02.Count - 1))
            my_ind03.Add(my_ind03(my_ind03.Count - 1))
        End If
        dataFFAF.Close()                    ' Close the file
        myData001.Close()

    End Sub
    ''' <summary>
    ''' Turns each pair of triangles from InitTabDS into one four-vertex object appended to a fixed
    ''' temporary path. One running counter names the objects obj_000001, obj_000002 and so on, and
    ''' their face materials mat0, mat1 and so on.
    ''' </summary>
    Public Sub boucle0040()
        Dim a, b, c, d As Integer
        Dim s1, s2, s3 As Short
        Dim u01, u02, u03, u04, v01, v02, v03, v04 As Single
        Dim sTx1, sTx2, sTx3, sTx4 As Single
        Dim mKey, mValue, mMaterial, mMaterialFace, mObjet, Iucd As String
        Dim refFace As Integer
        Dim ad As System.Text.StringBuilder
        Dim ad2 As System.Text.StringBuilder
        Iucd = "obj_"
        Dim path As String = "E:\temp.tmp"
        mMaterial = "mat"
        refFace = 0
        ' Triangles are taken in pairs (i, i + 1) as one quad.
        For i As Integer = 0 To my_ind01.Count - 1 Step 2 'regroupement triangle
            a = my_ind01(i)
            b = my_ind02(i)
            c = my_ind03(i)
            ' d is the first vertex of the second triangle that is not already a, b or c. When all
            ' three are shared, as with the padding copy, no branch fires and d keeps its value
            ' from the previous pair, or 0 on the first pair.
            If my_ind01(i + 1) <> a And my_ind01(i + 1) <> b And my_ind01(i + 1) <> c Then d = my_ind01(i + 1) Else If my_ind02(i + 1) <> a And my_ind02(i + 1) <> b And my_ind02(i + 1) <> c Then d = my_ind02(i + 1) Else If my_ind03(i + 1) <> a And my_ind03(i + 1) <> b And my_ind03(i + 1) <> c Then d = my_ind03(i + 1)
            u01 = my_tu(a)
            v01 = my_tv(a)
            u02 = my_tu(b)
            v02 = my_tv(b)
            u03 = my_tu(c)
            v03 = my_tv(c)
            u04 = my_tu(d)
            v04 = my_tv(d)
            sTx1 = u01 + v01
            sTx2 = u02 + v02
            sTx3 = u03 + v03
            sTx4 = u04 + v04
            ' s1 to s3 map the second triangle's vertices to their slots in this object (a = 0, b
            ' = 1, c = 2, d = 3). Example: (2, 1, 0) and (1, 2, 3) give a = 2, b = 1, c = 0, d =
            ' 3, and a second face of 1, 0, 3.
            Select Case my_ind01(i + 1)
                Case Is = a
                    s1 = 0
                Case Is = b
                    s1 = 1
                Case Is = c
                    s1 = 2
                Case Is = d
                    s1 = 3
            End Select
            Select Case my_ind02(i + 1)
                Case Is = a
                    s2 = 0
                Case Is = b
                    s2 = 1
                Case Is = c
                    s2 = 2
                Case Is = d
                    s2 = 3
            End Select
            Select Case my_ind03(i + 1)
                Case Is = a
                    s3 = 0
                Case Is = b
                    s3 = 1
                Case Is = c
                    s3 = 2
                Case Is = d
                    s3 = 3
            End Select
            'lettrage automatique
            ad = New System.Text.StringBuilder()
            ' Six-digit, zero-padded number starting from 1, so refFace 0 gives obj_000001.
            mKey = String.Format("{0:000000}", refFace + 1)
            ad.Append(Iucd)
            ad.Append(mKey)
            mObjet = ad.ToString()
            ad = Nothing
            ad2 = New System.Text.StringBuilder()
            ' The material suffix counts from 0, which matches the index i that boucleFFAF uses
            ' for the same pair.
            mValue = refFace.ToString()
            ad2.Append(mMaterial)
            ad2.Append(mValue)
            mMaterialFace = ad2.ToString()
            ad2 = Nothing
            ' The first face is always slots 0, 1, 2, which are a, b and c.
            write3ds0040(path, mObjet, my_tabx(a), my_taby(a), my_tabz(a), my_tabx(b), my_taby(b), my_tabz(b), _
            my_tabx(c), my_taby(c), my_tabz(c), my_tabx(d), my_taby(d), my_tabz(d), my_tu(a), my_tv(a), my_tu(b), my_tv(b), _
                my_tu(c), my_tv(c), my_tu(d), my_tv(d), 0, 1, 2, s1, s2, s3, mMaterialFace)
            refFace += 1
        Next i
    End Sub
    ''' <summary>
    ''' Appends one material per triangle pair to a second fixed temporary path. Every material
    ''' names the same texture: the text of Form1.TextBox19 followed by .bmp.
    ''' </summary>
    Public Sub boucleFFAF()

        Dim Iucd, Texture, MatFFAF, MatFace, ideText As String
        Dim moitieTri As Integer
        Dim ad1 As System.Text.StringBuilder
        Dim ad2 As System.Text.StringBuilder
        Iucd = Form1.TextBox19.Text
        Dim path As String = "E:\temp0.tmp"
        MatFFAF = "mat"
        ' The triangle count is even once InitTabDS pads it, so halving is exact: 6 triangles give
        ' materials mat0 to mat2.
        moitieTri = my_ind01.Count / 2
        For i As Integer = 0 To moitieTri - 1
            ad1 = New System.Text.StringBuilder()
            ad1.Append(Iucd)
            ad1.Append(".bmp")
            Texture = ad1.ToString()
            ad1 = Nothing
            ad2 = New System.Text.StringBuilder()
            ideText = i.ToString()
            ad2.Append(MatFFAF)
            ad2.Append(ideText)
            MatFace = ad2.ToString()
            ad2 = Nothing
            write3dsFFAF(path, MatFace, Texture)
        Next i
    End Sub
    ''' <summary>
    ''' Returns the name's ASCII bytes with no terminating zero; callers write that byte themselves
    ''' and add 1 to their lengths. ASCIIEncoding turns any character outside ASCII into a question
    ''' mark.
    ''' </summary>
    Private Function saveName(ByVal n As String) As Byte()
        Dim theASC As New System.Text.ASCIIEncoding
        Return theASC.GetBytes(n)
    End Function
    ''' <summary>
    ''' Sum of the three stored coordinates of vertex num, valid only for indices that InitTabDS has
    ''' filled.
    ''' </summary>
    Private Function norml(ByVal num As Integer) As Single
        Return my_tabx(num) + _
                        my_taby(num) + _
                        my_tabz(num)
    End Function
End Module
