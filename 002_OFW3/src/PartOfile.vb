' Reads one mesh's vertex and index data from fixed byte offsets in a binary file into module-wide
' lists, and writes edited vertex positions back into the same file. ReadPartOfile clears every
' list. It fills positions and texture coordinates from interleaved vertex records, then unrolls a
' 16-bit index strip into three lists that hold the first, second and third corner of each
' triangle. The properties hand out the lists themselves, so edits made through them are what
' WritePartOfile writes. Setting a property replaces the list that the next read clears and
' refills.
Imports Microsoft.DirectX
Imports System.IO
Module PartOfile

    Private my_fmt As Integer
    ''' <summary>
    ''' These point lists are cleared at the start of each read but filled nowhere in this module;
    ''' any content arrives through the setters or through the list references that the getters
    ''' return.
    ''' </summary>
    Private my_Toppoint As New List(Of System.Drawing.PointF)
    Private my_Frontpoint As New List(Of System.Drawing.PointF)
    Private my_Sidepoint As New List(Of System.Drawing.PointF)

    ''' <summary>
    ''' These lists are parallel: entry i of Tb_x, Tb_y, Tb_z, Tb_tu and Tb_tv all describe vertex i
    ''' in file order. Entry k of Ind01, Ind02 and Ind03 holds the three corners of triangle k.
    ''' </summary>
    Private my_Tb_x As New List(Of Single)
    Private my_Tb_y As New List(Of Single)
    Private my_Tb_z As New List(Of Single)
    Private my_Ind01 As New List(Of Integer)
    Private my_Ind02 As New List(Of Integer)
    Private my_Ind03 As New List(Of Integer)
    Private my_Tb_tu As New List(Of Single)
    Private my_Tb_tv As New List(Of Single)

    Public Property Top_pointF() As List(Of System.Drawing.PointF)
        Get
            Return my_Toppoint
        End Get
        Set(ByVal value As List(Of System.Drawing.PointF))
            my_Toppoint = value
        End Set
    End Property
    Public Property Front_pointF() As List(Of System.Drawing.PointF)
        Get
            Return my_Frontpoint
        End Get
        Set(ByVal value As List(Of System.Drawing.PointF))
            my_Frontpoint = value
        End Set
    End Property
    Public Property Side_pointF() As List(Of System.Drawing.PointF)
        Get
            Return my_Sidepoint
        End Get
        Set(ByVal value As List(Of System.Drawing.PointF))
            my_Sidepoint = value
        End Set
    End Property
    Public Property Tb_x() As List(Of Single)
        Get
            Return my_Tb_x
        End Get
        Set(ByVal value As List(Of Single))
            my_Tb_x = value
        End Set
    End Property
    Public Property Tb_y() As List(Of Single)
        Get

            Return my_Tb_y
        End Get
        Set(ByVal value As List(Of Single))
            my_Tb_y = value
        End Set
    End Property
    Public Property Tb_z() As List(Of Single)
        Get

            Return my_Tb_z
        End Get
        Set(ByVal value As List(Of Single))
            my_Tb_z = value
        End Set
    End Property

    Public Property Ind01() As List(Of Integer)
        Get
            Return my_Ind01
        End Get
        Set(ByVal value As List(Of Integer))
            my_Ind01 = value
        End Set
    End Property

    Public Property Ind02() As List(Of Integer)
        Get
            Return my_Ind02
        End Get
        Set(ByVal value As List(Of Integer))
            my_Ind02 = value
        End Set
    End Property

    Public Property Ind03() As List(Of Integer)
        Get
            Return my_Ind03
        End Get
        Set(ByVal value As List(Of Integer))
            my_Ind03 = value
        End Set
    End Property
    ''' <summary>
    ''' This holds the Fmt passed to the last ReadPartOfile call; WritePartOfile takes its own Fmt
    ''' argument and does not read this value.
    ''' </summary>
    Public Property frmt() As Integer
        Get
            Return my_fmt
        End Get
        Set(ByVal value As Integer)
            my_fmt = value
        End Set
    End Property
    Public Property Tb_tu() As List(Of Single)
        Get
            Return my_Tb_tu
        End Get
        Set(ByVal value As List(Of Single))
            my_Tb_tu = value
        End Set
    End Property
    Public Property Tb_tv() As List(Of Single)
        Get
            Return my_Tb_tv
        End Get
        Set(ByVal value As List(Of Single))
            my_Tb_tv = value
        End Set
    End Property

    ''' <summary>
    ''' VOf and IOf are absolute byte offsets of the vertex and index blocks. Vnb is the vertex
    ''' count and Inb the number of 16-bit indices. Inb is also the largest index value kept. Fmt is
    ''' the size of one vertex record in bytes.
    ''' </summary>
    Public Sub ReadPartOfile(ByVal Adres As String, ByVal VOf As Integer, ByVal Vnb As Integer, ByVal IOf As Integer, ByVal Inb As Integer, ByVal Fmt As Integer)
        Dim Po1, readoffset As Integer

        Dim Po2 As Integer

        Dim ch1 As Integer
        Dim ch2 As Integer
        Dim ch3 As Integer
        Dim dummy As Integer
        Dim ch4 As Integer

        my_Tb_x.Clear()
        my_Tb_y.Clear()
        my_Tb_z.Clear()
        my_Tb_tu.Clear()
        my_Tb_tv.Clear()
        my_Ind01.Clear()
        my_Ind02.Clear()
        my_Ind03.Clear()
        my_Toppoint.Clear()
        my_Frontpoint.Clear()
        my_Sidepoint.Clear()

        Dim tv1, tv2, tv3, tnx, tny, tnz, tu1, tu2 As Single
        'Ouverture du flux
        Dim FLVERT As New FileStream(Adres, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim BRVERT As New BinaryReader(FLVERT)

        my_fmt = Fmt

        ' Formats 48 and 40 are read field by field: position, a skipped 4-byte value, a normal
        ' that is read and discarded, another skipped value, then the two texture coordinates.
        ' Format 48 adds two more skipped 4-byte values.
        FLVERT.Seek(VOf, SeekOrigin.Begin)
        Select Case Fmt
            Case 48
                For i As Integer = 0 To Vnb - 1

                    tv1 = BRVERT.ReadSingle
                    tv2 = BRVERT.ReadSingle
                    tv3 = BRVERT.ReadSingle
                    dummy = BRVERT.ReadInt32
                    tnx = BRVERT.ReadSingle
                    tny = BRVERT.ReadSingle
                    tnz = BRVERT.ReadSingle
                    dummy = BRVERT.ReadInt32
                    tu1 = BRVERT.ReadSingle
                    tu2 = BRVERT.ReadSingle
                    dummy = BRVERT.ReadInt32
                    dummy = BRVERT.ReadInt32
                    my_Tb_x.Add(tv1)
                    my_Tb_y.Add(tv2)
                    my_Tb_z.Add(tv3)
                    my_Tb_tu.Add(tu1)
                    my_Tb_tv.Add(tu2)
                Next
            Case 40
                For i As Integer = 0 To Vnb - 1

                    tv1 = BRVERT.ReadSingle
                    tv2 = BRVERT.ReadSingle
                    tv3 = BRVERT.ReadSingle
                    dummy = BRVERT.ReadInt32
                    tnx = BRVERT.ReadSingle
                    tny = BRVERT.ReadSingle
                    tnz = BRVERT.ReadSingle
                    dummy = BRVERT.ReadInt32
                    tu1 = BRVERT.ReadSingle
                    tu2 = BRVERT.ReadSingle
                    my_Tb_x.Add(tv1)
                    my_Tb_y.Add(tv2)
                    my_Tb_z.Add(tv3)
                    my_Tb_tu.Add(tu1)
                    my_Tb_tv.Add(tu2)
                Next
            ' Any other Fmt reads position, one skipped value and the texture coordinates (24
            ' bytes), then skips the remaining Fmt - 24 bytes, so a 32-byte record skips 8 bytes
            ' and the next read lands on the next vertex.
            Case Else
                For i As Integer = 0 To Vnb - 1
                    tv1 = BRVERT.ReadSingle
                    tv2 = BRVERT.ReadSingle
                    tv3 = BRVERT.ReadSingle
                    dummy = BRVERT.ReadInt32
                    tu1 = BRVERT.ReadSingle
                    tu2 = BRVERT.ReadSingle
                    my_Tb_x.Add(tv1)
                    my_Tb_y.Add(tv2)
                    my_Tb_z.Add(tv3)
                    my_Tb_tu.Add(tu1)
                    my_Tb_tv.Add(tu2)
                    FLVERT.Seek(Fmt - 24, SeekOrigin.Current)
                Next
        End Select

        FLVERT.Seek(IOf, SeekOrigin.Begin)
        ' This is the end of the index block at 2 bytes per index, so IOf 1000 with Inb 6 stops at
        ' 1012. Reads advance in 2-byte steps from IOf, so the equality tests below meet this
        ' offset exactly.
        readoffset = IOf + (Inb * 2)
        Dim cofset As Integer

        ' Each pass decodes a triangle strip two indices at a time: the window a, b, c gives
        ' triangle (c, b, a) and the window b, c, d gives (b, c, d), reversing every other
        ' winding. Indices a b c d e give (c,b,a), (b,c,d) and (e,d,c), then the loop stops at the
        ' end offset.
        While True
            Po1 = CType(FLVERT.Position, Integer)
            If Po1 = readoffset Then Exit While
            ch1 = BRVERT.ReadUInt16
            cofset = CType(FLVERT.Position, Integer)
            If cofset = readoffset Then Exit While
            ch2 = BRVERT.ReadUInt16

            Po2 = CType(FLVERT.Position, Integer)
            If Po2 = readoffset Then Exit While
            ch3 = BRVERT.ReadUInt16

            ' Values above Inb (0xFFFF reads as 65535) and triangles with a repeated index are
            ' dropped, so strip restarts and degenerate joins produce no face.
            If ch1 > -1 And ch2 > -1 And ch3 > -1 Then
                If (ch1 <= Inb) And (ch2 <= Inb) And (ch3 <= Inb) Then
                    If (ch1 <> ch2) Then
                        If (ch2 <> ch3) Then
                            If (ch3 <> ch1) Then
                                my_Ind01.Add(ch3)
                                my_Ind02.Add(ch2)
                                my_Ind03.Add(ch1)
                            End If
                        End If
                    End If
                End If
            End If

            Po1 = CType(FLVERT.Position, Integer)
            If Po1 = readoffset Then Exit While
            ch4 = BRVERT.ReadUInt16
            If (ch4 > -1) Then
                If (ch2 <= Inb) And (ch3 <= Inb) And (ch4 <= Inb) Then

                    If (ch4 <> ch2) Then
                        If (ch2 <> ch3) Then
                            If (ch3 <> ch4) Then
                                my_Ind01.Add(ch2)
                                my_Ind02.Add(ch3)
                                my_Ind03.Add(ch4)
                            End If
                        End If
                    End If
                End If
            End If


            ' Po2 is the offset of this pass's third index, so the next pass reuses the old third
            ' and fourth indices as its first two, moving the strip forward by two.
            FLVERT.Seek(Po2, SeekOrigin.Begin)


        End While

        BRVERT.Close()
        FLVERT.Close()

    End Sub
    ''' <summary>
    ''' Only the x, y and z of each of the Vnb records are overwritten, from Tb_x, Tb_y and Tb_z;
    ''' texture coordinates and all other bytes keep their file values. Writing starts 64 bytes past
    ''' VOf, writes 12 bytes, then skips Fmt - 12 bytes per vertex.
    ''' </summary>
    Public Sub WritePartOfile(ByVal Adres As String, ByVal VOf As Integer, ByVal Vnb As Integer, ByVal Fmt As Integer)

        Dim i As Integer

        Dim FLVERTW As New FileStream(Adres, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite)

        Dim BWVERTW As New BinaryWriter(FLVERTW)

        FLVERTW.Seek(VOf + 64, SeekOrigin.Begin)
        Try
            For i = 0 To Vnb - 1

                BWVERTW.Write(Tb_x(i))
                BWVERTW.Write(Tb_y(i))
                BWVERTW.Write(Tb_z(i))
                FLVERTW.Seek(Fmt - 12, SeekOrigin.Current)
            Next

        Catch ex As Exception
            ' Any failure shows this message and stops, including lists holding fewer than Vnb
            ' entries. Vertices written before the failure stay written.
            MsgBox("Can't write file" & Chr(13) & Chr(10) & ex.Message)
            BWVERTW.Close()
            FLVERTW.Close()
            Exit Sub
        End Try
        BWVERTW.Close()
        FLVERTW.Close()


    End Sub
End Module
