' Reads a binary model file whose stored offsets count from byte 64, and indexes its groups,
' parts, name tables and per-part Int32 arrays so that a part can be selected later. Oreader
' parses the file once, in a fixed order: a five-row table reached through the Int32 at byte 32, a
' sorted name list of 16-byte entries, a seven-entry RelFile header, the group and part pointer
' tables, the FSH table and finally each part's run of Int32s. AfterSelected must follow it,
' turning a group index and a part-within-group index into file offsets, counts, a format value
' and a short FSH name, which the Oli_ read-only properties expose. Oreader only appends to the
' lists, so NetClasse has to empty them before another file is read into the same object. Pointe,
' formatNb, CalculPfsh, Calculfsh and the two string readers each open and close their own
' read-only stream on the path for every call, instead of sharing Oreader's stream.
Imports System.IO
Public Class OLire
    Private g_NombreDePart As Integer
    Private g_OffsetDepPart As Integer
    Private g_NombreDeGroup As Integer
    Private g_OffsetDepGroup As Integer
    Private g_NombreDeBlock As Integer
    Private g_OffsetDepBlock As Integer
    Private g_NombreReelFSH As Integer
    Private g_NombreDeFSHName As Integer
    Private g_OffsetDepFSHName As Integer
    Private g_BlockVariations As Integer
    Private g_RDFshLengh As Integer
    Private g_RDGroupLengh As Integer
    Private g_RDBlockLengh As Integer
    Private g_RDAllPartsLengh As Integer
    Private g_RDDepPartsLengh As Integer
    Private g_FileNameInternal As String
    ''' <summary>
    ''' Five rows from the first table, with columns 0 to 9 filled by Oreader and column 10 left at
    ''' zero. Row 2 column 4 is the base for sorted-list names, row 3 columns 4 and 5 give the
    ''' offset and length of the 16-byte entry table, and row 4 columns 4 and 5 give the offset and
    ''' length of the RelFile block.
    ''' </summary>
    Private g_DataTab(4, 10) As Integer
    ''' <summary>
    ''' Seven RelFile header entries: column 0 holds the offset read from the header and column 1
    ''' holds the Int32 found at that offset plus 64.
    ''' </summary>
    Private g_RelDataHeader(6, 1) As Integer
    Private g_PartList As New List(Of Integer)
    Private g_GroupList As New List(Of Integer)
    Private g_PartStringList As New List(Of String)
    Private g_GroupStringList As New List(Of String)
    ''' <summary>
    ''' One start position per part in part order, followed by depTableau, so it holds one more
    ''' entry than g_PartList and the last loop of Oreader can pair neighbours.
    ''' </summary>
    Private g_EachPartDepArray As New List(Of Integer)
    ''' <summary>
    ''' One Int32 array per part, in g_PartList order; AfterSelected reads items 0 and 2 as pointers
    ''' and FshInformation reads the odd items.
    ''' </summary>
    Private g_RdParts(-1)() As Integer
    ''' <summary>
    ''' Keyed by the positive Int32 of each 16-byte entry; each value is the NUL-terminated string
    ''' that entry points to.
    ''' </summary>
    Private g_SortLstring As New SortedList()
    ''' <summary>
    ''' Rows of two Int32s from the FSH table; FshInformation matches on column 1 and then reads
    ''' column 0 of the following row.
    ''' </summary>
    Private g_RelDataFSHArray(,) As Integer
    'selected part
    Private g_SelectPart As Integer
    Private g_SelectVerticeOffset As Integer
    Private g_SelectIndiceOffset As Integer
    Private g_SelectVerticeNb As Integer
    Private g_SelectIndiceNb As Integer
    Private g_SelectPartFormat As Integer
    Private g_SelectRenderOffset As Integer
    Private g_SelectRenderLengh As Integer
    Private g_SelectFSHname As String
    Public ReadOnly Property Oli_SelectFSHname() As String
        Get
            Return g_SelectFSHname
        End Get
    End Property
    Public ReadOnly Property Oli_SelectPartFormat() As Integer
        Get
            Return g_SelectPartFormat
        End Get
    End Property
    Public ReadOnly Property Oli_SelectRenderOffset() As Integer
        Get
            Return g_SelectRenderOffset
        End Get
    End Property
    Public ReadOnly Property Oli_SelectRenderLengh() As Integer
        Get
            Return g_SelectRenderLengh
        End Get
    End Property
    Public ReadOnly Property Oli_SelectVerticeNb() As Integer
        Get
            Return g_SelectVerticeNb
        End Get
    End Property
    Public ReadOnly Property Oli_SelectIndiceNb() As Integer
        Get
            Return g_SelectIndiceNb
        End Get
    End Property
    Public ReadOnly Property Oli_SelectIndiceOffset() As Integer
        Get
            Return g_SelectIndiceOffset
        End Get
    End Property
    Public ReadOnly Property Oli_SelectVerticeOffset() As Integer
        Get
            Return g_SelectVerticeOffset
        End Get
    End Property
    Public ReadOnly Property Oli_SelectPart() As Integer
        Get
            Return g_SelectPart
        End Get
    End Property
    Public ReadOnly Property Oli_FileNameInternal() As String
        Get
            Return g_FileNameInternal
        End Get
    End Property
    Public ReadOnly Property Oli_SortLstring() As SortedList ' r,sortedindexs
        Get
            Return g_SortLstring
        End Get
    End Property
    Public ReadOnly Property Oli_RDDepPartsLengh() As Integer
        Get
            Return g_RDDepPartsLengh
        End Get
    End Property
    Public ReadOnly Property Oli_RDBlockLengh() As Integer
        Get
            Return g_RDBlockLengh
        End Get
    End Property
    Public ReadOnly Property Oli_RDAllPartslengh() As Integer
        Get
            Return g_RDAllPartsLengh
        End Get
    End Property
    Public ReadOnly Property Oli_RDGroupLengh() As Integer
        Get
            Return g_RDGroupLengh
        End Get
    End Property
    Public ReadOnly Property Oli_RDFshLengh() As Integer
        Get
            Return g_RDFshLengh
        End Get
    End Property
    Public ReadOnly Property Oli_NombreDePart() As Integer
        Get
            Return g_NombreDePart
        End Get
    End Property
    Public ReadOnly Property Oli_OffsetDepPart() As Integer
        Get
            Return g_OffsetDepPart
        End Get
    End Property
    Public ReadOnly Property Oli_NombreDeGroup() As Integer
        Get
            Return g_NombreDeGroup
        End Get
    End Property
    Public ReadOnly Property Oli_OffsetDepGroup() As Integer
        Get
            Return g_OffsetDepGroup
        End Get
    End Property
    Public ReadOnly Property Oli_NombreDeBlock() As Integer
        Get
            Return g_NombreDeBlock
        End Get
    End Property
    Public ReadOnly Property Oli_OffsetDepBlock() As Integer
        Get
            Return g_OffsetDepBlock
        End Get
    End Property
    Public ReadOnly Property Oli_NombreDeFSHName() As Integer
        Get
            Return g_NombreDeFSHName
        End Get
    End Property
    Public ReadOnly Property Oli_OffsetDepFSHName() As Integer
        Get
            Return g_OffsetDepFSHName
        End Get
    End Property
    Public ReadOnly Property Oli_BlockVariations() As Integer
        Get
            Return g_BlockVariations
        End Get
    End Property
    ''' <summary>
    ''' The list properties hand out the internal lists themselves, so a caller's change alters the
    ''' data that AfterSelected indexes into.
    ''' </summary>
    Public ReadOnly Property Oli_PartStringList() As List(Of String)
        Get
            Return g_PartStringList
        End Get
    End Property
    Public ReadOnly Property Oli_PartList() As List(Of Integer)
        Get
            Return g_PartList
        End Get
    End Property
    Public ReadOnly Property Oli_GroupStringList() As List(Of String)
        Get
            Return g_GroupStringList
        End Get
    End Property
    Public ReadOnly Property Oli_GroupList() As List(Of Integer)
        Get
            Return g_GroupList
        End Get
    End Property
    ''' <summary>
    ''' Each step seeks to offsets found by earlier steps. When a table fails VerifierZone, a
    ''' message is shown and the method returns with the lists only partly filled; the Finally block
    ''' still runs and closes the reader and stream again, which has no further effect. Exceptions
    ''' not caught here, such as a repeated sorted-list key or a name walk running off the end of
    ''' the file, leave through the Finally block to the caller.
    ''' </summary>
    Public Sub Oreader(ByVal Adresse As String)
        Dim myFileStream As New FileStream(Adresse, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim myBinaryReader As New System.IO.BinaryReader(myFileStream)
        Try
        Dim n As Integer
        Dim leng As Integer
        Dim posi As Integer
        Dim posi2 As Integer   ' position obtenue depuis le header RelFile
        'lecture des parties 838,slot,type,304,parts()
        myFileStream.Seek(32, SeekOrigin.Begin)
        Dim dep As Integer = myBinaryReader.ReadInt32
        myFileStream.Seek(dep + 40, SeekOrigin.Begin) ' Position en 0A8
        ' première partie (10 à 38) positionnement soit 4*72 dpu fou
        For i As Integer = 0 To 4
            g_DataTab(i, 0) = myBinaryReader.ReadInt32 'toujours 1
            g_DataTab(i, 1) = myBinaryReader.ReadInt32 'toujours 0
            g_DataTab(i, 2) = myBinaryReader.ReadInt32 'toujours ?
            g_DataTab(i, 3) = myBinaryReader.ReadInt32 'offset depuis début fichier
            g_DataTab(i, 4) = myBinaryReader.ReadInt32 'leng depuis début fichier
            g_DataTab(i, 5) = myBinaryReader.ReadInt32 'leng depuis 64 (big end)
            g_DataTab(i, 6) = myBinaryReader.ReadInt32 'toujours 1
            g_DataTab(i, 7) = myBinaryReader.ReadInt32 'toujours 0
            g_DataTab(i, 8) = myBinaryReader.ReadInt32 'toujours ?
            g_DataTab(i, 9) = myBinaryReader.ReadInt32 'toujours 0
        Next i
        ' go sur MDL SORTEDLIST
        If Not VerifierZone(myFileStream, g_DataTab(3, 4), CInt(g_DataTab(3, 5) / 16), 16) Then
            MsgBox("Data system error,incompatible file ...")
            myBinaryReader.Close()
            myFileStream.Close()
            Exit Sub
        End If
        myFileStream.Seek(g_DataTab(3, 4), SeekOrigin.Begin)
        For i As Integer = 0 To CInt(g_DataTab(3, 5) / 16) - 1
            posi2 = myBinaryReader.ReadInt32 'depuis g_DataTab(2, 4)
            n = myBinaryReader.ReadInt32
            ' Keys of zero or below are skipped; SortedList.Add throws ArgumentException on a key
            ' that is already present.
            If n > 0 Then
                g_SortLstring.Add(n, LireCharsGroup(Adresse, g_DataTab(2, 4) + posi2))
            End If
            myFileStream.Seek(8, SeekOrigin.Current)
        Next
        ' positionnement sur header relFile
        myFileStream.Seek(g_DataTab(4, 4), SeekOrigin.Begin)
        ' Reads seven 8-byte entries, each an offset followed by 4 ignored bytes. Entries 0, 2 and
        ' 4 are used later through their dereferenced column 1, and entries 5 and 6 through their
        ' raw column 0.
        For i As Integer = 0 To 6     'End au début du FileName
            leng = myBinaryReader.ReadInt32
            g_RelDataHeader(i, 0) = leng
            posi = Pointe(Adresse, leng)
            g_RelDataHeader(i, 1) = posi
            myFileStream.Seek(4, SeekOrigin.Current)
        Next
        g_FileNameInternal = LireCharsGroup(Adresse, g_RelDataHeader(4, 1) + 64)
        ' Both counts walk the FSH records from header entry 2. Only a zero marker stops the walk,
        ' so a file without one raises EndOfStreamException from these helpers.
        g_NombreDeFSHName = CalculPfsh(Adresse, g_RelDataHeader(2, 1)) 'calcul le nombre de FSHname 
        g_NombreReelFSH = Calculfsh(Adresse, g_RelDataHeader(2, 1))
        ' extraFsh is how many entries the FSH records hold beyond one each. Example: records with
        ' counts 1 and 3 give 4 - 2 = 2.
        Dim extraFsh As Integer = g_NombreReelFSH - g_NombreDeFSHName
        '----------------------------------------tab Groups----------------------------------
        myFileStream.Seek(g_RelDataHeader(6, 0) + 64, SeekOrigin.Begin)
        ' 05 245
        Dim depart As Integer = myBinaryReader.ReadInt32
        ' Header entry 6 points at three Int32s; the second is the block count and the third the
        ' variation count, and both scale the table sizes computed below.
        g_NombreDeBlock = myBinaryReader.ReadInt32
        g_BlockVariations = myBinaryReader.ReadInt32
        '''''12,Offsetdt,bcoup,Nbparts
        myFileStream.Seek(g_RelDataHeader(5, 0) + 64, SeekOrigin.Begin)
        ' The offset of the group table sits at the target of header entry 5. Stepping back 8
        ' bytes after reading it lands on the Int32 just before it, which is the group count.
        Dim depart2 As Integer = myBinaryReader.ReadInt32
        myFileStream.Seek(-8, SeekOrigin.Current)
        g_NombreDeGroup = myBinaryReader.ReadInt32
        If Not VerifierZone(myFileStream, CLng(depart2) + 64, g_NombreDeGroup, 4) Then
            MsgBox("Data system error,incompatible file ...")
            myBinaryReader.Close()
            myFileStream.Close()
            Exit Sub
        End If
        ' Each group entry is a relative pointer, and the group's name is the NUL-terminated
        ' string at that pointer plus 64.
        myFileStream.Seek(depart2 + 64, SeekOrigin.Begin)
        Dim pointeurGroupe As Integer
        For d As Integer = 0 To g_NombreDeGroup - 1
            pointeurGroupe = myBinaryReader.ReadInt32
            g_GroupStringList.Add(LireCharsGroup(Adresse, pointeurGroupe + 64))
        Next
        ''''' tous les parts dans l'ordre !!!!11,Offsetdt,bcoup,parts
        myFileStream.Seek(g_RelDataHeader(0, 1) + 68, SeekOrigin.Begin) '7412a6-4
        g_NombreDePart = 0
        For d As Integer = 0 To g_NombreDeGroup - 1
            Dim nbParts As Integer
            nbParts = myBinaryReader.ReadInt32 ' nb parts group
            If Not VerifierZone(myFileStream, myFileStream.Position, nbParts, 4) Then
                MsgBox("Data system error,incompatible file ...")
                myBinaryReader.Close()
                myFileStream.Close()
                Exit Sub
            End If
            g_GroupList.Add(nbParts)
            g_NombreDePart = g_NombreDePart + nbParts
            For y As Integer = 0 To nbParts - 1
                Dim pointeurPart As Integer
                pointeurPart = myBinaryReader.ReadInt32
                g_PartList.Add(pointeurPart)
                ' LireCharsTextures finds the name through a pointer stored 12 bytes before the
                ' part record. g_NombreDePart ends as the sum of the group counts, so counts 3 and
                ' 2 give 5.
                g_PartStringList.Add(LireCharsTextures(Adresse, pointeurPart + 64))
            Next y
        Next d
        '''''''''RelDataHeader 11,bddt,bfsh,bparts'''''''''''''''''' tab des fsh
        If Not VerifierZone(myFileStream, CLng(g_DataTab(4, 4)) + 56, CLng(g_NombreDeFSHName) * 2 + extraFsh, 8) Then
            MsgBox("Data system error,incompatible file ...")
            myBinaryReader.Close()
            myFileStream.Close()
            Exit Sub
        End If
        ReDim g_RelDataFSHArray(g_NombreDeFSHName * 2 + extraFsh - 1, 1)
        myFileStream.Seek(g_DataTab(4, 4) + 56, SeekOrigin.Begin)
        For m1 As Integer = 0 To (g_NombreDeFSHName * 2) + extraFsh - 1 '0,110,ofs2,ofs1
            Dim varOff1 As Integer = myBinaryReader.ReadInt32
            Dim varOff2 As Integer = myBinaryReader.ReadInt32
            g_RelDataFSHArray(m1, 0) = varOff1
            g_RelDataFSHArray(m1, 1) = varOff2
        Next m1
        ''''''''''''''''' Définition de variables instantiables
        g_RDFshLengh = (g_NombreDeFSHName * 4 + extraFsh * 2 * g_BlockVariations) * 4 '12ans x 19088!!
        g_RDGroupLengh = g_NombreDeGroup * 2 * 4
        g_RDBlockLengh = g_NombreDeBlock * 4 * 4
        g_RDDepPartsLengh = g_NombreDePart * 2 * 4
        ' leng is what remains of the RelFile block after its fixed tables, counted in Int32s
        ' times 4: a 14-int header per variation, the FSH table, 4 ints per block, 2 per group and
        ' 2 per part. Example: 1 variation, 2 names, extraFsh 2, 3 blocks, 1 group and 4 parts
        ' give 14+12+12+2+8 = 48 ints, 192 bytes.
        leng = g_DataTab(4, 5) - ((14 * g_BlockVariations + ((g_NombreDeFSHName * 4 + extraFsh * 2) * g_BlockVariations) + (g_NombreDeBlock * 4) + (g_NombreDeGroup * 2) + (g_NombreDePart * 2)) * 4) '7411a6
        ' depTableau is the first byte after those tables, 192 bytes past g_DataTab(4, 4) in the
        ' example; the part-start scan begins here.
        Dim depTableau As Integer = g_DataTab(4, 4) + ((14 * g_BlockVariations + ((g_NombreDeFSHName * 4 + extraFsh * 2) * g_BlockVariations) + (g_NombreDeBlock * 4) + (g_NombreDeGroup * 2) + (g_NombreDePart * 2)) * 4) '745802
        g_RDAllPartsLengh = leng
        Dim valeur As Integer
        ' For each part, the record's first Int32 (finPart) points at a value that gives where the
        ' part's data begins. The scan runs from there to the -1, -1 pair, and the relative
        ' position just after that pair is then looked up in the start table.
        For xx As Integer = 0 To g_PartList.Count - 1
            ' go sur le part
            myFileStream.Seek(g_PartList(xx) + 64, SeekOrigin.Begin)    'on set sur xxxParts
            Dim finPart As Integer = myBinaryReader.ReadInt32
            myFileStream.Seek(finPart + 64, SeekOrigin.Begin) ' skip rendr render
            Dim depData As Integer = myBinaryReader.ReadInt32
            myFileStream.Seek(depData + 64, SeekOrigin.Begin)
            ' The scan stops just after two consecutive -1 values or when the position reaches
            ' finPart + 64; a failed read past the end of the file is caught.
            While myFileStream.Position < finPart + 64
                Try
                    valeur = myBinaryReader.ReadInt32
                    If valeur = -1 Then
                        Dim valeur2 As Integer = myBinaryReader.ReadInt32
                        If valeur2 = -1 Then
                            Exit While '32/03/07
                        End If
                    End If
                Catch
                    MsgBox("Data system error(F01),incompatible file ...")
                    myBinaryReader.Close()
                    myFileStream.Close()
                    Exit Sub
                End Try
            End While
            Dim position As Integer = myFileStream.Position
            ' Subtracting 64 turns the stream position back into the relative form that the table
            ' stores; a pair ending at byte 5064 gives 5000.
            Dim cible As Integer = position - 64 ' nb de parts depuis le 07
            myFileStream.Seek(depTableau, SeekOrigin.Begin) ' premier long de la zone de depart de parts(745901)
            ' Reads at most leng / 4 Int32s from depTableau. On a match, the position is just past
            ' the matching value and departPart skips one more Int32. With no match, the loop ends
            ' after the last value and that end position is used instead.
            For y As Integer = 0 To (leng / 4) - 1
                Try
                    Dim itemb As Integer = myBinaryReader.ReadInt32
                    If itemb = cible Then
                        Exit For
                    End If
                Catch
                    MsgBox("Data system error,incompatible file ...")
                    myBinaryReader.Close()
                    myFileStream.Close()
                    Exit Sub
                End Try
            Next y
            Dim departPart As Integer = CInt(myFileStream.Position) + 4
            g_EachPartDepArray.Add(departPart) ' departPart donne le depart de chaque parts du même part
        Next
        g_EachPartDepArray.Add(depTableau)
        ' passage final
        Dim memoire2 As Integer = 0
        ReDim g_RdParts(g_PartList.Count - 1)
        For xx As Integer = 0 To g_PartList.Count - 1
            ' Part data runs downward. Part xx spans from the start recorded for part xx+1 up to
            ' its own start, so the starts must fall as xx rises, and the appended depTableau closes
            ' the last part. Example: starts 1200 and 1160, then depTableau 1100, give 10 and 15
            ' ints.
            Dim memoire1 As Integer = g_EachPartDepArray(memoire2)
            Dim memoire3 As Integer = g_EachPartDepArray(memoire2 + 1)
            Dim nombreval As Integer = (memoire1 - memoire3) / 4 ' nb de data
            ' A negative size fails VerifierZone and stops the read. A size of zero passes, and
            ' ReDim to -1 then yields an empty array.
            If Not VerifierZone(myFileStream, memoire3, nombreval, 4) Then
                MsgBox(" Data system error,incompatible file*** ...")
                myBinaryReader.Close()
                myFileStream.Close()
                Exit Sub
            End If
            Try
                ReDim g_RdParts(xx)(nombreval - 1)
            Catch e As Exception
                MsgBox(" Data system error,incompatible file*** ...")
                MsgBox(e.ToString)
                Exit Sub
            End Try
            myFileStream.Seek(memoire3, SeekOrigin.Begin)
            For at As Integer = 0 To nombreval - 1
                Dim valeurLue As Integer = myBinaryReader.ReadInt32
                g_RdParts(xx)(at) = valeurLue
            Next at
            memoire2 = memoire2 + 1
        Next xx
        Finally
        myBinaryReader.Close()
        myFileStream.Close()
        End Try
    End Sub
    ''' <summary>
    ''' gp is a group index and gpp is a part index within that group; the global part index is the
    ''' sum of the counts of the earlier groups plus gpp. Example: counts 3, 2 and 4 with gp 2 and
    ''' gpp 1 give 3 + 2 + 1 = 6. This needs g_GroupList, g_PartList and g_RdParts from Oreader.
    ''' </summary>
    Public Sub AfterSelected(ByVal Adresse As String, ByVal gp As Integer, ByVal gpp As Integer)
        Dim pointeurRender, finRender As Integer
        Dim indicePart As Integer = 0
        For yy As Integer = 0 To gp - 1
            Dim nbParts As Integer = g_GroupList(yy)
            indicePart = indicePart + nbParts
        Next yy
        indicePart = indicePart + gpp
        g_SelectPart = indicePart
        'TRANSFERT MEMORY
        g_SelectIndiceOffset = Me.Pointe(Adresse, g_RdParts(indicePart)(0)) + 64
        g_SelectIndiceNb = Me.Pointe(Adresse, g_RdParts(indicePart)(0) - 4)
        g_SelectVerticeOffset = Me.Pointe(Adresse, g_RdParts(indicePart)(2)) + 64
        g_SelectVerticeNb = Me.Pointe(Adresse, g_RdParts(indicePart)(2) - 4)
        ' pointeurRender is the same first Int32 of the part record that Oreader reads as
        ' finPart. The render offset is the value it points to.
        pointeurRender = Me.Pointe(Adresse, g_PartList(indicePart))
        g_SelectRenderOffset = Me.Pointe(Adresse, pointeurRender) + 64
        ' The render region ends just after the Int32 that item 0 points at. Example: a render
        ' offset of 1064 and item 0 equal to 1200 give 1268 - 1064 = 204 bytes.
        finRender = g_RdParts(indicePart)(0) + 68
        g_SelectRenderLengh = finRender - g_SelectRenderOffset
        g_SelectPartFormat = formatNb(Adresse, g_SelectRenderOffset)
        g_SelectFSHname = FshInformation(Adresse, indicePart)
    End Sub
    ''' <summary>
    ''' Resets counters, names and lists so that another file can be read into the same object.
    ''' g_DataTab and g_RelDataHeader are overwritten by the next Oreader, and g_RdParts and
    ''' g_RelDataFSHArray are re-dimensioned by it.
    ''' </summary>
    Public Sub NetClasse()
        g_NombreDePart = 0
        g_OffsetDepPart = 0
        g_NombreDeGroup = 0
        g_OffsetDepGroup = 0
        g_NombreDeBlock = 0
        g_OffsetDepBlock = 0
        g_NombreReelFSH = 0
        g_NombreDeFSHName = 0
        g_OffsetDepFSHName = 0
        g_BlockVariations = 0
        g_RDFshLengh = 0
        g_RDGroupLengh = 0
        g_RDBlockLengh = 0
        g_RDAllPartsLengh = 0
        g_RDDepPartsLengh = 0
        g_FileNameInternal = ""
        g_PartList.Clear()
        g_GroupList.Clear()
        g_PartStringList.Clear()
        g_GroupStringList.Clear()
        g_EachPartDepArray.Clear()
        g_SortLstring.Clear()
        'selected part
        g_SelectPart = 0
        g_SelectVerticeOffset = 0
        g_SelectIndiceOffset = 0
        g_SelectVerticeNb = 0
        g_SelectIndiceNb = 0
        g_SelectPartFormat = 0
        g_SelectRenderOffset = 0
        g_SelectRenderLengh = 0
        g_SelectFSHname = ""
    End Sub
    ''' <summary>
    ''' Stored offsets count from byte 64, so this reads the Int32 at dep + 64 and returns it
    ''' unchanged; callers add 64 again when the result is itself a relative offset.
    ''' </summary>
    Private Function Pointe(ByVal o_path As String, ByVal dep As Integer) As Integer
        Dim myFileStream As New FileStream(o_path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim myBinaryReader As New System.IO.BinaryReader(myFileStream)
        myFileStream.Seek(dep + 64, SeekOrigin.Begin)
        Dim valeurPointee As Integer = myBinaryReader.ReadInt32 'offset dépuis fsh
        myBinaryReader.Close()
        myFileStream.Close()
        Return valeurPointee
    End Function
    ''' <summary>
    ''' Returns True when nombre items of taille bytes, starting at absolute byte debut, end within
    ''' the file, and False for a negative start or count. The Long parameters keep the product from
    ''' overflowing. Example: 3 items of 16 bytes from byte 100 need a file of at least 148 bytes.
    ''' </summary>
    Private Function VerifierZone(ByVal fs As FileStream, ByVal debut As Long, ByVal nombre As Long, ByVal taille As Integer) As Boolean
        If debut < 0 OrElse nombre < 0 Then Return False
        Return debut + nombre * taille <= fs.Length
    End Function
    ''' <summary>
    ''' Looks at the second Int32 of each pair in the part's array. A value above 258 is searched
    ''' for in column 1 of the FSH rows; a match leads to the next row's column 0, which points to a
    ''' name pointer. The first name pointer above 64 gives the result, and "????" is returned when
    ''' nothing matches. An odd trailing item is never read, since Length \ 2 rounds down.
    ''' </summary>
    Private Function FshInformation(ByVal Adresse As String, ByVal ind As Integer) As String
        Dim y As Integer
        Dim t As String = "????"
        Dim val As Integer = 0
        For gg As Integer = 0 To g_RdParts(ind).Length \ 2 - 1
            Dim valeur As Integer = g_RdParts(ind)(val + 1)
            If valeur > 258 Then
                ' Length counts both columns, so Length / 2 is the row count; the last row is left
                ' out because a match reads row x + 1.
                For x As Integer = 0 To CInt(Me.g_RelDataFSHArray.Length / 2) - 2
                    If valeur = g_RelDataFSHArray(x, 1) Then
                        y = g_RelDataFSHArray(x + 1, 0)
                        Dim adresseNom As Integer = Pointe(Adresse, y)
                        If adresseNom > 64 Then
                            t = LireCharsGroup(Adresse, adresseNom + 64)
                            ' Strings from LireCharsGroup keep their terminating NUL, so a
                            ' two-letter name comes back here as three characters.
                            t = t.Substring(0, Math.Min(4, t.Length))
                            Return t
                        End If
                    End If
                Next x
            End If
            val = val + 2
        Next gg
        Return t
    End Function
    ''' <summary>
    ''' Each record is a non-zero marker and a count b, then b + 1 Int32s, or two Int32s when b is 1
    ''' or less. Example: a count of 3 takes 4 + 4 + 16 = 24 bytes. Returns the number of records,
    ''' while Calculfsh returns the sum of the counts.
    ''' </summary>
    Private Function CalculPfsh(ByVal ad As String, ByVal departFSH As Integer) As Integer
        Dim myFileStream As New FileStream(ad, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim myBinaryReader As New System.IO.BinaryReader(myFileStream)
        Dim b As Integer
        myFileStream.Seek(departFSH + 64, SeekOrigin.Begin)
        Dim nsum, ucount As Integer : nsum = 0 : ucount = 0
        While True 'add FSHname 
            b = myBinaryReader.ReadInt32
            If b = 0 Then Exit While
            ucount = ucount + 1
            b = myBinaryReader.ReadInt32
            nsum = nsum + b
            If b > 1 Then ' skip >1 DATA
                myFileStream.Seek((b * 4) - 4, SeekOrigin.Current)
                Dim donnee1 As Integer = myBinaryReader.ReadInt32
                Dim donnee2 As Integer = myBinaryReader.ReadInt32
            Else
                Dim donnee1 As Integer = myBinaryReader.ReadInt32
                Dim donnee2 As Integer = myBinaryReader.ReadInt32
            End If
        End While
        myBinaryReader.Close()
        myFileStream.Close()
        Return ucount
    End Function
    ''' <summary>
    ''' Walks the same records as CalculPfsh but returns the sum of the counts. The two walks must
    ''' stay identical, since extraFsh is their difference.
    ''' </summary>
    Private Function Calculfsh(ByVal ad As String, ByVal departFSH As Integer) As Integer
        Dim myFileStream As New FileStream(ad, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim myBinaryReader As New System.IO.BinaryReader(myFileStream)
        Dim b As Integer
        myFileStream.Seek(departFSH + 64, SeekOrigin.Begin)
        Dim nsum, ucount As Integer : nsum = 0 : ucount = 0
        While True 'add FSHname 
            b = myBinaryReader.ReadInt32
            If b = 0 Then Exit While
            ucount = ucount + 1
            b = myBinaryReader.ReadInt32
            nsum = nsum + b
            If b > 1 Then ' skip >1 DATA
                myFileStream.Seek((b * 4) - 4, SeekOrigin.Current)
                Dim donnee1 As Integer = myBinaryReader.ReadInt32
                Dim donnee2 As Integer = myBinaryReader.ReadInt32
            Else
                Dim donnee1 As Integer = myBinaryReader.ReadInt32
                Dim donnee2 As Integer = myBinaryReader.ReadInt32
            End If
        End While
        myBinaryReader.Close()
        myFileStream.Close()
        Return nsum
    End Function
    ''' <summary>
    ''' Ofst is an absolute position, and the Int32 12 bytes before it is a relative pointer to the
    ''' name. Bytes are copied up to and including the zero byte, each mapped to the character with
    ''' the same code, so the result ends with a NUL character.
    ''' </summary>
    Private Function LireCharsTextures(ByVal ad As String, ByVal Ofst As Integer) As String
        Dim octet As Byte
        Dim myFileStream As New FileStream(ad, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim myBinaryReader As New System.IO.BinaryReader(myFileStream)
        Dim texte As System.Text.StringBuilder = New System.Text.StringBuilder
        myFileStream.Seek(Ofst - 12, SeekOrigin.Begin)
        Dim pointeur As Integer = myBinaryReader.ReadInt32
        myFileStream.Seek(pointeur + 64, SeekOrigin.Begin)
        Do
            octet = myBinaryReader.ReadByte
            Dim caractere As Char = Convert.ToChar(octet)
            texte.Append(caractere)
        Loop Until octet = 0
        myBinaryReader.Close()
        myFileStream.Close()
        Return texte.ToString
    End Function
    ''' <summary>
    ''' Does the same byte-to-character copy as LireCharsTextures, but starts directly at absolute
    ''' position Ost. A missing zero byte before the end of the file raises EndOfStreamException.
    ''' </summary>
    Private Function LireCharsGroup(ByVal ad As String, ByVal Ost As Integer) As String
        Dim octet As Byte
        Dim myFileStream As New FileStream(ad, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim myBinaryReader As New System.IO.BinaryReader(myFileStream)
        Dim texte As System.Text.StringBuilder = New System.Text.StringBuilder
        myFileStream.Seek(Ost, SeekOrigin.Begin)
        Do
            octet = myBinaryReader.ReadByte
            Dim caractere As Char = Convert.ToChar(octet)
            texte.Append(caractere)
        Loop Until octet = 0
        myBinaryReader.Close()
        myFileStream.Close()
        Return texte.ToString
    End Function
    ''' <summary>
    ''' Scans Int32s from absolute byte debut up to the first -1, -1 pair. A read error shows a
    ''' message and returns 0.
    ''' </summary>
    Private Function formatNb(ByVal o_path As String, ByVal debut As Integer) As Integer
        Dim value As Integer
        Dim myFileStream As New FileStream(o_path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim myBinaryReader As New System.IO.BinaryReader(myFileStream)
        myFileStream.Seek(debut, SeekOrigin.Begin)
        While True
            Try
                Dim marqueur1 As Integer = myBinaryReader.ReadInt32
                If marqueur1 = -1 Then
                    Dim marqueur2 As Integer = myBinaryReader.ReadInt32
                    If marqueur2 = -1 Then
                        Exit While
                    End If
                End If
            Catch y As Exception
                MsgBox("Data system error(format function),incompatible file ...")
                myBinaryReader.Close()
                myFileStream.Close()
                Exit Function
            End Try
        End While
        ' After the pair, stepping back four Int32s lands two values before the first -1; for
        ' values 7, 9, -1, -1 the result is 7.
        myFileStream.Seek(-4 * 4, SeekOrigin.Current)
        value = myBinaryReader.ReadInt32
        myBinaryReader.Close()
        myFileStream.Close()
        Return value
    End Function
End Class
