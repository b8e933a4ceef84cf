' Loads one mesh's vertices and triangle indices from a binary file into the lists of a TableauxO
' instance, which are exposed read-only. InitTab reads interleaved vertex records at VOf for
' positions and texture coordinates. It then walks a 16-bit index strip at IOf and stores each
' kept triangle's three corners at the same position of ind01, ind02 and ind03. The lists are
' never cleared, so each call appends to what earlier calls loaded.
Imports Microsoft.DirectX
Imports System.IO
Public Class TableauxO
    ''' <summary>
    ''' Entry k of ind01, ind02 and ind03 is one corner of triangle k; likewise entry i of tabx,
    ''' taby, tabz, tu and tv describes vertex i.
    ''' </summary>
    Private my_ind01 As New List(Of Integer)
    Private my_ind02 As New List(Of Integer)
    Private my_ind03 As New List(Of Integer)


    Private my_tabx As New List(Of Single)
    Private my_taby As New List(Of Single)
    Private my_tabz As New List(Of Single)
    Private my_tu As New List(Of Single)
    Private my_tv As New List(Of Single)
    Private my_VertFormat As Integer

    Public ReadOnly Property tabx() As List(Of Single)
        Get
            Return my_tabx
        End Get
    End Property
    Public ReadOnly Property taby() As List(Of Single)
        Get
            Return my_taby
        End Get
    End Property
    Public ReadOnly Property tabz() As List(Of Single)
        Get
            Return my_tabz
        End Get
    End Property
    Public ReadOnly Property ind01() As List(Of Integer)
        Get
            Return my_ind01
        End Get
    End Property
    Public ReadOnly Property ind02() As List(Of Integer)
        Get
            Return my_ind02
        End Get
    End Property
    Public ReadOnly Property ind03() As List(Of Integer)
        Get
            Return my_ind03
        End Get
    End Property
    Public ReadOnly Property tu() As List(Of Single)
        Get
            Return my_tu
        End Get
    End Property
    Public ReadOnly Property tv() As List(Of Single)
        Get
            Return my_tv
        End Get
    End Property
    ''' <summary>
    ''' Fmt is the vertex record size in bytes and Vnb the vertex count. Two counts govern the
    ''' indices: RealInd sets where reading stops, at IOf + 2 * RealInd, while Inb is only the
    ''' largest index value accepted.
    ''' </summary>
    Public Sub InitTab(ByVal Adres As String, ByVal VOf As Integer, ByVal Vnb As Integer, ByVal IOf As Integer, ByVal Inb As Integer, ByVal Fmt As Integer, ByVal RealInd As Integer)

        Dim dummy As Integer
        Dim Ch04 As Integer

        Dim tvy1, tvy2, tvy3, tny1, tny2, tny3, tu1, tu2 As Single


        Dim Ch01 As Integer
        Dim Ch02 As Integer
        Dim Ch03 As Integer
        Dim readoffset As Integer
        Dim cofset As Integer
        'Ouverture du flux
        Dim FLIND As New FileStream(Adres, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)

        Dim BRIND As New BinaryReader(FLIND)

        FLIND.Seek(VOf, SeekOrigin.Begin)

        ' Record layouts match ReadPartOfile: formats 48 and 40 are read field by field with the
        ' normal discarded. Any other size reads 24 bytes and skips Fmt - 24, so a 36-byte record
        ' skips 12.
        Select Case Fmt
            Case 48
                For i As Integer = 0 To Vnb - 1
                    tvy1 = BRIND.ReadSingle
                    tvy2 = BRIND.ReadSingle
                    tvy3 = BRIND.ReadSingle
                    dummy = BRIND.ReadInt32
                    tny1 = BRIND.ReadSingle
                    tny2 = BRIND.ReadSingle
                    tny3 = BRIND.ReadSingle
                    dummy = BRIND.ReadInt32
                    tu1 = BRIND.ReadSingle
                    tu2 = BRIND.ReadSingle
                    dummy = BRIND.ReadInt32
                    dummy = BRIND.ReadInt32
                    my_tabx.Add(tvy1)
                    my_taby.Add(tvy2)
                    my_tabz.Add(tvy3)
                    my_tu.Add(tu1)
                    my_tv.Add(tu2)
                Next
            Case 40
                For i As Integer = 0 To Vnb - 1
                    tvy1 = BRIND.ReadSingle
                    tvy2 = BRIND.ReadSingle
                    tvy3 = BRIND.ReadSingle
                    dummy = BRIND.ReadInt32
                    tny1 = BRIND.ReadSingle
                    tny2 = BRIND.ReadSingle
                    tny3 = BRIND.ReadSingle
                    dummy = BRIND.ReadInt32
                    tu1 = BRIND.ReadSingle
                    tu2 = BRIND.ReadSingle
                    my_tabx.Add(tvy1)
                    my_taby.Add(tvy2)
                    my_tabz.Add(tvy3)
                    my_tu.Add(tu1)
                    my_tv.Add(tu2)
                Next
            Case Else
                For i As Integer = 0 To Vnb - 1
                    tvy1 = BRIND.ReadSingle
                    tvy2 = BRIND.ReadSingle
                    tvy3 = BRIND.ReadSingle
                    dummy = BRIND.ReadInt32
                    tu1 = BRIND.ReadSingle
                    tu2 = BRIND.ReadSingle
                    my_tabx.Add(tvy1)
                    my_taby.Add(tvy2)
                    my_tabz.Add(tvy3)
                    my_tu.Add(tu1)
                    my_tv.Add(tu2)
                    FLIND.Seek(Fmt - 24, SeekOrigin.Current)
                Next
        End Select
        FLIND.Seek(IOf, SeekOrigin.Begin)
        ' Each index takes 2 bytes, so IOf 200 with RealInd 4 stops at 208. Reads move in 2-byte
        ' steps from IOf and so meet this offset exactly.
        readoffset = IOf + (RealInd * 2)
        Dim Pos01 As Integer
        Dim Pos02 As Integer
        ' Each pass reads a window of four indices a, b, c, d, adds triangle (c, b, a) and then
        ' (b, c, d), and steps forward by two indices, alternating windings as a triangle strip
        ' needs. Indices 0 1 2 3 give (2,1,0) and (1,2,3); the second pass then stops before its
        ' third read.
        Do

            Pos01 = CType(FLIND.Position, Integer)
            If (readoffset = Pos01) Then Exit Do
            Ch01 = BRIND.ReadUInt16
            Pos02 = CType(FLIND.Position, Integer)
            If (readoffset = Pos02) Then Exit Do
            Ch02 = BRIND.ReadUInt16

            cofset = CType(FLIND.Position, Integer)
            If (readoffset = cofset) Then Exit Do
            Ch03 = BRIND.ReadUInt16

            ' Values above Inb (0xFFFF reads as 65535) and triangles with a repeated index are dropped.
            If Ch01 > -1 And Ch02 > -1 And Ch03 > -1 Then
                If (Ch01 <= Inb) And (Ch02 <= Inb) And (Ch03 <= Inb) Then
                    If (Ch01 <> Ch02) Then
                        If (Ch02 <> Ch03) Then
                            If (Ch03 <> Ch01) Then
                                my_ind01.Add(Ch03)
                                my_ind02.Add(Ch02)
                                my_ind03.Add(Ch01)
                            End If
                        End If
                    End If
                End If
            End If
            Dim Pos03 As Integer
            Pos03 = CType(FLIND.Position, Integer)
            ' Stopping here keeps the window's first triangle and skips the second, since no
            ' fourth index remains.
            If (readoffset = Pos03) Then Exit Do
            Ch04 = BRIND.ReadUInt16
            If (Ch04 > -1) Then
                If (Ch02 <= Inb) And (Ch03 <= Inb) And (Ch04 <= Inb) Then

                    If (Ch04 <> Ch02) Then
                        If (Ch02 <> Ch03) Then
                            If (Ch03 <> Ch04) Then
                                my_ind01.Add(Ch02)
                                my_ind02.Add(Ch03)
                                my_ind03.Add(Ch04)
                            End If
                        End If
                    End If
                End If
            End If

            ' cofset is the offset of this pass's third index, so the next pass reads the old c
            ' and d as its first two indices.
            FLIND.Seek(cofset, SeekOrigin.Begin)


        Loop
        BRIND.Close()
        FLIND.Close()
    End Sub



End Class
