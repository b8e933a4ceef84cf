' Converts one mesh from a binary vertex/index file into a Rhino 3dm file through the OpenNURBS
' wrapper. ReadOvertex fills the module-level parallel lists with scaled positions, optional
' normals, texture coordinates and triangle-strip indices. write3dm opens the output, and
' WriteMesh builds an OnMesh and a material from those lists and passes them to writeMeshFile,
' which assembles an OnXModel and writes it. Because the lists are shared module state,
' ReadOvertex must run before write3dm, and each ReadOvertex call discards the previous mesh.
Imports System.IO
Imports MIROZO.OpenNURBS.OnUtil
Imports MIROZO.OpenNURBS
Module writeOto3dm
    Private my_texture As String
    ''' <summary>
    ''' Set by write3dm; used as the material name suffix, object name and part of the layer name.
    ''' </summary>
    Private my_tpName As String
    ''' <summary>
    ''' Only used to build the default layer name in writeMeshFile.
    ''' </summary>
    Private partnumber As Integer
    ''' <summary>
    ''' The three index lists are parallel: entry k of each gives the three corners of triangle k.
    ''' </summary>
    Private my_ind01 As New List(Of Short)
    Private my_ind02 As New List(Of Short)
    Private my_ind03 As New List(Of Short)
    ''' <summary>
    ''' Position, normal and UV lists are parallel by vertex; ReadOvertex always fills positions and
    ''' UVs, so their counts match.
    ''' </summary>
    Private my_tabx As New List(Of Single)
    Private my_taby As New List(Of Single)
    Private my_tabz As New List(Of Single)
    ''' <summary>
    ''' Stay empty for generic strides, and WriteMesh detects that by comparing counts with my_tabx.
    ''' </summary>
    Private my_Ntabx As New List(Of Single)
    Private my_Ntaby As New List(Of Single)
    Private my_Ntabz As New List(Of Single)
    Private my_tu As New List(Of Single)
    Private my_tv As New List(Of Single)
    Sub write3dm(ByVal filename As String, ByVal text As String, ByVal part As Integer)
        Dim versionnumber As Integer
        ' The checked Rhino menu item selects archive version 4; otherwise version 3 is written.
        If Form1.RhinoToolStripMenuItem.CheckState = CheckState.Checked Then
            versionnumber = 4
        Else
            versionnumber = 3
        End If
        partnumber = part

        my_tpName = text
        my_texture = text & ".bmp"

        Dim bSucrss As Boolean
        Dim fp As OnFileHandle
        ' The handle is closed whatever WriteMesh returns, so a failed write may still leave a
        ' partial file.
        fp = OnUtil.OpenFile(filename, "wb")
        bSucrss = WriteMesh(fp, versionnumber)
        OnUtil.CloseFile(fp)
        If (True = bSucrss) Then
            MsgBox("Successfully wrote " & filename)
        Else
            MsgBox("Errors while writing " & filename)
        End If
    End Sub
    ''' <summary>
    ''' VOf and IOf are absolute byte offsets of the vertex and index blocks, Vnb is the vertex
    ''' count, Fmt the vertex record size in bytes, and RealInd the number of 16-bit strip indices.
    ''' </summary>
    Sub ReadOvertex(ByVal Adres As String, ByVal VOf As Integer, ByVal Vnb As Integer, ByVal IOf As Integer, ByVal Inb As Integer, ByVal Fmt As Integer, ByVal RealInd As Integer)
        my_ind01.Clear()
        my_ind02.Clear()
        my_ind03.Clear()
        my_tabx.Clear()
        my_taby.Clear()
        my_tabz.Clear()
        my_Ntabx.Clear()
        my_Ntaby.Clear()
        my_Ntabz.Clear()
        my_tu.Clear()
        my_tv.Clear()
        Dim fsL As New FileStream(Adres, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim breader As New BinaryReader(fsL)
        fsL.Seek(VOf, SeekOrigin.Begin)



        Dim tst1 As Integer
        Dim tst2 As Integer
        Dim tst3 As Integer
        Dim tst4 As Integer
        Dim tstart As Integer

        Dim tabfinal As Integer
        Dim count As Integer
        Dim count2 As Integer
        Dim count3 As Integer
        Dim i As Integer

        Dim ind1 As Short
        Dim ind2 As Short
        Dim ind0 As Short

        Dim tbx As Single
        Dim tby As Single
        Dim tbz As Single
        Dim tnbx As Single
        Dim tnby As Single
        Dim tnbz As Single
        Dim uv1 As Single
        Dim uv2 As Single


        ' Each case reads one record per vertex; with 48 and 40 the reads consume exactly Fmt
        ' bytes, so the stream lands on the next record without seeking.
        Select Case Fmt
            Case 48 ' Full

                ' 48-byte layout: position, 4 bytes, normal, 4 bytes, UV, then 8 trailing bytes.
                For i = 0 To Vnb - 1
                    tbx = breader.ReadSingle
                    tby = breader.ReadSingle
                    tbz = breader.ReadSingle
                    tst1 = breader.ReadInt32
                    tnbx = breader.ReadSingle
                    tnby = breader.ReadSingle
                    tnbz = breader.ReadSingle
                    tst2 = breader.ReadInt32
                    uv1 = breader.ReadSingle
                    uv2 = breader.ReadSingle
                    tst3 = breader.ReadInt32
                    tst4 = breader.ReadInt32

                    ' Positions are divided by 100 and X is negated; for example, a stored (100,
                    ' 200, 300) becomes (-1, 2, 3).
                    my_tabx.Add(tbx / 100 * -1)
                    my_taby.Add(tby / 100)
                    my_tabz.Add(tbz / 100)

                    my_Ntabx.Add(tnbx)
                    my_Ntaby.Add(tnby)
                    my_Ntabz.Add(tnbz)

                    my_tu.Add(uv1)
                    my_tv.Add(uv2)


                Next

            Case 40

                For i = 0 To Vnb - 1
                    tbx = breader.ReadSingle
                    tby = breader.ReadSingle
                    tbz = breader.ReadSingle
                    tst1 = breader.ReadInt32
                    tnbx = breader.ReadSingle
                    tnby = breader.ReadSingle
                    tnbz = breader.ReadSingle
                    tst2 = breader.ReadInt32
                    uv1 = breader.ReadSingle
                    uv2 = breader.ReadSingle


                    my_tabx.Add(tbx / 100 * -1)
                    my_taby.Add(tby / 100)
                    my_tabz.Add(tbz / 100)

                    my_Ntabx.Add(tnbx)
                    my_Ntaby.Add(tnby)
                    my_Ntabz.Add(tnbz)

                    my_tu.Add(uv1)
                    my_tv.Add(uv2)

                Next
            Case Else
                ' Only position, 4 bytes and UV are read, 24 bytes in all, then Fmt - 24 bytes are
                ' skipped; Fmt 32 skips 8. Normals are not read here.
                For i = 0 To Vnb - 1
                    tbx = breader.ReadSingle
                    tby = breader.ReadSingle
                    tbz = breader.ReadSingle
                    tst1 = breader.ReadInt32

                    uv1 = breader.ReadSingle
                    uv2 = breader.ReadSingle


                    my_tabx.Add(tbx / 100 * -1)
                    my_taby.Add(tby / 100)
                    my_tabz.Add(tbz / 100)

                    my_tu.Add(uv1)
                    my_tv.Add(uv2)
                    fsL.Seek(Fmt - 24, SeekOrigin.Current)

                Next

        End Select


        count = 0

        fsL.Seek(IOf, SeekOrigin.Begin)
        ' tstart is the byte offset just past the last index, because each index is 2 bytes.
        tstart = IOf + (RealInd * 2)
        ' Reads a sliding window of three indices, checking after each read whether the end is
        ' reached. Indices a b c d e give (c,b,a), (b,c,d), (e,d,c): RealInd - 2 triangles.
        Do
            tabfinal = CInt(fsL.Position)

            If tstart = tabfinal Then Exit Do
            ind1 = breader.ReadInt16
            count2 = CInt(fsL.Position)
            If tstart = count2 Then Exit Do
            ind0 = breader.ReadInt16
            count3 = CInt(fsL.Position)
            If tstart = count3 Then Exit Do
            ind2 = breader.ReadInt16


            ' The winding flips on alternate triangles so that every strip triangle faces the same
            ' way.
            If ISPAIR(count) Then
                my_ind01.Add(ind2)
                my_ind02.Add(ind0)
                my_ind03.Add(ind1)
            Else
                my_ind01.Add(ind1)
                my_ind02.Add(ind0)
                my_ind03.Add(ind2)
            End If

            count += 1
            ' Rewinding to just after the first index advances the window by one index, not three.
            fsL.Seek(count2, SeekOrigin.Begin)

        Loop


        breader.Close()
        fsL.Close()

    End Sub
    Function WriteMesh(ByVal fp As OnFileHandle, ByVal version As Integer) As Boolean
        Dim axis As On3dVector
        Dim center As On3dPoint
        Dim bsuccess As Boolean = True
        Dim vsucces As Boolean = True
        Dim bOK As Boolean


        Dim i As Integer
        Dim c As Integer
        Dim trico As Integer
        Dim faccount As Integer

        Dim mymaterial As OnMaterial
        Dim ntexture As OnTexture
        Dim mymesh As OnMesh
        Dim attributes As On3dmObjectAttributes

        Dim tu As Double
        Dim tv As Double

        Dim N As Integer
        Dim f As Integer


        Dim cptX As Double
        Dim cptY As Double
        Dim cptZ As Double
        Dim tX As Double
        Dim tY As Double
        Dim tZ As Double
        Dim cpt1 As Integer
        Dim cpt2 As Integer
        Dim cpt3 As Integer




        N = my_tabx.Count
        f = CInt(my_ind01.Count / 2)

        axis = New On3dVector()
        axis.x = 0.0
        axis.y = 0.0
        axis.z = 1.0

        center = New On3dPoint()
        center.x = 0.0
        center.y = 0.0
        center.z = 0.0


        mymesh = New OnMesh(f, N, bsuccess, vsucces)

        c = 0
        For i = 0 To my_tabx.Count - 1

            ' Y and Z are swapped when they go into the mesh, so the (-1, 2, 3) example is set as
            ' (-1, 3, 2).
            cptX = my_tabx.Item(i)
            cptY = my_tabz.Item(i)
            cptZ = my_taby.Item(i)


            mymesh.SetVertex(c, cptX, cptY, cptZ)

            ' Normals are set only when one exists for every vertex, which holds for strides 48
            ' and 40.
            If my_Ntabx.Count = my_tabx.Count Then
                tX = my_Ntabx.Item(i)
                tY = my_Ntabz.Item(i)
                tZ = my_Ntaby.Item(i)
                mymesh.SetVertexNormal(c, tX, tY, tZ)
            End If

            tu = my_tu.Item(i)
            tv = my_tv.Item(i)
            mymesh.SetTextureCoord(c, tu, tv)


            c += 1

        Next


        trico = 0
        For faccount = 0 To my_ind01.Count - 1

            ' A Short widened to Integer keeps its sign, so the mask reads it as unsigned; stored
            ' -1 becomes 65535.
            cpt1 = my_ind01.Item(faccount) And &HFFFF
            cpt2 = my_ind02.Item(faccount) And &HFFFF
            cpt3 = my_ind03.Item(faccount) And &HFFFF


            mymesh.SetTriangle(trico, cpt1, cpt2, cpt3)


            trico += 1

        Next

        ' 0.0174533 is π/180, so the angle tolerance for merging triangle pairs into quads is one
        ' degree.
        mymesh.ConvertTrianglesToQuads(0.0174533, 0.0)
        mymesh.ReverseTextureCoordinates(1)

        ' A half turn about Z through the origin negates X and Y, so the example vertex (-1, 3, 2)
        ' ends at (1, -3, 2).
        mymesh.Rotate(Math.PI, axis, center)


        'material
        mymaterial = New OnMaterial()
        mymaterial.m_material_index = 0
        mymaterial.m_ambient = New OnColor(40, 40, 40)
        mymaterial.m_diffuse = New OnColor(220, 220, 220)
        mymaterial.m_emission = New OnColor(0, 0, 0)
        mymaterial.m_specular = New OnColor(180, 180, 180)
        mymaterial.SetShine((0.35 * OnMaterial.MaxShine()))
        mymaterial.SetTransparency(0.0)


        ntexture = New OnTexture()
        ntexture.m_filename = my_texture


        mymaterial.AddTexture(ntexture)
        mymaterial.m_material_name = "material " & my_tpName


        bOK = False

        ' Strip joins repeat an index, which makes degenerate faces.
        mymesh.CullDegenerateFaces()
        ' An invalid mesh is not written, and the function then returns False.
        If (mymesh.IsValid()) Then

            ' The generic stride supplies no normals, so they are computed here.
            If (Not (mymesh.HasVertexNormals())) Then
                mymesh.ComputeVertexNormals()
            End If

            attributes = New On3dmObjectAttributes()
            attributes.m_name = my_tpName

            attributes.m_material_index = 0
            attributes.SetMaterialSource(IOn.object_material_source.material_from_object)


            ' One material and one object are passed, with no settings, layers or lights;
            ' writeMeshFile adds the default layer itself.
            bOK = writeMeshFile(fp, version, "OpenNURBS write_mesh_with_material_example()", Nothing, New IOnMaterial() {mymaterial}, Nothing, Nothing, Nothing, New IOn3dmObjectAttributes() {attributes}, New OnObject() {mymesh})
        End If

        Return bOK
    End Function
    ''' <summary>
    ''' Copies the given materials, layers, lights and objects into a new OnXModel and writes it to
    ''' the open handle. Attribute arrays are indexed in step with their light and object arrays.
    ''' </summary>
    Function writeMeshFile(ByVal fp As OnFileHandle, ByVal version As Integer, ByVal sNotes As String, ByVal settings As IOn3dmSettings, ByVal material As IOnMaterial(), ByVal layer As IOnLayer(), ByVal light_attributes As IOn3dmObjectAttributes(), ByVal light As OnLight(), ByVal object_attributes As IOn3dmObjectAttributes(), ByVal objects As OnObject()) As Boolean
        Dim model As OnXModel
        Dim i As Integer
        Dim material_count As Integer
        Dim layer_count As Integer
        Dim bOK As Boolean

        Dim archive As OnBinaryArchive
        Dim Default_layer As OnLayer

        model = New OnXModel()

        If (settings IsNot Nothing) Then
            model.m_settings = New On3dmSettings(settings)
        End If

        material_count = 0
        If (material IsNot Nothing AndAlso material.Length > 0) Then

            material_count = material.Length

            model.m_material_table.Reserve(material_count)
            For i = 0 To material_count - 1
                model.m_material_table.Append(material(i))

            Next
        End If

        ' layer[0] is the default layer and should have default
        ' settings.  For most files this will be the only layer.


        Default_layer = New OnLayer()

        'Settings of the default layer
        Default_layer.SetLayerIndex(0)
        Default_layer.SetLayerName("part " & partnumber & " " & my_tpName)

        ' A default layer 0 replaces the given layers when none are given or the first one is not
        ' index 0.
        If (layer Is Nothing OrElse layer.Length <= 0 OrElse layer(0).LayerIndex() <> 0) Then

            layer = New OnLayer() {Default_layer}
        End If

        model.m_layer_table.Reserve(layer.Length)
        layer_count = layer.Length
        For i = 0 To layer.Length - 1
            ' Each layer's index must equal its position, and its render material index must lie
            ' from -1 to material_count - 1; at the first failure a message is shown and no
            ' further layers are appended.
            If (layer(i).LayerIndex() <> i) Then
                MsgBox(String.Format("error: layer({0}).LayerIndex() == {1}\n", i, layer(i).LayerIndex()))
                layer_count = i
                Exit For
            End If
            If (layer(i).RenderMaterialIndex() < -1 Or layer(i).RenderMaterialIndex() >= material_count) Then
                MsgBox(String.Format("error: layer({0}).RenderMaterialIndex() == {1}\n", i, layer(i).RenderMaterialIndex()))
                layer_count = i
                Exit For
            End If
            model.m_layer_table.Append(layer(i))
        Next

        Dim ligh As OnXModel_RenderLight
        If (light IsNot Nothing) Then
            For i = 0 To light.Length - 1
                ligh = New OnXModel_RenderLight()
                ligh.m_light = light(i)
                If (light_attributes IsNot Nothing) Then
                    ligh.m_attributes = New On3dmObjectAttributes(light_attributes(i))
                End If
                model.m_light_table.Append(ligh)
            Next
        End If
        Dim obj As OnXModel_Object
        If (objects IsNot Nothing) Then
            For i = 0 To objects.Length - 1
                obj = New OnXModel_Object()
                obj.m_object = objects(i)
                If (object_attributes IsNot Nothing) Then
                    obj.m_attributes = New On3dmObjectAttributes(object_attributes(i))
                End If
                model.m_object_table.Append(obj)
            Next
        End If

        archive = New OnBinaryFile(IOn.archive_mode.write3dm, fp)

        model.Polish()

        If (model.IsValid()) Then
            bOK = True
        End If
        ' The result is that of Write alone.
        bOK = model.Write(archive, version)
        Return bOK
    End Function
    ''' <summary>
    ''' Returns the angle between the vectors in radians, from 0 to π; both inputs are unitized
    ''' first.
    ''' </summary>
    Function ON_3dVectorAngle(ByVal v0 As On3dVector, ByVal v1 As On3dVector) As Double
        Dim a As Double
        v0.Unitize()
        v1.Unitize()
        a = OnUtil.ON_DotProduct(v0, v1)
        ' Rounding can push the dot product of unit vectors just outside [-1, 1], where Math.Acos
        ' returns NaN, so it is clamped.
        If (a < -1.0) Then
            a = -1.0
        End If
        If (a > 1.0) Then
            a = 1.0
        End If
        Return Math.Acos(a)
    End Function
    Function ISPAIR(ByVal Nb As Integer) As Boolean
        ' Even test used to flip strip winding; count starts at 0, so the first triangle takes the
        ' reversed order.
        Return (Nb Mod 2) = 0
    End Function

End Module
