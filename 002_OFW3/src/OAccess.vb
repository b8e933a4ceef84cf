' Parses a binary file made of 32-bit integers and null-terminated byte strings, where most stored
' pointers are relative to file offset 64, and keeps the results in fields behind read-only
' properties. o_Oreader must run first: it fills the header tables, a sorted string table, the
' group and part name lists, an FSH pair table and one integer array per part. o_AfterSelected
' then turns a group index and a part position into offsets, counts, a format value and a short
' FSH name for that part. o_Oreader only appends to the lists, so o_NetClasse has to be called
' before reading another file. Each helper opens and closes its own stream on the path, so only
' the fields carry state between calls.
Imports System.IO
Imports System.Text
Imports System.ComponentModel
Public Class OAccess

#Region " Sub function"


    Private o_NombreDePart As Integer
    Private o_OffsetDepPart As Integer
    Private o_NombreDeGroup As Integer
    Private o_OffsetDepGroup As Integer
    Private o_NombreDeBlock As Integer
    Private o_OffsetDepBlock As Integer
    Private o_NombreReelFSH As Integer
    Private o_NombreDeFSHName As Integer
    Private o_OffsetDepFSHName As Integer
    Private o_BlockVariations As Integer

    Private o_RDFshLengh As Integer
    Private o_RDGroupLengh As Integer
    Private o_RDBlockLengh As Integer
    Private o_RDAllPartsLengh As Integer
    Private o_RDDepPartsLengh As Integer

    Private o_FileNameInternal As String

    ''' <summary>
    ''' Five rows of eleven integers; o_Oreader fills columns 0 to 9 of each row, and afterwards
    ''' only row 2 column 4, row 3 columns 4 and 5, and row 4 columns 4 and 5 are used.
    ''' </summary>
    Private o_DataTab(4, 10) As Integer
    ''' <summary>
    ''' Seven rows: column 0 is the integer read from the table at o_DataTab(4, 4), column 1 is the
    ''' integer found at that value plus 64, as returned by Pointe.
    ''' </summary>
    Private o_RelDataHeader(6, 1) As Integer
    Private o_PartList As New List(Of Integer)
    Private o_GroupList As New List(Of Integer)

    Private o_PartStringList As New List(Of String)
    Private o_GroupStringList As New List(Of String)


    ''' <summary>
    ''' One start address per part, with depTableau appended last; part i's integers lie between
    ''' entries i + 1 and i, so the list must end up one longer than o_PartList.
    ''' </summary>
    Private o_EachPartDepArray As New List(Of Integer)
    ''' <summary>
    ''' Jagged array with one row per part, created empty with upper bound -1 and resized by
    ''' o_Oreader.
    ''' </summary>
    Private o_RdParts(-1)() As Integer
    Private o_SortLstring As New SortedList

    ''' <summary>
    ''' Rows of two integers read just after the seven relative-header entries; FshInformation
    ''' matches on column 1 and then takes column 0 of the following row.
    ''' </summary>
    Private o_RelDataFSHArray(,) As Integer


    Private o_SelectPart As Integer
    Private o_SelectVerticeOffset As Integer
    Private o_SelectIndiceOffset As Integer
    Private o_SelectVerticeNb As Integer
    Private o_SelectIndiceNb As Integer
    Private o_SelectPartFormat As Integer
    Private o_SelectRenderOffset As Integer
    Private o_SelectRenderLengh As Integer
    Private o_SelectFSHname As String


#End Region

