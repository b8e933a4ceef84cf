Imports System
Imports System.io
Imports System.Text

Imports System.Windows.Forms

''' <summary>
''' Shared state for one opened file lives here. o_Oreader fills the public fields and lists, and
''' o_AfterSelected and the *Modif routines read them. o_NetClasse must run before another file is
''' read, because o_Oreader only appends to the lists and SortedList.Add throws on a key it already
''' holds. Offsets stored inside the data count from file byte &amp;H40, so every dereference adds
''' &amp;H40 before seeking.
''' </summary>
Module oFileAccess
    'tab data array
    Public o_DataTab(4, 10) As Integer
    ''' <summary>
    ''' Total parts over all groups, summed from the per-group counts read in o_Oreader.
    ''' </summary>
    Public o_NombreDePart As Integer
    Dim o_OffsetDepPart As Integer
    Public o_NombreDeGroup As Integer
    Dim o_OffsetDepGroup As Integer
    Public o_NombreDeBlock As Integer
    Dim o_OffsetDepBlock As Integer
    ''' <summary>
    ''' Sum of the per-record counts from Calculfsh; o_NombreDeFSHName is the record count from
    ''' CalculPfsh, and their difference is extraFsh.
    ''' </summary>
    Dim o_NombreReelFSH As Integer
    Public o_NombreDeFSHName As Integer
    Dim o_OffsetDepFSHName As Integer
    ''' <summary>
    ''' Seven pairs read from the start of the relocation area. Column 0 is each entry's offset word
    ''' and column 1 the Integer found at that offset plus &amp;H40. Rows 0, 2, 4, 5 and 6 lead to
    ''' the part lists, FSH records, internal name, groups and blocks.
    ''' </summary>
    Public o_RelDataHeader(6, 1) As Integer
    ''' <summary>
    ''' The header and FSH words repeat once per variation, so several lengths multiply by this
    ''' value and DataHeaderModif loops over it.
    ''' </summary>
    Public o_BlockVariations As Integer
    ''' <summary>
    ''' Byte lengths of regions in the relocation area, each a number of 4-byte words times 4. For
    ''' example, 3 groups give o_RDGroupLengh = 3*2*4 = 24 bytes.
    ''' </summary>
    Public o_RDFshLengh As Integer
    Public o_RDGroupLengh As Integer
    Public o_RDBlockLengh As Integer
    Public o_RDAllPartsLengh As Integer
    Public o_RDDepPartsLengh As Integer
    Public o_FileNameInternal As String
    ''' <summary>
    ''' Data-relative offset of each part record, in file order with groups flattened. Index i here
    ''' matches index i in o_PartStringList, o_RdParts and the flat index built by o_AfterSelected.
    ''' </summary>
    Public o_PartList As New List(Of Integer) 'liste Offset part 
    ''' <summary>
    ''' Part count per group in file order; o_AfterSelected sums these to turn a group/part pair
    ''' into a flat index.
    ''' </summary>
    Public o_GroupList As New List(Of Integer) 'liste nb part par group
    ''' <summary>
    ''' One name per part, found through the pointer 12 bytes before each part record (see
    ''' LireCharsTextures); each name keeps its closing Chr(0).
    ''' </summary>
    Public o_PartStringList As New List(Of String)  'liste nom textures
    Public o_GroupStringList As New List(Of String)
    ''' <summary>
    ''' Rows of offset/info word pairs read right after the seven header pairs. FshInformation
    ''' matches an info word in column 1 and uses the offset word of the following row.
    ''' </summary>
    Public o_RelDataFSHArray(,) As Integer
    ''' <summary>
    ''' Relocation-area positions bounding each part's run, one per part plus o_NewOffsetDepPart
    ''' appended last. Part h spans from entry h+1 up to entry h, so the values decrease along the
    ''' list.
    ''' </summary>
    Public o_EachPartDepArray As New List(Of Integer)  '**
    ''' <summary>
    ''' One array per part holding its relocation words as they lie in the file. Even indices are
    ''' offset words and odd indices the info word that follows.
    ''' </summary>
    Public o_RdParts(-1)() As Integer
    ''' <summary>
    ''' Maps each symbol value above zero to its name string; a repeated value makes Add throw.
    ''' </summary>
    Public o_SortLstring As New SortedList

    ''' <summary>
    ''' Byte stride between consecutive variation headers: (14 + 4*names + 2*extra) words times 4.
    ''' So 3 names and 1 extra give (14+12+2)*4 = 112 bytes.
    ''' </summary>
    Public HeaderEtFSHvariation As Integer
    ''' <summary>
    ''' File offset of the part dependency entries: the relocation start plus all variation header
    ''' and FSH words, the block words and the group words.
    ''' </summary>
    Public OffDepPartRelData As Integer

    ''' <summary>
    ''' Flat part index plus the offsets, counts, format word and texture name of the current
    ''' selection, all set by o_AfterSelected.
    ''' </summary>
    Public o_SelectPart As Integer
    Public o_SelectVerticeOffset As Integer
    Public o_SelectIndiceOffset As Integer
    Public o_SelectVerticeNb As Integer
    Public o_SelectIndiceNb As Integer
    Public o_SelectPartFormat As Integer
    Public o_SelectRenderOffset As Integer
    Public o_SelectRenderLengh As Integer
    Public o_SelectFSHname As String

    '***Lecture des informations de base****
    Public Sub o_Oreader(ByVal Adresse As String) ' ouverture fichier avec contrôle de la structure, lecture offsets et quantitées de données PARTIES***
        ' Builds all shared state in one pass: table, symbols, header pairs, FSH counts, blocks,
        ' groups, parts, then each part's relocation run. Finally closes both readers on every
        ' exit, including exceptions raised by the helpers. The helpers open their own streams on
        ' the same path, which the FileShare.ReadWrite on both sides allows while this stream
        ' stays open.
        Dim fs As New FileStream(Adresse, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim ff As New BinaryReader(fs)
        Try
        ' The word at &H20 gives the table position; the +&H28 skips the first 40-byte record
        ' there.
        fs.Seek(&H20, SeekOrigin.Begin)
        Dim Offset As Integer = ff.ReadInt32 'offset data
        fs.Seek(Offset + &H28, SeekOrigin.Begin)
        'chargement du tableau*****
        Dim i As Integer
        For i = 0 To 4
            o_DataTab(i, 0) = ff.ReadInt32
            o_DataTab(i, 1) = ff.ReadInt32
            o_DataTab(i, 2) = ff.ReadInt32
            o_DataTab(i, 3) = ff.ReadInt32
            o_DataTab(i, 4) = ff.ReadInt32
            o_DataTab(i, 5) = ff.ReadInt32
            o_DataTab(i, 6) = ff.ReadInt32
            o_DataTab(i, 7) = ff.ReadInt32
            o_DataTab(i, 8) = ff.ReadInt32
            o_DataTab(i, 9) = ff.ReadInt32
        Next
        'Recherche lecture de la symbole table************************************
        Dim oIndex As Integer
        ' Record 3 holds 16-byte symbol entries: a name offset into record 2's area, a value, then
        ' 8 skipped bytes. A length of 48 therefore gives 3 entries.
        fs.Seek(o_DataTab(3, 4), SeekOrigin.Begin)
        For oIndex = 0 To CInt(o_DataTab(3, 5) / 16) - 1
            Dim offsetString As Integer = ff.ReadInt32
            Dim Data As Integer = ff.ReadInt32
            ' Entries whose value is zero or negative are not stored.
            If Data > 0 Then
                o_SortLstring.Add(Data, LireCharsGroup(Adresse, o_DataTab(2, 4) + offsetString))
            End If
            fs.Seek(8, SeekOrigin.Current)
        Next

        ' Record 4 is the relocation area of 8-byte entries (offset word, info word); its first
        ' seven entries form the header read below.
        fs.Seek(o_DataTab(4, 4), SeekOrigin.Begin)  'start read  data header
        '***APPEL DES DONNEES DU HEADER************
        For i = 0 To 6 'lecture du header(14 info) sauf 3 derniers
            Dim RdOffset As Integer = ff.ReadInt32  'offset
            o_RelDataHeader(i, 0) = RdOffset
            ' Pointe uses its own stream, so this reader's position does not move.
            Dim RdDataOffset As Integer = Pointe(Adresse, RdOffset) ' relié avec

            o_RelDataHeader(i, 1) = RdDataOffset            'vers ce dataOffset

            ' Skip the info word of the pair.
            fs.Seek(4, SeekOrigin.Current)
        Next
        ' LireCharsGroup takes an absolute position, so the &H40 is added here.
        o_FileNameInternal = LireCharsGroup(Adresse, o_RelDataHeader(4, 1) + &H40)
        '**ajout 
        Dim extraFsh As Integer

        '** fsh
        o_NombreDeFSHName = CalculPfsh(Adresse, o_RelDataHeader(2, 1))
        ' A record whose count is cb holds cb words, so any count above 1 adds cb-1 to extraFsh.
        ' For example, counts 1, 3, 1 give 3 names, 5 real and extraFsh 2.
        o_NombreReelFSH = Calculfsh(Adresse, o_RelDataHeader(2, 1))
        extraFsh = o_NombreReelFSH - o_NombreDeFSHName

        'aller a block data et lire Nb blocks******
        Dim blockInfo As Integer
        ' The block header holds a pointer to the block entries (used again by DataHeaderModif),
        ' the block count, then the variation count.
        fs.Seek(o_RelDataHeader(6, 0) + &H40, SeekOrigin.Begin)
        blockInfo = ff.ReadInt32
        o_NombreDeBlock = ff.ReadInt32
        o_BlockVariations = ff.ReadInt32

        'aller a groupdata info et entrer**********
        Dim depGroup As Integer
        fs.Seek(o_RelDataHeader(5, 0) + &H40, SeekOrigin.Begin)
        depGroup = ff.ReadInt32
        ' After depGroup the stream is 4 bytes past it, so -8 steps back to the group count stored
        ' just before.
        fs.Seek(-8, SeekOrigin.Current)
        o_NombreDeGroup = ff.ReadInt32
        ' Each group pointer leads to a name at pointer+&H40.
        fs.Seek(depGroup + &H40, SeekOrigin.Begin)
        Dim gp, pz As Integer
        '*******
        For gp = 0 To o_NombreDeGroup - 1
            Dim o_DepGroup As Integer = ff.ReadInt32
            o_GroupStringList.Add(LireCharsGroup(Adresse, o_DepGroup + &H40))

        Next

        ' +&H44 skips one word. The list then stores, for each group, a count followed by that
        ' many part offsets, for example 2,p,p,1,p.
        fs.Seek(o_RelDataHeader(0, 1) + &H44, SeekOrigin.Begin)
        o_NombreDePart = 0
        For gp = 0 To o_NombreDeGroup - 1
            Dim o_NombreDePartParGp As Integer = ff.ReadInt32
            o_GroupList.Add(o_NombreDePartParGp)
            o_NombreDePart += o_NombreDePartParGp
            For pz = 0 To o_NombreDePartParGp - 1
                Dim o_DepPart As Integer = ff.ReadInt32
                o_PartList.Add(o_DepPart)
                '**********
                o_PartStringList.Add(LireCharsTextures(Adresse, o_DepPart + &H40))
            Next

        Next

        ' Long arithmetic keeps the row count from overflowing before the check. Each row needs 8
        ' bytes, so more rows than the file holds means the header was misread.
        Dim nbFshEntries As Long = CLng(o_NombreDeFSHName) * 2 + extraFsh
        If nbFshEntries < 0 OrElse nbFshEntries * 8 > fs.Length Then
            MsgBox("Data system error,incompatible file ...")
            ff.Close()
            fs.Close()
            Exit Sub
        End If
        ReDim o_RelDataFSHArray(o_NombreDeFSHName * 2 + extraFsh - 1, 1)

        ' &H38 = 7 pairs * 8 bytes, so the FSH pairs directly follow the header pairs.
        fs.Seek(o_DataTab(4, 4) + &H38, SeekOrigin.Begin)
        For pz = 0 To o_NombreDeFSHName * 2 + extraFsh - 1
            Dim temp1 As Integer = ff.ReadInt32
            Dim temp2 As Integer = ff.ReadInt32
            o_RelDataFSHArray(pz, 0) = temp1
            o_RelDataFSHArray(pz, 1) = temp2
        Next



        'longeur de data************************************************************************
        '******************************************************************************
        o_RDFshLengh = ((o_NombreDeFSHName * 4) + (extraFsh * 2 * o_BlockVariations)) * 4
        o_RDGroupLengh = o_NombreDeGroup * 2 * 4
        o_RDBlockLengh = (o_NombreDeBlock * 4) * 4

        ' The relocation area holds, per variation, 14 header words and the FSH words, then 4
        ' words per block, 2 per group, 2 per part dependency, then the part runs. Example with 1
        ' variation, 3 names, extra 1, 2 blocks, 1 group and 2 parts: 14+14+8+2 = 38 words, so
        ' dependencies start 152 bytes in and part runs 168 bytes in.
        o_RDDepPartsLengh = o_NombreDePart * 2 * 4
        '**
        HeaderEtFSHvariation = (14 + ((o_NombreDeFSHName * 4) + (extraFsh * 2))) * 4
        'Longeur ancienne parties***
        Dim o_part_rd_length As Integer = o_DataTab(4, 5) - ((14 * o_BlockVariations) + _
                                        ((o_NombreDeFSHName * 4) + (extraFsh * 2)) * o_BlockVariations + _
                                        (o_NombreDeBlock * 4) + (o_NombreDeGroup * 2) + (o_NombreDePart * 2)) * 4
        '***adresse départ ancienne partie****
        OffDepPartRelData = o_DataTab(4, 4) + ((14 * o_BlockVariations) + _
                                        ((o_NombreDeFSHName * 4) + (extraFsh * 2)) * o_BlockVariations + _
                                        (o_NombreDeBlock * 4) + (o_NombreDeGroup * 2)) * 4
        '***adresse départ nouvelle partie***(movable lorsque group***)
        Dim o_NewOffsetDepPart As Integer = o_DataTab(4, 4) + ((14 * o_BlockVariations) + _
                                        ((o_NombreDeFSHName * 4) + (extraFsh * 2)) * o_BlockVariations + _
                                        (o_NombreDeBlock * 4) + (o_NombreDeGroup * 2) + (o_NombreDePart * 2)) * 4
        '***************************************************************************************
        o_RDAllPartsLengh = o_part_rd_length

        Dim o_calcul_Offset As Integer = 0
        Dim o_Depart_rd_Part As Integer
        Dim u As Integer

        ' For each part, the record's first word (finPart) leads to a pointer to the part's data.
        ' The data is scanned for a -1,-1 pair, and the position after it becomes the target
        ' looked up among the part runs.
        For u = 0 To o_PartList.Count - 1 'proceed each part one by one 
            fs.Seek(o_PartList(u) + &H40, SeekOrigin.Begin)
            Dim finPart As Integer = ff.ReadInt32
            fs.Seek(finPart + &H40, SeekOrigin.Begin)
            Dim depData As Integer = ff.ReadInt32
            fs.Seek(depData + &H40, SeekOrigin.Begin)
            ' A -1 followed by any other word consumes that word too, so it is not itself tested
            ' as a first -1.
            While fs.Position < finPart + &H40
                Try
                    Dim t1 As Integer = ff.ReadInt32
                    If t1 = -1 Then
                        Dim t2 As Integer = ff.ReadInt32
                        If t2 = -1 Then
                            Exit While
                        End If
                    End If
                Catch E As Exception
                    MsgBox("Data system error(F01),incompatible file ...")
                    ff.Close()
                    fs.Close()
                    Exit Sub
                End Try
            End While
            o_Depart_rd_Part = fs.Position
            ' Converted back to data-relative form, the form relocation offset words use.
            Dim cible As Integer = o_Depart_rd_Part - &H40
            '**
            Dim o_calcul_offset2 As Integer = 0
            ' Every word is compared, offset and info alike. After a match the stream is just past
            ' the matched word, so the +4 below skips its info word to the next entry. With no
            ' match the result is the region end plus 4.
            fs.Seek(o_NewOffsetDepPart, SeekOrigin.Begin)
            For o_calcul_offset2 = 0 To o_part_rd_length / 4 - 1
                Try
                    Dim tmp As Integer = ff.ReadInt32
                    If tmp = cible Then Exit For
                Catch e As Exception
                    MsgBox("Data system error,incompatible file ...")
                    ff.Close()
                    fs.Close()
                    Exit Sub
                End Try
            Next
            Dim part_start As Integer = fs.Position + 4
            o_EachPartDepArray.Add(part_start)
        Next

        ' Closing bound, so the last part's run starts at the beginning of the part-run region.
        o_EachPartDepArray.Add(o_NewOffsetDepPart)
        
        '****************************************************
        Dim l As Integer = 0
        ReDim o_RdParts(o_PartList.Count - 1)
        Dim h As Integer
        For h = 0 To o_PartList.Count - 1
            ' Example: positions 0x500, 0x4C0 and a closing 0x480 give part 0 = (0x500-0x4C0)/4 =
            ' 16 words read from 0x4C0, and part 1 = 16 words read from 0x480.
            Dim tmp1 As Integer = o_EachPartDepArray(l)
            Dim tmp2 As Integer = o_EachPartDepArray(l + 1)
            Dim nombre_rd_inpart As Integer = (tmp1 - tmp2) / 4
            ' A negative count means the positions were not in descending order.
            If nombre_rd_inpart < 0 OrElse CLng(nombre_rd_inpart) * 4 > fs.Length Then
                MsgBox("Data system error,incompatible file*** ...")
                ff.Close()
                fs.Close()
                Exit Sub
            End If
            Try
                ' A count of 0 gives an upper bound of -1, which is an empty array.
                ReDim o_RdParts(h)(nombre_rd_inpart - 1)
            Catch e As Exception
                MsgBox("Data system error,incompatible file*** ...")
                MsgBox(e.ToString)
                Exit Sub
            End Try

            fs.Seek(tmp2, SeekOrigin.Begin)
            Dim i4 As Integer
            For i4 = 0 To nombre_rd_inpart - 1
                Dim tmp As Integer = ff.ReadInt32
                o_RdParts(h)(i4) = tmp
            Next
            l += 1
        Next

        Finally
        ff.Close()
        fs.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Turns a group and part-in-group choice into a flat part index and fills the o_Select*
    ''' fields. For example, group counts 3 and 2 with gp=1 and gpp=1 give index 3+1 = 4. Requires
    ''' o_Oreader to have read the same file.
    ''' </summary>
    Public Sub o_AfterSelected(ByVal Adresse As String, ByVal gp As Integer, ByVal gpp As Integer)
        Dim indicePart As Integer = 0
        Dim i As Integer
        For i = 0 To gp - 1
            Dim nbParts As Integer
            nbParts = o_GroupList(i)
            indicePart += nbParts
        Next
        indicePart += gpp
        o_SelectPart = indicePart
        ' The part's first offset word is where the index pointer sits. Its target plus &H40 is
        ' the index data's file offset, and the word 4 bytes before the pointer is the index
        ' count. Word 2, the second pair's offset, does the same for vertices.
        o_SelectIndiceOffset = Pointe(Adresse, o_RdParts(indicePart)(0)) + &H40
        o_SelectIndiceNb = Pointe(Adresse, o_RdParts(indicePart)(0) - 4)
        o_SelectVerticeOffset = Pointe(Adresse, o_RdParts(indicePart)(2)) + &H40
        o_SelectVerticeNb = Pointe(Adresse, o_RdParts(indicePart)(2) - 4)
        ' First word of the part record, the same finPart value that o_Oreader followed.
        Dim pointeurRender As Integer = Pointe(Adresse, o_PartList(indicePart))  'Offset d'information communes rendu
        o_SelectRenderOffset = Pointe(Adresse, pointeurRender) + &H40
        ' 68 = &H40 + 4, the file offset just past the index pointer word. The render span
        ' therefore runs from the render data start up to and including that pointer.
        Dim finRender As Integer = o_RdParts(indicePart)(0) + 68
        o_SelectRenderLengh = finRender - o_SelectRenderOffset
        ' The format value is the word found two words before the -1,-1 pair that ends the render
        ' data.
        o_SelectPartFormat = formatNb(Adresse, o_SelectRenderOffset)
        '**
        o_SelectFSHname = FshInformation(Adresse, indicePart)

    End Sub

    ''' <summary>
    ''' Resets scalars, lists and selection fields. o_DataTab, o_RelDataHeader, o_RelDataFSHArray,
    ''' o_RdParts and the two stride fields are left as they are until the next o_Oreader replaces
    ''' them.
    ''' </summary>
    Public Sub o_NetClasse() 'clear all buffers
        o_NombreDePart = 0
        o_OffsetDepPart = 0
        o_NombreDeGroup = 0
        o_OffsetDepGroup = 0
        o_NombreDeBlock = 0
        o_OffsetDepBlock = 0
        o_NombreReelFSH = 0
        o_NombreDeFSHName = 0
        o_OffsetDepFSHName = 0
        o_BlockVariations = 0
        o_RDFshLengh = 0
        o_RDGroupLengh = 0
        o_RDBlockLengh = 0
        o_RDAllPartsLengh = 0
        o_RDDepPartsLengh = 0
        o_FileNameInternal = ""
        o_PartList.Clear()
        o_GroupList.Clear()
        o_PartStringList.Clear()
        o_GroupStringList.Clear()
        o_EachPartDepArray.Clear()
        o_SortLstring.Clear()
        o_SelectPart = 0
        o_SelectVerticeOffset = 0
        o_SelectIndiceOffset = 0
        o_SelectVerticeNb = 0
        o_SelectIndiceNb = 0
        o_SelectPartFormat = 0
        o_SelectRenderOffset = 0
        o_SelectRenderLengh = 0
        o_SelectFSHname = ""

    End Sub

    ''' <summary>
    ''' Copies two byte ranges set in Form1 into oiftemp.dat in the startup folder, framed by
    ''' Integer markers. The first is TextBox23*TextBox22 bytes from the TextBox26 offset; the
    ''' second is 2 bytes per TextBox24 unit from the TextBox27 offset. ImportTempFile later reads
    ''' this same file.
    ''' </summary>
    Public Sub ExportOText(ByVal Ad As String)
        '**
        Dim fs As New FileStream(Ad, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim ff As New BinaryReader(fs)

        ' Création d'un fichier dans le dossier de l'application
        Dim FN As String = Application.StartupPath() & "\oiftemp.dat"
        ' FileMode.Create replaces any earlier temp file.
        Dim fstream As New FileStream(FN, FileMode.Create)
        Dim FileW As New BinaryWriter(fstream)
        '*******
        '*******onglet texture
        Dim Nb_lignes1Vert As Integer = CInt(Form1.TextBox23.Text) * CInt(Form1.TextBox22.Text)
        ' An upper bound of Nb_lignes1Vert gives one extra element, which is never written out.
        Dim TextureData(Nb_lignes1Vert) As Byte
        '*************
        fs.Seek(Form1.TextBox26.Text, SeekOrigin.Begin)
        Dim l As Integer
        For l = 0 To Nb_lignes1Vert - 1
            Dim byte2 As Byte
            byte2 = ff.ReadByte
            TextureData(l) = byte2
        Next

        '*******
        Dim Nb_linesShort As Integer = CInt(Form1.TextBox24.Text) * 2
        ' Tableau de donnée***********************************************
        Dim SommetData(Nb_linesShort) As Byte
        '******
        fs.Seek(CInt(Form1.TextBox27.Text), SeekOrigin.Begin)
        Dim m As Integer
        Dim byte1 As Byte
        For m = 0 To Nb_linesShort - 1
            byte1 = ff.ReadByte  'lecture des données
            SommetData(m) = byte1
        Next
        '*******Ecriture
        'textures
        Form1.TS_Bar1.Maximum = Nb_lignes1Vert + Nb_linesShort + 12
        Form1.TS_Bar1.Value = 0
        Form1.TS_Bar1.Step = 1
        Dim i As Integer
        Try
            For i = 0 To Nb_lignes1Vert - 1
                FileW.Write(TextureData(i))
                Form1.TS_Bar1.PerformStep()
            Next
        Catch e As Exception
            MsgBox("Error writing" & vbCrLf & e.Message)
            FileW.Close()
            fstream.Close()
            TextureData = Nothing
            Exit Sub
        End Try
        '***ecriture chars********
        '**
        Dim d, a1 As Integer
        ' Output layout: the first range, Integer 1, the second range, an optional 2-byte pad,
        ' Integer 1, Integer 0.
        d = 1 ' indice algér 1
        a1 = 0 'compteur algéC 0
        FileW.Write(d)
        Dim t As Short
        'sommet

        Try
            For i = 0 To Nb_linesShort - 1
                FileW.Write(SommetData(i))
                Form1.TS_Bar1.PerformStep()
            Next
        Catch e As Exception
            MsgBox("Error writing" & vbCrLf & e.Message)
            FileW.Close()
            fstream.Close()
            SommetData = Nothing
            Exit Sub
        End Try


        ' An odd count n gives 2n bytes, not a multiple of 4; the zero Short pads it, so n=3 gives
        ' 6+2 = 8.
        If CInt(Form1.TextBox24.Text) Mod 2 = 1 Then FileW.Write(t)
        FileW.Write(d)
        FileW.Write(a1)
        ' Close all
        FileW.Close()
        fstream.Close()

        'free
        ff.Close()
        fs.Close()
        Form1.TS_Bar1.Value = 0
    End Sub

    ''' <summary>
    ''' For each pair in part prt whose info word is 258, reads the pointer stored at
    ''' offset+&amp;H40. It adds d when the pointer's file position (pointer+&amp;H40) is above Ov.
    ''' With Ov=&amp;H1000, a pointer of &amp;H1000 (&amp;H1040) moves and &amp;HF00 does not.
    ''' Length-2 with Step 2 leaves a trailing unpaired word alone.
    ''' </summary>
    Public Sub AllRenderModif(ByVal ad As String, ByVal prt As Integer, ByVal Ov As Integer, ByVal d As Integer)
        Dim fs As New FileStream(ad, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite)
        Dim ff As New BinaryReader(fs)
        Dim Fiw As New BinaryWriter(fs)
        Dim i As Integer
        For i = 0 To o_RdParts(prt).Length - 2 Step 2
            Dim tmp1 As Integer = o_RdParts(prt)(i)
            Dim tmp2 As Integer = o_RdParts(prt)(i + 1)
            If tmp2 = 258 Then
                fs.Seek(tmp1 + &H40, SeekOrigin.Begin)
                Dim comp2 As Integer = ff.ReadInt32
                Dim comp3 As Integer = comp2 + &H40
                If comp3 > Ov Then
                    fs.Seek(tmp1 + &H40, SeekOrigin.Begin)
                    Fiw.Write(comp2 + d)
                End If
            End If
        Next
        ' Each Close also closes fs; the repeated closes have no further effect.
        ff.Close()
        Fiw.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Adds d to pointers in the header structures: dependency targets, group name pointers, block
    ''' entries, per-variation part tables and each variation's seven header pointers. Counts come
    ''' from Form1 text boxes 3, 4, 16 and 2. OffDepPartRelData and HeaderEtFSHvariation must come
    ''' from o_Oreader on this file.
    ''' </summary>
    Public Sub DataHeaderModif(ByVal ad As String, ByVal d As Integer, ByVal p As Integer)
        Dim oft1 As Integer = o_RelDataHeader(0, 0)

        Dim Offset0A As Integer
        Dim Offset1A As Integer
        Dim g As Integer
        Dim i0, i1, Ai, A2, fc, Pt As Integer
        Dim val1 As Integer
        Dim Offset0, Offset1, Offset2 As Integer
        Dim part() As Integer
        Dim fs As New FileStream(ad, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite)
        Dim ff As New BinaryReader(fs)
        Dim gg As Integer

        Dim fws As New BinaryWriter(fs)

        '****Modification des indices dans header data************************
        fs.Seek(OffDepPartRelData, SeekOrigin.Begin)
        ' Reading starts at the first dependency entry, so Count-p consecutive entries are
        ' processed; each offset word is followed and the word it points to is increased.
        For gg = p To o_PartList.Count - 1
            Dim x As Integer = ff.ReadInt32
            Dim pos As Integer = fs.Position
            fs.Seek(x + &H40, SeekOrigin.Begin)
            Dim value1 As Integer = ff.ReadInt32
            fs.Seek(x + &H40, SeekOrigin.Begin)
            fws.Write(value1 + d)
            ' pos is just past the offset word; +4 skips the info word to reach the next entry.
            fs.Seek(pos + &H4, SeekOrigin.Begin)
        Next
        '***modification de l'indice begin part********
        Offset0 = o_RelDataHeader(5, 0) 'indice des Offset part.

        ' Same path o_Oreader took to the group name pointer list.
        fs.Seek(Offset0 + &H40, SeekOrigin.Begin)
        Offset1 = ff.ReadInt32
        fs.Seek(Offset1 + &H40, SeekOrigin.Begin)
        '**lectures start part
        For i0 = 0 To Form1.TextBox3.Text - 1
            val1 = ff.ReadInt32
            fs.Seek(-4, SeekOrigin.Current)
            fws.Write(val1 + d)
        Next
        '***modif indice Vertice***********************************************************
        Offset0A = o_RelDataHeader(6, 0)

        ' The block header's first word points to the block entries, 16 bytes each.
        fs.Seek(Offset0A + &H40, SeekOrigin.Begin)
        Offset1A = ff.ReadInt32
        fs.Seek(Offset1A + &H40, SeekOrigin.Begin)

        ' In each entry the first word always moves, and the fourth only when it is at least the
        ' TextBox16 value; the +8 skips the two words between them.
        For i1 = 0 To CInt(Form1.TextBox4.Text) - 1
            Dim val11 As Integer = ff.ReadInt32
            fs.Seek(-4, SeekOrigin.Current)
            fws.Write(val11 + d)
            fs.Seek(8, SeekOrigin.Current)
            Dim vl As Integer = ff.ReadInt32
            If vl >= CInt(Form1.TextBox16.Text) Then
                fs.Seek(-4, SeekOrigin.Current)
                fws.Write(vl + d)
            End If
        Next


        '***modif table indice part*******************
        gg = 0
        ' gg is the current variation's byte offset within the relocation area, advanced by
        ' HeaderEtFSHvariation.
        For Ai = 0 To o_BlockVariations - 1
            '***
            fs.Seek(o_DataTab(4, 4) + &H10 + gg, SeekOrigin.Begin)
            Dim tmp As Integer = ff.ReadInt32
            fs.Seek(tmp + &H40, SeekOrigin.Begin)
            Dim tmp1 As Integer = ff.ReadInt32
            fs.Seek(tmp1 + &H40, SeekOrigin.Begin)

            ' Each record holds a word that always moves, a count n, n words that move only when
            ' positive, and a trailing word read only to pass it.
            For i As Integer = 0 To CInt(Form1.TextBox2.Text) - 1 'set for 1 block variation

                '****part offset 9 octets dont 2 relatif suivant(ici seul);6 autres relatif suivant l'algo d'importation***
                Dim mile As Integer = ff.ReadInt32
                fs.Seek(-4, SeekOrigin.Current)

                fws.Write(mile + d)
                '***relatif suivant****
                Dim ns9 As Integer = ff.ReadInt32
                For nn As Integer = 0 To ns9 - 1

                    Dim rel1 As Integer = ff.ReadInt32
                    If rel1 > 0 Then
                        fs.Seek(-4, SeekOrigin.Current)
                        fws.Write(rel1 + d)


                    End If

                Next

                '*********************************
                fc = ff.ReadInt32


            Next i

            '*****fin modif table part

            '********************************
            fs.Seek(o_DataTab(4, 4) + gg, SeekOrigin.Begin)
            ' The seven header pairs sit at +0, +8 and so on up to +&H30. Each block reads a
            ' pair's offset word, then shifts the pointer stored at that offset plus &H40.
            Dim pts1 As Integer = ff.ReadInt32
            fs.Seek(pts1 + &H40, SeekOrigin.Begin)
            Dim pt2 As Integer = ff.ReadInt32
            fs.Seek(-4, SeekOrigin.Current)

            fws.Write(pt2 + d)
            '*************
            fs.Seek(o_DataTab(4, 4) + 8 + gg, SeekOrigin.Begin)
            Dim p11 As Integer = ff.ReadInt32
            fs.Seek(p11 + &H40, SeekOrigin.Begin)
            Dim p12 As Integer = ff.ReadInt32
            fs.Seek(-4, SeekOrigin.Current)

            fws.Write(p12 + d)

            fs.Seek(o_DataTab(4, 4) + &H10 + gg, SeekOrigin.Begin)
            Dim Val2 As Integer = ff.ReadInt32
            fs.Seek(Val2 + &H40, SeekOrigin.Begin)
            Dim Val21 As Integer = ff.ReadInt32
            fs.Seek(-4, SeekOrigin.Current)

            fws.Write(Val21 + d)

            '**
            fs.Seek(o_DataTab(4, 4) + &H18 + gg, SeekOrigin.Begin)
            Dim Off1 As Integer = ff.ReadInt32
            fs.Seek(Off1 + &H40, SeekOrigin.Begin)
            Dim Off2 As Integer = ff.ReadInt32
            fs.Seek(-4, SeekOrigin.Current)

            fws.Write(Off2 + d)

            fs.Seek(o_DataTab(4, 4) + &H20 + gg, SeekOrigin.Begin)
            Dim O1 As Integer = ff.ReadInt32
            fs.Seek(O1 + &H40, SeekOrigin.Begin)
            Dim O2 As Integer = ff.ReadInt32
            fs.Seek(-4, SeekOrigin.Current)

            fws.Write(O2 + d)

            '*****
            fs.Seek(o_DataTab(4, 4) + &H28 + gg, SeekOrigin.Begin)
            Dim M1 As Integer = ff.ReadInt32
            fs.Seek(M1 + &H40, SeekOrigin.Begin)
            Dim M2 As Integer = ff.ReadInt32
            fs.Seek(-4, SeekOrigin.Current)

            fws.Write(M2 + d)

            fs.Seek(o_DataTab(4, 4) + &H30 + gg, SeekOrigin.Begin)
            Dim B1 As Integer = ff.ReadInt32
            fs.Seek(B1 + &H40, SeekOrigin.Begin)
            Dim B2 As Integer = ff.ReadInt32
            fs.Seek(-4, SeekOrigin.Current)

            fws.Write(B2 + d)

            ' With a 112-byte stride, the second variation's header starts 112 bytes after the
            ' first.
            gg += HeaderEtFSHvariation
        Next

        fs.Close()
        ff.Close()
        fws.Close()

    End Sub

    ''' <summary>
    ''' Walks the 16-byte symbol entries, skipping the name word and the last 8 bytes, and adds d to
    ''' every value at or above ofpt. With ofpt=&amp;H500 and d=&amp;H20, &amp;H600 becomes
    ''' &amp;H620 and &amp;H400 stays. The keys in o_SortLstring keep their old values.
    ''' </summary>
    Public Sub SymtabModif(ByVal ad As String, ByVal d As Integer, ByVal ofpt As Integer)
        Dim start As Integer = o_DataTab(3, 4)
        Dim length As Integer = o_DataTab(3, 5)
        Dim o As Integer
        Dim fs As New FileStream(ad, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite)
        Dim ff As New BinaryReader(fs)

        Dim fw As New BinaryWriter(fs)

        '***getting symbols locations for string
        fs.Seek(start, SeekOrigin.Begin)
        For o = 0 To length / 16 - 1
            fs.Seek(4, SeekOrigin.Current)
            Dim x As Integer = ff.ReadInt32
            If x >= ofpt Then
                fs.Seek(-4, SeekOrigin.Current)
                fw.Write(x + d)
            End If
            fs.Seek(8, SeekOrigin.Current)
        Next
        ff.Close()
        fw.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Applies the same rule to the offset word of every 8-byte relocation entry. o_RdParts,
    ''' o_RelDataHeader and the other cached offsets keep their old values until o_Oreader reads the
    ''' file again.
    ''' </summary>
    Public Sub reldataModif(ByVal ad As String, ByVal d As Integer, ByVal ofpt As Integer)
        Dim start As Integer = o_DataTab(4, 4)
        Dim length As Integer = o_DataTab(4, 5)
        Dim o As Integer
        Dim fs As New FileStream(ad, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite)
        Dim ff As New BinaryReader(fs)

        Dim fw As New BinaryWriter(fs)

        '***getting relocation entries
        fs.Seek(start, SeekOrigin.Begin)
        For o = 0 To length / 8 - 1
            Dim x As Integer = ff.ReadInt32
            If x >= ofpt Then
                fs.Seek(-4, SeekOrigin.Current)
                fw.Write(x + d)
            End If
            fs.Seek(4, SeekOrigin.Current)
        Next

        ff.Close()
        fw.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Rewrites part Npart's counts and pointers after its vertex and index data change. It updates
    ''' the count block reached through the word at part+8, two counts near the index pointer, then
    ''' each info-258 pointer in the part's run.
    ''' </summary>
    Public Sub RenderImportedModif(ByVal ad As String, ByVal OvOf As Integer, ByVal OvNb As Integer, _
                          ByVal OiOf As Integer, ByVal OiNb As Integer, ByVal NvNb As Integer, _
                          ByVal NiOf As Integer, ByVal NiNb As Integer, ByVal Npart As Integer, _
                          ByVal NbReelInd As Integer, ByVal Dif As Integer)
        '***BOUGER DANS DEFINITION INDICES ET VERTICES ET FIXER NB VERTICES*******
        Dim fs As New FileStream(ad, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite)
        Dim ff As New BinaryReader(fs)

        Dim fw As New BinaryWriter(fs)
        Dim x As Integer = o_PartList(Npart)
        fs.Seek(x + &H48, SeekOrigin.Begin)
        Dim y As Integer = ff.ReadInt32
        fs.Seek(y + &H40, SeekOrigin.Begin)
        ' Three consecutive words: NbReelInd, NvNb and NbReelInd - 2.
        fw.Write(NbReelInd)
        fw.Write(NvNb)
        fw.Write(NbReelInd - 2)
        Dim z As Integer = o_RdParts(Npart)(0)
        ' z is the index pointer's data-relative position. z+&H3C is the word just before it, the
        ' count o_AfterSelected reads as o_SelectIndiceNb; z+&H34 is three words before.
        fs.Seek(z + &H3C, SeekOrigin.Begin)
        fw.Write(NbReelInd)
        fs.Seek(z + &H34, SeekOrigin.Begin)
        fw.Write(NvNb)
        '*********************************************************************
        Dim l As Integer
        For l = 0 To o_RdParts(Npart).Length - 2 Step 2
            Dim tmp1 As Integer = o_RdParts(Npart)(l)
            Dim tmp2 As Integer = o_RdParts(Npart)(l + 1)
            If tmp2 = 258 Then
                fs.Seek(tmp1 + &H40, SeekOrigin.Begin)
                Dim comp2 As Integer = ff.ReadInt32
                Dim comp3 As Integer = comp2 + &H40
                ' Order matters: a pointer equal to OvOf keeps its value, one equal to OiOf gets
                ' the new index position, and only the rest above OvOf move by Dif. With
                ' OvOf=&H2000 and OiOf=&H3000, a pointer to &H3000 takes NiOf unshifted. From the
                ' third pair on (l > 2), the next word gets the new count.
                If comp3 = OvOf Then
                    fs.Seek(tmp1 + &H40, SeekOrigin.Begin)
                    fw.Write(comp2)
                    If l > 2 Then
                        fw.Write(NvNb)
                    End If
                ElseIf comp3 = OiOf Then
                    fs.Seek(tmp1 + &H40, SeekOrigin.Begin)
                    ' NiOf is a file offset, while stored pointers are &H40 lower.
                    fw.Write(NiOf - &H40)
                    If l > 2 Then
                        fw.Write(NiNb)
                    End If
                ElseIf comp3 > OvOf Then
                    fs.Seek(tmp1 + &H40, SeekOrigin.Begin)
                    fw.Write(comp2 + Dif)
                End If
            End If
        Next

        ff.Close()
        fw.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Adds D to record 0's length field (column 5, at w+&amp;H3C), to the start fields (column 4)
    ''' of records 1 to 4, then to the table position at &amp;H20. Each write leaves the stream 4
    ''' bytes past the field, so the seeks land on w+&amp;H60, w+&amp;H88, w+&amp;HB0 and
    ''' w+&amp;HD8, 40 bytes apart. o_DataTab is not updated.
    ''' </summary>
    Public Sub DataModif(ByVal ad As String, ByVal D As Integer)
        Dim fs As New FileStream(ad, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite)
        Dim ff As New BinaryReader(fs)

        Dim fw As New BinaryWriter(fs)
        fs.Seek(&H20, SeekOrigin.Begin)
        Dim w As Integer = ff.ReadInt32
        fs.Seek(0 + w + &H3C, SeekOrigin.Begin)
        Dim x1 As Integer = ff.ReadInt32
        fs.Seek(-4, SeekOrigin.Current)
        fw.Write(x1 + D)
        fs.Seek(&H20, SeekOrigin.Current)
        Dim x2 As Integer = ff.ReadInt32
        fs.Seek(-4, SeekOrigin.Current)
        fw.Write(x2 + D)
        fs.Seek(&H24, SeekOrigin.Current)
        Dim x3 As Integer = ff.ReadInt32
        fs.Seek(-4, SeekOrigin.Current)
        fw.Write(x3 + D)
        fs.Seek(&H24, SeekOrigin.Current)
        Dim x4 As Integer = ff.ReadInt32
        fs.Seek(-4, SeekOrigin.Current)
        fw.Write(x4 + D)
        fs.Seek(&H24, SeekOrigin.Current)
        Dim x5 As Integer = ff.ReadInt32
        fs.Seek(-4, SeekOrigin.Current)
        fw.Write(x5 + D)

        fs.Seek(&H20, SeekOrigin.Begin)
        Dim val21 As Integer = ff.ReadInt32
        fs.Seek(-4, SeekOrigin.Current)
        fw.Write(val21 + D)

        ff.Close()
        fw.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Builds file s from the first v bytes of ad, then all of oiftemp.dat, then ad from byte r to
    ''' its end; bytes v to r-1 are dropped. For example, v=&amp;H100, a &amp;H40-byte temp file and
    ''' r=&amp;H180 in a &amp;H400-byte file give &amp;H100+&amp;H40+&amp;H280 = &amp;H3C0 bytes.
    ''' </summary>
    Public Sub ImportTempFile(ByVal ad As String, ByVal v As Integer, ByVal r As Integer, ByVal s As String)
        '*********Importation database********
        Dim fsi As New FileStream(ad, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite)
        Dim ffi As New BinaryReader(fsi)
        Dim FileWi As New BinaryWriter(fsi)

        '*******début
        Dim Info As New System.IO.FileInfo(ad)
        Dim l1 As Integer
        Dim NewLength As Integer
        '****début
        Dim B1(v) As Byte
        fsi.Seek(0, SeekOrigin.Begin)
        For l1 = 0 To v - 1
            Dim BY1 As Byte

            BY1 = ffi.ReadByte
            B1(l1) = BY1
        Next

        '******fin
        NewLength = Info.Length - r

        '***fin
        Dim By3(NewLength - 1) As Byte

        fsi.Seek(r, SeekOrigin.Begin)
        For l1 = 0 To Info.Length - r - 1
            Dim BY1 As Byte

            BY1 = ffi.ReadByte
            By3(l1) = BY1
        Next
        '*******database tempo begin
        Dim FN As String = Application.StartupPath() & "\oiftemp.dat"
        Dim Fsi2 As New FileStream(FN, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite)
        Dim ffi2 As New BinaryReader(Fsi2)
        Dim FiWi2 As New BinaryWriter(Fsi2)
        Dim iInfo2 As New System.IO.FileInfo(FN)

        Dim B2(iInfo2.Length) As Byte
        Fsi2.Seek(0, SeekOrigin.Begin)
        Dim L As Integer
        For L = 0 To iInfo2.Length - 1
            Dim By1 As Byte

            By1 = ffi2.ReadByte
            B2(L) = By1
        Next
        ' All source streams close before s is created, so s can name ad itself.
        ffi.Close()
        FileWi.Close()
        fsi.Close()
        ffi2.Close()
        FiWi2.Close()
        Fsi2.Close()
        '**************Database tempo end
        '************ new data database begi
        Dim fwi3 As New FileStream(s, FileMode.Create)
        Dim ffwi3 As New BinaryWriter(fwi3)

        Try
            '**only for object
            Dim ls As Integer
            For ls = 0 To B1.Length - 1
                ffwi3.Write(B1(ls))
            Next
            ' Steps back over the spare zero byte, so the next block follows the real data;
            ' without this step a stray zero would be inserted. The same applies to B2's spare
            ' byte below.
            fwi3.Seek(-1, SeekOrigin.End)

            For L = 0 To B2.Length - 1
                ffwi3.Write(B2(L))
            Next

            fwi3.Seek(-1, SeekOrigin.End)
            For ls = 0 To By3.Length - 1
                ffwi3.Write(By3(ls))
            Next


        Catch e As Exception
            MsgBox("Error writing" & vbCrLf & e.Message)
            ffwi3.Close()
            fwi3.Close()
            B1 = Nothing
            By3 = Nothing
            B2 = Nothing
            Exit Sub
        End Try

        ffwi3.Close()
        fwi3.Close()
        '***destructeur
        B1 = Nothing
        By3 = Nothing
        B2 = Nothing

    End Sub

    ''' <summary>
    ''' Follows a data-relative offset: returns the Integer at dep+&amp;H40. It opens and closes its
    ''' own stream on each call, so callers' streams keep their positions.
    ''' </summary>
    Public Function Pointe(ByVal o_path As String, ByVal dep As Integer) As Integer 'lecture du pointé d'une adresse.
        Dim fs As New FileStream(o_path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim ff As New BinaryReader(fs)

        fs.Seek(dep + &H40, SeekOrigin.Begin)
        Dim valeur As Integer = ff.ReadInt32
        ff.Close()
        fs.Close()
        Return valeur
    End Function

    ''' <summary>
    ''' Takes the first pair whose info word exceeds &amp;H102 and finds a row of o_RelDataFSHArray
    ''' with that info word. It dereferences the next row's offset word to a name address and
    ''' returns up to 4 characters of that name. Returns "????" if nothing matches or every found
    ''' address is at most &amp;H40.
    ''' </summary>
    Private Function FshInformation(ByVal Adresse As String, ByVal ind As Integer) As String 'list de tous les FSH dans dossier RD.
        Dim y As String = "????"
        Dim oOffset As Integer = 0
        Dim i, x, vals As Integer

        For i = 0 To o_RdParts(ind).Length \ 2 - 1
            x = o_RdParts(ind)(oOffset + 1)
            If x > &H102 Then

                ' Length/2 is the row count; stopping one row early keeps vals+1 inside the array.
                For vals = 0 To CInt(o_RelDataFSHArray.Length / 2) - 2

                    If x = o_RelDataFSHArray(vals, 1) Then

                        Dim pointeurFsh As Integer = o_RelDataFSHArray(vals + 1, 0)
                        Dim adresseNom As Integer = Pointe(Adresse, pointeurFsh)
                        If adresseNom > &H40 Then

                            Dim fshstr As String = LireCharsGroup(Adresse, adresseNom + &H40)
                            ' The string still ends with Chr(0), so a three-letter name comes back
                            ' with it as the fourth character.
                            Return fshstr.Substring(0, Math.Min(4, fshstr.Length))

                        End If
                    End If
                Next

            End If
            oOffset += 2
        Next
        Return y
    End Function

    ''' <summary>
    ''' Walks FSH records from departFSH+&amp;H40 until a zero first word and returns how many
    ''' records it passed. A record is a nonzero word, a count cb, then max(cb,1) words plus one
    ''' more, so cb=3 spans 4+4+8+8 = 24 bytes. Without the zero word the walk ends in an
    ''' end-of-stream exception.
    ''' </summary>
    Private Function CalculPfsh(ByVal ad As String, ByVal departFSH As Integer) As Integer
        Dim fs As New FileStream(ad, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim ff As New BinaryReader(fs)
        fs.Seek(departFSH + &H40, SeekOrigin.Begin)
        Dim Compteur As Integer = 0
        Dim CompteurP As Integer = 0
        Dim o As Integer
        Do
            '***lecture des pFsh et Fsh à calculer****************************************************
            o = ff.ReadInt32
            If o = 0 Then
                Exit Do
            End If
            '**************************************************
            CompteurP += 1
            Dim cb As Integer = ff.ReadInt32
            Compteur += cb
            If cb > 1 Then
                fs.Seek(cb * 4 - 4, SeekOrigin.Current)

                Dim val1 As Integer = ff.ReadInt32
                Dim val2 As Integer = ff.ReadInt32

            Else
                Dim s1 As Integer = ff.ReadInt32
                Dim s2 As Integer = ff.ReadInt32
            End If
        Loop
        ff.Close()
        fs.Close()
        Return CompteurP

    End Function

    ''' <summary>
    ''' Same walk as CalculPfsh but returns the summed counts; counts 1, 3, 1 give 5.
    ''' </summary>
    Private Function Calculfsh(ByVal ad As String, ByVal departFSH As Integer) As Integer
        Dim fs As New FileStream(ad, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim ff As New BinaryReader(fs)
        fs.Seek(departFSH + &H40, SeekOrigin.Begin)
        Dim Compteur As Integer = 0
        Dim CompteurP As Integer = 0
        Dim o As Integer
        Do
            '***lecture des pFsh et Fsh à calculer****************************************************
            o = ff.ReadInt32
            If o = 0 Then
                Exit Do
            End If
            '**************************************************
            CompteurP += 1
            Dim cb As Integer = ff.ReadInt32
            Compteur += cb
            If cb > 1 Then
                fs.Seek(cb * 4 - 4, SeekOrigin.Current)

                Dim val1 As Integer = ff.ReadInt32
                Dim val2 As Integer = ff.ReadInt32

            Else
                Dim s1 As Integer = ff.ReadInt32
                Dim s2 As Integer = ff.ReadInt32


            End If
        Loop
        ff.Close()
        fs.Close()
        Return Compteur

    End Function

    ''' <summary>
    ''' Reads the pointer 12 bytes before Ofst, then the bytes from that pointer+&amp;H40 up to and
    ''' including the first zero, each mapped to the Char with the same code.
    ''' </summary>
    Private Function LireCharsTextures(ByVal ad As String, ByVal Ofst As Integer) As String
        ''**** TEXTURE NAME ****
        '**
        Dim fs As New FileStream(ad, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim ff As New BinaryReader(fs)
        Dim CurrentString As StringBuilder = New StringBuilder
        Dim newChar As Byte
        Dim pointeur As Integer
        fs.Seek(Ofst - &HC, SeekOrigin.Begin)
        pointeur = ff.ReadInt32
        fs.Seek(pointeur + &H40, SeekOrigin.Begin)
        Do
            newChar = ff.ReadByte
            Dim convChar As Char = Convert.ToChar(newChar)
            CurrentString.Append(convChar)
            If newChar = 0 Then Exit Do
        Loop
        ff.Close()
        fs.Close()
        Return CurrentString.ToString
    End Function

    ''' <summary>
    ''' Reads from the absolute position Ost up to and including the first zero byte. The zero is
    ''' appended too, so every result ends with Chr(0), and running past the file end throws.
    ''' </summary>
    Private Function LireCharsGroup(ByVal ad As String, ByVal Ost As Integer) As String

        Dim fs As New FileStream(ad, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim ff As New BinaryReader(fs)
        Dim CurrentString As StringBuilder = New StringBuilder
        Dim newChar As Byte
        fs.Seek(Ost, SeekOrigin.Begin)
        Do
            newChar = ff.ReadByte
            Dim convChar As Char = Convert.ToChar(newChar)
            CurrentString.Append(convChar)
            If newChar = 0 Then Exit Do
        Loop
        ff.Close()
        fs.Close()
        Return CurrentString.ToString
    End Function


    ''' <summary>
    ''' Scans Integers from debut to a -1,-1 pair and returns the word two positions before the
    ''' first -1. After the pair the stream is 8 bytes past it, so -16 lands 8 bytes before it. A
    ''' read failure shows a message and returns 0.
    ''' </summary>
    Private Function formatNb(ByVal o_path As String, ByVal debut As Integer) As Integer
        Dim fs As New FileStream(o_path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim ff As New BinaryReader(fs)
        Dim Val As Integer
        fs.Seek(debut, SeekOrigin.Begin)
        Do
            Try
                Dim c1, c2 As Integer 'variables
                c1 = ff.ReadInt32
                If c1 = -1 Then
                    c2 = ff.ReadInt32
                    If c2 = -1 Then

                        Exit Do
                    End If
                End If
            Catch e As Exception
                MsgBox("Data system error(format function),incompatible file ...")
                ff.Close()
                fs.Close()
                Exit Function
            End Try
        Loop
        fs.Seek(-16, SeekOrigin.Current)
        Val = ff.ReadInt32
        ff.Close()
        fs.Close()
        Return Val

    End Function

End Module
