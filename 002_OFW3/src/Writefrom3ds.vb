' Writes vertex positions taken from FileReader.Tbds_x, Tbds_y and Tbds_z into consecutive vertex
' records of an existing file, starting exactly at offVdep and advancing TS_Bar1 once per vertex.
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Imports System.IO
Module Writefrom3ds
    Public Sub WriteVertexFrom3ds(ByVal Ad As String, ByVal nbV As Integer, ByVal forma As Integer, ByVal offVdep As Integer)

        Dim fldd As New FileStream(Ad, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite)

        Dim bwdd As New BinaryWriter(fldd)
        Dim brdd As New BinaryReader(fldd)

        Form1.TS_Bar1.Maximum = nbV
        Form1.TS_Bar1.Value = 0
        Form1.TS_Bar1.Step = 1
        fldd.Seek(offVdep, SeekOrigin.Begin)
        ' After the three coordinates, the seek moves on to the next record: 36 bytes for format
        ' 48, 28 for 40 and 12 for any other value, leaving all non-position bytes as they were.
        For i As Integer = 0 To nbV - 1

            If forma = 48 Then
                bwdd.Write(FileReader.Tbds_x(i))
                bwdd.Write(FileReader.Tbds_y(i))
                bwdd.Write(FileReader.Tbds_z(i))
                fldd.Seek(36, SeekOrigin.Current)

            ElseIf forma = 40 Then
                bwdd.Write(FileReader.Tbds_x(i))
                bwdd.Write(FileReader.Tbds_y(i))
                bwdd.Write(FileReader.Tbds_z(i))
                fldd.Seek(28, SeekOrigin.Current)
            Else
                bwdd.Write(FileReader.Tbds_x(i))
                bwdd.Write(FileReader.Tbds_y(i))
                bwdd.Write(FileReader.Tbds_z(i))
                fldd.Seek(12, SeekOrigin.Current)
            End If

            Form1.TS_Bar1.PerformStep()
        Next
        bwdd.Close()
        brdd.Close()
        brdd.Close()

    End Sub

End Module