#Region "Get Property"

    Public ReadOnly Property SelectFSHname As String
        Get
            Return Me.o_SelectFSHname
        End Get
    End Property
    Public ReadOnly Property SelectPartFormat As Integer
        Get
            Return Me.o_SelectPartFormat
        End Get
    End Property
    Public ReadOnly Property SelectRenderOffset As Integer
        Get
            Return Me.o_SelectRenderOffset
        End Get
    End Property
    Public ReadOnly Property SelectRenderLengh As Integer
        Get
            Return Me.o_SelectRenderLengh
        End Get
    End Property
    Public ReadOnly Property SelectVerticeNb As Integer
        Get
            Return Me.o_SelectVerticeNb
        End Get
    End Property
    Public ReadOnly Property SelectIndiceNb As Integer
        Get
            Return Me.o_SelectIndiceNb
        End Get
    End Property
    Public ReadOnly Property SelectIndiceOffset As Integer
        Get
            Return Me.o_SelectIndiceOffset
        End Get
    End Property
    Public ReadOnly Property SelectVerticeOffset As Integer
        Get
            Return Me.o_SelectVerticeOffset
        End Get
    End Property
    Public ReadOnly Property SelectPart As Integer
        Get
            Return Me.o_SelectPart
        End Get
    End Property
    Public ReadOnly Property FileNameInternal As String

        Get
            Return Me.o_FileNameInternal
        End Get
    End Property
    ''' <summary>
    ''' Returns the live list, so o_NetClasse and later reads change what callers already hold.
    ''' </summary>
    <Description("La StrTAb triée: Key = pointeur dans le fichier, Value = description format string.")> _
    Public ReadOnly Property SortLstring As SortedList
        Get
            Return Me.o_SortLstring
        End Get

    End Property
    Public ReadOnly Property RDDepPartsLengh As Integer
        Get
            Return Me.o_RDDepPartsLengh
        End Get
    End Property
    Public ReadOnly Property RDBlockLengh As Integer
        Get
            Return Me.o_RDBlockLengh
        End Get
    End Property
    Public ReadOnly Property RDAllPartslengh As Integer
        Get
            Return Me.o_RDAllPartsLengh
        End Get
    End Property
    Public ReadOnly Property RDGroupLengh As Integer
        Get
            Return Me.o_RDGroupLengh
        End Get
    End Property
    Public ReadOnly Property RDFshLengh As Integer
        Get
            Return Me.o_RDFshLengh
        End Get
    End Property
    Public ReadOnly Property NombreDePart As Integer
        Get
            Return Me.o_NombreDePart
        End Get
    End Property
    Public ReadOnly Property OffsetDepPart As Integer
        Get
            Return Me.o_OffsetDepPart
        End Get
    End Property
    Public ReadOnly Property NombreDeGroup As Integer
        Get
            Return Me.o_NombreDeGroup
        End Get
    End Property
    Public ReadOnly Property OffsetDepGroup As Integer
        Get
            Return Me.o_OffsetDepGroup
        End Get
    End Property
    Public ReadOnly Property NombreDeBlock As Integer
        Get
            Return Me.o_NombreDeBlock
        End Get
    End Property
    Public ReadOnly Property OffsetDepBlock As Integer
        Get
            Return Me.o_OffsetDepBlock

        End Get
    End Property
    Public ReadOnly Property NombreDeFSHName As Integer
        Get
            Return Me.o_NombreDeFSHName
        End Get
    End Property
    Public ReadOnly Property OffsetDepFSHName As Integer
        Get
            Return Me.o_OffsetDepFSHName
        End Get
    End Property
    Public ReadOnly Property BlockVariations As Integer
        Get
            Return Me.o_BlockVariations
        End Get
    End Property

    ''' <summary>
    ''' These lists are returned by reference; PartList and PartStringList share indices, ordered
    ''' group by group, with the per-group counts kept in GroupList.
    ''' </summary>
    Public ReadOnly Property PartStringList As List(Of String)
        Get
            Return o_PartStringList
        End Get
    End Property

    Public ReadOnly Property PartList As List(Of Integer)
        Get
            Return o_PartList
        End Get
    End Property
    Public ReadOnly Property GroupStringList As List(Of String)
        Get
            Return o_GroupStringList
        End Get
    End Property
    Public ReadOnly Property GroupList As List(Of Integer)
        Get
            Return o_GroupList
        End Get
    End Property

    ''' <summary>
    ''' Reads the whole file at Adresse into the fields; the order of steps matters because later
    ''' steps use counts and offsets read earlier, and every exit path still runs the Finally that
    ''' closes the reader and stream.
    ''' </summary>
    Sub o_Oreader(ByVal Adresse As String)
        Dim fs As FileStream
        Dim br As BinaryReader
        fs = New FileStream(Adresse, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        br = New BinaryReader(fs)
        Try


        ' The integer at offset 32, plus 40, gives the start of the five 40-byte rows read into
        ' o_DataTab.
        fs.Seek(32, SeekOrigin.Begin)
        Dim compteur As Integer
        compteur = br.ReadInt32
        '--------------data tab file----------------
        fs.Seek(compteur + 40, SeekOrigin.Begin)
        For compteur = 0 To 4
            Me.o_DataTab(compteur, 0) = br.ReadInt32
            Me.o_DataTab(compteur, 1) = br.ReadInt32
            Me.o_DataTab(compteur, 2) = br.ReadInt32
            Me.o_DataTab(compteur, 3) = br.ReadInt32
            Me.o_DataTab(compteur, 4) = br.ReadInt32
            Me.o_DataTab(compteur, 5) = br.ReadInt32
            Me.o_DataTab(compteur, 6) = br.ReadInt32
            Me.o_DataTab(compteur, 7) = br.ReadInt32
            Me.o_DataTab(compteur, 8) = br.ReadInt32
            Me.o_DataTab(compteur, 9) = br.ReadInt32
        Next compteur

        '******************creation d' une liste de strings sort-*************************
        fs.Seek(Me.o_DataTab(3, 4), SeekOrigin.Begin)

        Dim indice As Integer
        Dim valeur As Integer
        ' Entries start at o_DataTab(3, 4) and are 16 bytes each: an offset into the strings based
        ' at o_DataTab(2, 4), a key, then 8 skipped bytes. CInt rounds, so a size of 40 bytes
        ' gives 2 entries.
        For compteur = 0 To CInt(Me.o_DataTab(3, 5) / 16) - 1
            indice = br.ReadInt32
            valeur = br.ReadInt32
            If valeur > 0 Then
                ' Keys must be distinct, since SortedList.Add throws on a repeated key; entries
                ' whose key is zero or less are left out.
                o_SortLstring.Add(valeur, LireCharsGroup(Adresse, (Me.o_DataTab(2, 4) + indice)))
            End If
            fs.Seek(8, SeekOrigin.Current)
        Next compteur

        '-----------lecture des data relatives------------
        fs.Seek(Me.o_DataTab(4, 4), SeekOrigin.Begin)
        ' Seven entries of 8 bytes starting at o_DataTab(4, 4); only the first 4 bytes of each are
        ' read, and each value is also followed through Pointe.
        For compteur = 0 To 6
            indice = br.ReadInt32
            Me.o_RelDataHeader(compteur, 0) = indice
            valeur = Pointe(Adresse, indice)
            Me.o_RelDataHeader(compteur, 1) = valeur
            fs.Seek(4, SeekOrigin.Current)
        Next compteur

        '--------lire nom fichier interne-------
        Me.o_FileNameInternal = LireCharsGroup(Adresse, (o_RelDataHeader(4, 1) + 64))

        '-------------info sur le fsh----------
        Me.o_NombreDeFSHName = CalculPfsh(Adresse, o_RelDataHeader(2, 1))
        ' CalculPfsh counts the FSH records and Calculfsh sums their image counts, so the
        ' difference kept in compteur is the number of images beyond one per record; records with
        ' counts 1 and 3 give 2 and 4, a difference of 2.
        Me.o_NombreReelFSH = Calculfsh(Adresse, o_RelDataHeader(2, 1))
        compteur = Me.o_NombreReelFSH - o_NombreDeFSHName

        '------------info sur Block---------
        Dim blockInfo As Integer
        ' The first integer here is read only to move the stream on to the block count and the
        ' variation count.
        fs.Seek(o_RelDataHeader(6, 0) + 64, SeekOrigin.Begin)
        blockInfo = br.ReadInt32
        Me.o_NombreDeBlock = br.ReadInt32
        Me.o_BlockVariations = br.ReadInt32

        '----------info sur Part------------
        Dim depGroup As Integer
        fs.Seek(o_RelDataHeader(5, 0) + 64, SeekOrigin.Begin)
        depGroup = br.ReadInt32
        ' After reading the group table pointer, the stream is 4 bytes past it; stepping back 8
        ' reads the integer just before it as the group count.
        fs.Seek(-8, SeekOrigin.Current)
        Me.o_NombreDeGroup = br.ReadInt32
        fs.Seek(depGroup + 64, SeekOrigin.Begin)
        '--------boucle des strings et Parts----------------------

        For indice = 0 To o_NombreDeGroup - 1
            ' Each group pointer is relative to 64, so its name is read at pointer + 64.
            valeur = br.ReadInt32()
            Me.o_GroupStringList.Add(LireCharsGroup(Adresse, valeur + 64))

        Next indice
        ' From here the file holds, for each group, a part count followed by that many part
        ' pointers; the running total becomes o_NombreDePart.
        fs.Seek(Me.o_RelDataHeader(0, 1) + 68, SeekOrigin.Begin)

        Me.o_NombreDePart = 0
        Dim nbParts As Integer
        For indice = 0 To Me.o_NombreDeGroup - 1
            nbParts = br.ReadInt32()
            Me.o_GroupList.Add(nbParts)
            Me.o_NombreDePart = o_NombreDePart + nbParts

            For valeur = 0 To nbParts - 1
                Dim pointeurPart As Integer = br.ReadInt32()
                Me.o_PartList.Add(pointeurPart)
                ' The part name is reached through the integer 12 bytes before the part's record;
                ' see LireCharsTextures.
                Me.o_PartStringList.Add(LireCharsTextures(Adresse, pointeurPart + 64))

            Next valeur
        Next indice


        ' Rows = names * 2 + extra images; with 2 names and 2 extras that is 6 rows, read as pairs
        ' from o_DataTab(4, 4) + 56, just past the seven 8-byte header entries.
        ReDim o_RelDataFSHArray(o_NombreDeFSHName * 2 + compteur - 1, 1)
        fs.Seek((o_DataTab(4, 4) + 56), SeekOrigin.Begin)
        Dim valeur2 As Integer
        For indice = 0 To o_NombreDeFSHName * 2 + compteur - 1
            valeur = br.ReadInt32()
            valeur2 = br.ReadInt32()
            o_RelDataFSHArray(indice, 0) = valeur
            o_RelDataFSHArray(indice, 1) = valeur2
        Next indice
  
        ' Byte lengths of the fixed sections: each count times its integers per item times 4
        ' bytes.
        Me.o_RDFshLengh = (((Me.o_NombreDeFSHName) * 4 + (compteur) * 2 * Me.o_BlockVariations) * 4)
        Me.o_RDGroupLengh = (Me.o_NombreDeGroup * 2 * 4)
        Me.o_RDBlockLengh = (Me.o_NombreDeBlock * 4 * 4)
        Me.o_RDDepPartsLengh = (Me.o_NombreDePart * 2 * 4)

        Dim longueurParts As Integer
        ' The relative data at o_DataTab(4, 4) has a fixed-size front followed by the part table.
        ' With 1 variation, 2 names, 0 extras, 3 blocks, 1 group and 2 parts, the front is (14 + 8
        ' + 12 + 2 + 4) * 4 = 160 bytes, so the table starts 160 bytes in and is o_DataTab(4, 5) -
        ' 160 bytes long.
        longueurParts = Me.o_DataTab(4, 5) - ((14 * Me.o_BlockVariations + (Me.o_NombreDeFSHName * 4 + (compteur) * 2) * Me.o_BlockVariations + Me.o_NombreDeBlock * 4 + Me.o_NombreDeGroup * 2 + Me.o_NombreDePart * 2) * 4)
        Dim depTableau As Integer
        depTableau = Me.o_DataTab(4, 4) + ((14 * Me.o_BlockVariations + (Me.o_NombreDeFSHName * 4 + (compteur) * 2) * Me.o_BlockVariations + Me.o_NombreDeBlock * 4 + Me.o_NombreDeGroup * 2 + Me.o_NombreDePart * 2) * 4)
        Me.o_RDAllPartsLengh = longueurParts
        Dim position As Integer
        Dim cible As Integer

        Dim depData As Integer
        Dim finPart As Integer
        ' For each part, find where its data ends, then locate that end address inside the part
        ' table; the position after the match becomes the part's entry in o_EachPartDepArray.
        For indice = 0 To Me.o_PartList.Count - 1

            fs.Seek((Me.o_PartList(indice) + 64), SeekOrigin.Begin)
            finPart = br.ReadInt32
            fs.Seek((finPart + 64), SeekOrigin.Begin)
            depData = br.ReadInt32
            fs.Seek((depData + 64), SeekOrigin.Begin)
            ' Scans from the data start until a pair of -1 integers or the end address; a -1
            ' followed by any other value keeps scanning without rechecking that second value.
            Do While fs.Position < finPart + 64
                Try
                    valeur = br.ReadInt32()
                    If valeur = -1 Then
                        valeur2 = br.ReadInt32()
                        If valeur2 = -1 Then
                            Exit Do
                        End If
                    End If
                Catch e As Exception
                    MsgBox("Data system error(F01),incompatible file ...")
                    br.Close()
                    fs.Close()
                    Return
                End Try
            Loop
            ' cible is the address just after the terminator, in the file's 64-relative form, so
            ' it can be compared with values stored in the table.
            position = fs.Position
            cible = position - 64




            '*trouver depart du tableau
            fs.Seek(depTableau, SeekOrigin.Begin)
            ' compteur is reused as a loop counter here; its extra-image count was already
            ' consumed above.
            For compteur = 0 To ((longueurParts / 4) - 1)
                Try
                    valeur = br.ReadInt32()
                    If valeur = cible Then
                        Exit For
                    End If
                Catch e As Exception
                    MsgBox("Data system error,incompatible file ...")
                    br.Close()
                    fs.Close()
                    Return
                End Try
            Next compteur

            Dim depart As Integer
            ' The stream is past the matching integer, so adding 4 skips one more integer; if
            ' nothing matched, the loop stops at the table's end and that end plus 4 is used.
            depart = (fs.Position + 4)
            Me.o_EachPartDepArray.Add(depart)

        Next indice
        ' Appending the table start closes the last part's range.
        Me.o_EachPartDepArray.Add(depTableau)

        Dim memoire1 As Integer
        Dim memoire2 As Integer
        Dim memoire3 As Integer
        Dim nombreval As Integer
        memoire2 = 0

        ReDim Me.o_RdParts(Me.o_PartList.Count - 1)

        For indice = 0 To Me.o_PartList.Count - 1

            memoire1 = o_EachPartDepArray(memoire2)
            memoire3 = o_EachPartDepArray(memoire2 + 1)
            ' Ranges run backwards: with entries T + 200, T + 120, T, part 0 gets (200 - 120) / 4
            ' = 20 integers read from T + 120, and part 1 gets 30 integers read from T.
            nombreval = (memoire1 - memoire3) / 4

            Try
                ' A difference of zero gives an empty row; a negative one makes ReDim throw, which
                ' is reported and ends the read.
                ReDim Me.o_RdParts(indice)(nombreval - 1)
            Catch ex As Exception
                MsgBox("Data system error,incompatible file*** ...")
                MsgBox(ex.ToString)
                br.Close()
                fs.Close()
                Return
            End Try
            fs.Seek(memoire3, SeekOrigin.Begin)
            For finPart = 0 To nombreval - 1
                Dim valeurLue As Integer = br.ReadInt32
                Me.o_RdParts(indice)(finPart) = valeurLue
            Next finPart
            memoire2 = memoire2 + 1
        Next indice

        Finally
        ' Also runs after the Returns in the Catch blocks, closing the already-closed reader and
        ' stream again, which has no effect.
        br.Close()
        fs.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Needs o_Oreader first. The flat part index is the sum of the part counts of the groups
    ''' before gp, plus gpp; with GroupList 3, 2 and gp = 1, gpp = 1 it is 4. An index outside the
    ''' lists throws ArgumentOutOfRangeException.
    ''' </summary>
    Sub o_AfterSelected(ByVal Adresse As String, ByVal gp As Integer, ByVal gpp As Integer)

        Dim indicePart As Integer = 0
        For groupe = 0 To gp - 1
            Dim nbParts As Integer = Me.o_GroupList(groupe)
            indicePart = indicePart + nbParts
        Next

        indicePart = indicePart + gpp

        Me.o_SelectPart = indicePart
        ' Elements 0 and 2 of the part's row are pointers: the integer at each (plus 64) is an
        ' offset made absolute by adding 64, and the integer 4 bytes before it is the matching
        ' count.
        Me.o_SelectIndiceOffset = Pointe(Adresse, o_RdParts(indicePart)(0)) + 64
        Me.o_SelectIndiceNb = Pointe(Adresse, o_RdParts(indicePart)(0) - 4)
        Me.o_SelectVerticeOffset = Pointe(Adresse, Me.o_RdParts(indicePart)(2)) + 64
        Me.o_SelectVerticeNb = Pointe(Adresse, o_RdParts(indicePart)(2) - 4)

        Dim pointeurRender As Integer
        ' The integer at the part record is the end pointer used in o_Oreader, and the integer it
        ' points to is the data start that o_Oreader scanned from.
        pointeurRender = Pointe(Adresse, o_PartList(indicePart))
        Me.o_SelectRenderOffset = Pointe(Adresse, pointeurRender) + 64
        ' The render range ends at element 0 + 64 + 4, 4 bytes past the absolute address of
        ' element 0's target.
        Dim finRender As Integer = Me.o_RdParts(indicePart)(0) + 68

        Me.o_SelectRenderLengh = finRender - Me.o_SelectRenderOffset
        Me.o_SelectPartFormat = formatNb(Adresse, Me.o_SelectRenderOffset)
        Me.o_SelectFSHname = FshInformation(Adresse, indicePart)

    End Sub


    ''' <summary>
    ''' Empties every list and zeroes the counts and selection; o_RdParts, o_RelDataFSHArray and the
    ''' two tables are left alone because o_Oreader reallocates or overwrites them.
    ''' </summary>
    Sub o_NetClasse()
        Me.o_NombreDePart = 0
        Me.o_OffsetDepPart = 0
        Me.o_NombreDeGroup = 0
        Me.o_OffsetDepGroup = 0
        Me.o_NombreDeBlock = 0
        Me.o_OffsetDepBlock = 0
        Me.o_NombreReelFSH = 0
        Me.o_NombreDeFSHName = 0
        Me.o_OffsetDepFSHName = 0
        Me.o_BlockVariations = 0

        Me.o_RDFshLengh = 0
        Me.o_RDGroupLengh = 0

        Me.o_RDBlockLengh = 0
        Me.o_RDAllPartsLengh = 0
        Me.o_RDDepPartsLengh = 0

        Me.o_FileNameInternal = ""

        Me.o_PartList.Clear()
        Me.o_GroupList.Clear()

        Me.o_PartStringList.Clear()
        Me.o_GroupStringList.Clear()

        Me.o_EachPartDepArray.Clear()

        Me.o_SortLstring.Clear()

        Me.o_SelectPart = 0
        Me.o_SelectVerticeOffset = 0
        Me.o_SelectIndiceOffset = 0
        Me.o_SelectVerticeNb = 0
        Me.o_SelectIndiceNb = 0
        Me.o_SelectPartFormat = 0
        Me.o_SelectRenderOffset = 0
        Me.o_SelectRenderLengh = 0
        Me.o_SelectFSHname = ""
    End Sub

#End Region

#Region "Function of treatment"

    ''' <summary>
    ''' Returns the integer stored at dep + 64, the file's convention for relative pointers; each
    ''' call opens and closes a new stream, and a position past the end makes ReadInt32 throw.
    ''' </summary>
    Private Function Pointe(ByVal o_path As String, _
ByVal dep As Integer) As Integer

        Dim pos As Integer
        Dim br As BinaryReader
        Dim fs As FileStream


        fs = New FileStream(o_path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        br = New BinaryReader(fs)

        fs.Seek((dep + 64), SeekOrigin.Begin)
        pos = br.ReadInt32

        br.Close()
        fs.Close()

        Return pos
    End Function
    ''' <summary>
    ''' Walks the part's row as pairs and, for a second value above &amp;H102, looks it up in column
    ''' 1 of o_RelDataFSHArray; the next row's column 0 leads to a name address, and a name found
    ''' past 64 returns at most 4 characters. With no match the result is "????", and an odd last
    ''' element is ignored.
    ''' </summary>
    Private Function FshInformation(ByVal Adresse As String, ByVal ind As Integer) As String
        Dim valeur As Integer
        Dim compteur As Integer
        Dim resultat As String = "????"
        Dim decalage As Integer = 0
        For compteur = 0 To (Me.o_RdParts(ind).Length \ 2) - 1
            valeur = Me.o_RdParts(ind)(decalage + 1)

            If valeur > &H102 Then
                Dim indice As Integer
                Dim pointeurFsh As Integer
                Dim adresseNom As Integer
                ' The upper bound is the row count minus 2, so indice + 1 always stays inside the
                ' array.
                For indice = 0 To CInt(o_RelDataFSHArray.Length / 2) - 2
                    If valeur = Me.o_RelDataFSHArray(indice, 1) Then
                        pointeurFsh = Me.o_RelDataFSHArray(indice + 1, 0)
                        adresseNom = Me.Pointe(Adresse, pointeurFsh)
                        If adresseNom > 64 Then
                            Dim nom As String = LireCharsGroup(Adresse, adresseNom + 64)
                            ' The string keeps its terminating null character, so a two-letter
                            ' name comes back as three characters.
                            Return nom.Substring(0, Math.Min(4, nom.Length))
                        End If
                    End If
                Next indice
            End If
            decalage = decalage + 2

        Next compteur


        Return resultat


    End Function
    ''' <summary>
    ''' Records start at departFSH + 64: a marker, where zero ends the walk, an image count, count -
    ''' 1 skipped integers, then two more integers. A count of 1 makes a 16-byte record and a count
    ''' of 3 a 24-byte one. Returns the number of records; with no zero marker, ReadInt32 throws at
    ''' the end of the file.
    ''' </summary>
    Private Function CalculPfsh(ByVal ad As String, _
ByVal departFSH As Integer) As Integer
        Dim fs As FileStream
        Dim br As BinaryReader

        Dim compteur As Integer 'compteur
        Dim valeur As Integer   'valeur de comparaison
        Dim lastlenght As Integer ' multiplicateur de cycle fsh
        Dim marqueur As Integer
        Dim donnee1 As Integer
        Dim donnee2 As Integer

        fs = New FileStream(ad, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        br = New BinaryReader(fs)
        fs.Seek(departFSH + 64, SeekOrigin.Begin)
        '------definition lastlenght---------
        compteur = 0
        valeur = 0
        'si nombre d image =1 doit passer 1 fois sinon x3 fois
        Do
            marqueur = br.ReadInt32
            If marqueur = 0 Then
                Exit Do
            End If
            compteur = compteur + 1
            valeur = br.ReadInt32
            lastlenght = lastlenght + valeur

            If valeur > 1 Then

                fs.Seek((valeur * 4) - 4, SeekOrigin.Current)

                donnee1 = br.ReadInt32
                donnee2 = br.ReadInt32
            Else
                donnee1 = br.ReadInt32
                donnee2 = br.ReadInt32
            End If
        Loop

        '--------------------------------------------------
        br.Close()
        fs.Close()
        CalculPfsh = compteur
    End Function

    ''' <summary>
    ''' Same walk as CalculPfsh, but returns the sum of the image counts; lastlenght starts at zero
    ''' because VB initialises locals.
    ''' </summary>
    Private Function Calculfsh(ByVal ad As String, _
ByVal departFSH As Integer) As Integer
        Dim fs As FileStream
        Dim br As BinaryReader
        
        Dim compteur As Integer 'compteur
        Dim valeur As Integer   'valeur de comparaison
        Dim lastlenght As Integer ' multiplicateur de cycle fsh
        Dim marqueur As Integer
        Dim donnee1 As Integer
        Dim donnee2 As Integer

        fs = New FileStream(ad, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        br = New BinaryReader(fs)
        fs.Seek(departFSH + 64, SeekOrigin.Begin)
        '------definition lastlenght---------
        compteur = 0
        valeur = 0
        'si nombre d image =1 doit passer 1 fois sinon x3 fois
        Do
            marqueur = br.ReadInt32
            If marqueur = 0 Then
                Exit Do
            End If
            compteur = compteur + 1
            valeur = br.ReadInt32
            lastlenght = lastlenght + valeur

            If valeur > 1 Then

                fs.Seek((valeur * 4) - 4, SeekOrigin.Current)

                donnee1 = br.ReadInt32
                donnee2 = br.ReadInt32
            Else
                donnee1 = br.ReadInt32
                donnee2 = br.ReadInt32
            End If
        Loop

        '--------------------------------------------------
        br.Close()
        fs.Close()
        Calculfsh = lastlenght
    End Function

    ''' <summary>
    ''' Reads the integer 12 bytes before Ofst, then a byte string at that value + 64 up to and
    ''' including the zero byte; each byte becomes the character with the same code.
    ''' </summary>
    Private Function LireCharsTextures(ByVal ad As String, _
    ByVal Ofst As Integer) As String
        Dim fs As FileStream
        Dim br As BinaryReader


        Dim pointeur As Integer
        Dim octet As Byte 'caractère lu dans le fichier
        Dim caractere As Char
        Dim texte As New StringBuilder

        fs = New FileStream(ad, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        br = New BinaryReader(fs)

        fs.Seek((Ofst - 12), SeekOrigin.Begin)
        pointeur = br.ReadInt32
        fs.Seek((pointeur + 64), SeekOrigin.Begin)


        Do
            octet = br.ReadByte
            caractere = Convert.ToChar(octet)
            texte.Append(caractere)
        Loop Until octet = 0

        br.Close()
        fs.Close()
        Return texte.ToString

    End Function

    ''' <summary>
    ''' Reads bytes from the absolute offset Ost up to a zero byte, which is kept as the last
    ''' character of the result.
    ''' </summary>
    Private Function LireCharsGroup(ByVal ad As String, _
ByVal Ost As Integer) As String
        Dim fs As FileStream
        Dim br As BinaryReader


        Dim octet As Byte 'caractère lu dans le fichier
        Dim caractere As Char
        Dim texte As New StringBuilder

        fs = New FileStream(ad, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        br = New BinaryReader(fs)

        fs.Seek(Ost, SeekOrigin.Begin)


        Do
            octet = br.ReadByte
            caractere = Convert.ToChar(octet)
            texte.Append(caractere)
            
        Loop Until octet = 0

        br.Close()
        fs.Close()

        LireCharsGroup = texte.ToString
    End Function

    ''' <summary>
    ''' Scans integers from debut for two -1 values in a row, then steps back 16 bytes and returns
    ''' the integer two slots before the first -1: for A, B, -1, -1 it returns A. A read past the
    ''' end shows a message and returns 0.
    ''' </summary>
    Private Function formatNb(ByVal o_path As String, _
          ByVal debut As Integer) As Integer

        Dim br As BinaryReader
        Dim fs As FileStream
        fs = New FileStream(o_path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        br = New BinaryReader(fs)

        fs.Seek((debut), SeekOrigin.Begin)
        Do
            Try
                Dim marqueur1 As Integer
                marqueur1 = br.ReadInt32()
                ' &HFFFFFFFF is an Integer literal equal to -1, so this compares with -1.
                If marqueur1 = &HFFFFFFFF Then
                    Dim marqueur2 As Integer
                    marqueur2 = br.ReadInt32
                    If marqueur2 = &HFFFFFFFF Then
                        Exit Do
                    End If
                End If
            Catch ex As Exception

                MsgBox("Data system error(format function),incompatible file ...")

                br.Close()
                fs.Close()
                Return 0
            End Try
        Loop
        fs.Seek(-16, SeekOrigin.Current)
        formatNb = br.ReadInt32

        br.Close()
        fs.Close()
    End Function

#End Region

End Class
