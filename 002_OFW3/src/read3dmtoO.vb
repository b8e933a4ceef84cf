' Reads a 3DM model through the OpenNURBS wrapper and shows its contents in Form1 controls.
' Read3DMfile fills summary text boxes and the layer list. read3DMLayer then reads the same file
' again and lists the vertices and faces of every mesh on one layer, with totals. read3DMLayer
' takes its object count from TextBox40, which Read3DMfile fills, so Read3DMfile must run first on
' the same file.
Imports MIROZO.OpenNURBS

Module read3dmtoO
    Dim model As OnXModel = New OnXModel()
    Public Sub Read3DMfile(ByVal p As String)
        Dim in_archive As OnBinaryFile
        Dim in_handle As OnFileHandle
        Dim in_model As OnXModel = New OnXModel
        Dim file_version As Integer
        Dim file_len As Int64
        Dim material_count As Integer
        Dim linetype_count As Integer
        Dim layer_count As Integer
        Dim light_count As Integer
        Dim group_count As Integer
        Dim object_count As Integer

        ' A Nothing handle means the file could not be opened; the sub reports this and returns
        ' before touching any control.
        in_handle = OnUtil.OpenFile(p, "rb")
        If in_handle Is Nothing Then
            MsgBox("  Unable to open file." & Chr(13) & Chr(10))
            Return
        End If

        in_archive = New OnBinaryFile(OnBinaryFile.archive_mode.read3dm, in_handle)
        in_model.Read(in_archive)

        file_version = in_model.m_3dm_file_version
        file_len = in_model.m_file_length
        material_count = in_model.m_material_table.m_count
        linetype_count = in_model.m_linetype_table.m_count
        layer_count = in_model.m_layer_table.m_count
        light_count = in_model.m_light_table.m_count
        group_count = in_model.m_group_table.m_count
        object_count = in_model.m_object_table.m_count

        Form1.TextBox29.Text = material_count.ToString
        Form1.TextBox30.Text = linetype_count.ToString
        Form1.TextBox32.Text = layer_count.ToString
        Form1.TextBox38.Text = light_count.ToString
        Form1.TextBox39.Text = group_count.ToString
        Form1.TextBox40.Text = object_count.ToString
        Form1.TextBox41.Text = file_version.ToString
        Form1.TextBox42.Text = file_len.ToString

        Dim temp As String

        ' Names are added in layer table order and the list is not cleared first. After one call
        ' on an empty list, item n is layer n, the same index that read3DMLayer compares with each
        ' object's layer index.
        For i = 0 To layer_count - 1
            temp = in_model.m_layer_table.Item(i).m_name
            Form1.Lsb_3dmlayer.Items.Add(temp)
        Next

    End Sub
    ''' <summary>
    ''' ind is a layer table index. Objects on that layer whose geometry is not a mesh still count
    ''' toward the TextBox47 total but add nothing to the lists.
    ''' </summary>
    Public Sub read3DMLayer(ByVal path As String, ByVal ind As Integer)

        Dim in_archive As OnBinaryFile
        Dim in_handle As OnFileHandle
        Dim in_model As OnXModel = New OnXModel

        Dim lay As Integer

        Dim som As Integer

        Dim model_object As OnXModel_Object
        Dim i As Integer
        Dim model_geometry As IOnObject

        Dim object_3dm As OnObject
        Dim geometry_3dm As OnGeometry

        Dim mesh_3dm As IOnMesh

        Dim VetexCounter As Integer
        Dim TriangleCounter As Integer
        Dim FaceCounter As Integer
        Dim TexCounter As Integer
        Dim QuadCounter As Integer

        Dim j As Integer
        Dim tri As OnMeshFace
        Dim t0 As Integer
        Dim t1 As Integer
        Dim t2 As Integer
        Dim q0 As Integer
        Dim q1 As Integer
        Dim q2 As Integer
        Dim q3 As Integer

        Dim S As Single
        Dim T As Single

        Dim x As Single
        Dim y As Single
        Dim z As Single


        Dim m As Integer

        Dim tx As On2fPoint
        Dim vt As On3fPoint

        in_handle = OnUtil.OpenFile(path, "rb")
        If in_handle Is Nothing Then
            MsgBox("  Unable to open file." & Chr(13) & Chr(10))
            Return
        End If
        in_archive = New OnBinaryFile(OnBinaryFile.archive_mode.read3dm, in_handle)
        in_model.Read(in_archive)

        Dim i_ind As Integer = 0

        Dim i_v As Integer = 0
        Dim i_t As Integer = 0
        Dim i_f As Integer = 0
        Dim i_tex As Integer = 0
        Dim i_q As Integer = 0


        ' TextBox40 must hold an integer. Its text is the object count written by Read3DMfile, so
        ' the loop and the progress bar cover every object in the table that call read.
        Form1.TS_Bar1.Maximum = CType(Form1.TextBox40.Text, Integer)
        Form1.TS_Bar1.Value = 0
        Form1.TS_Bar1.Step = 1
        For i = 0 To CType(Form1.TextBox40.Text, Integer) - 1

            model_object = in_model.m_object_table.Item(i)
            lay = model_object.m_attributes.m_layer_index
            If lay = ind Then
                i_ind = i_ind + 1
                model_geometry = model_object.m_object
                object_3dm = OnObject.ConstCast(model_geometry)
                geometry_3dm = OnGeometry.ConstCast(object_3dm)
                mesh_3dm = OnMesh.ConstCast(geometry_3dm)


                If Not mesh_3dm Is Nothing Then

                    som = mesh_3dm.FaceCount
                    VetexCounter = mesh_3dm.VertexCount
                    TriangleCounter = mesh_3dm.TriangleCount
                    FaceCounter = mesh_3dm.FaceCount
                    TexCounter = mesh_3dm.m_T.Count


                    QuadCounter = mesh_3dm.QuadCount

                    i_v = i_v + VetexCounter
                    i_t = i_t + TriangleCounter
                    i_f = i_f + FaceCounter
                    i_tex = i_tex + TexCounter
                    i_q = i_q + QuadCounter

                    ' Each face becomes one Lsb_3dmind line: three indices for a triangle, four
                    ' for a quad, separated by " ; ". Indices are as stored in this mesh, with no
                    ' offset for the vertices of meshes listed earlier, while Lsb_3dm appends the
                    ' vertices of all meshes one after another.
                    For j = 0 To som - 1
                        tri = CType(mesh_3dm.m_F.Get(j), OnMeshFace)
                        If tri.IsTriangle() Then
                            t0 = tri.vi(0)
                            t1 = tri.vi(1)
                            t2 = tri.vi(2)
                            Form1.Lsb_3dmind.Items.Add(t0 & " ; " & t1 & " ; " & t2)
                        End If
                        If tri.IsQuad() Then
                            q0 = tri.vi(0)
                            q1 = tri.vi(1)
                            q2 = tri.vi(2)
                            q3 = tri.vi(3)
                            Form1.Lsb_3dmind.Items.Add(q0 & " ; " & q1 & " ; " & q2 & " ; " & q3)
                        End If

                    Next

                    ' Each vertex becomes one Lsb_3dm line with six decimals, so 1.5, 0, -2 gives
                    ' "1.500000 ; 0.000000 ; -2.000000". When the mesh has texture coordinates, S
                    ' and T from the entry with the same index follow in the same format.
                    For m = 0 To VetexCounter - 1
                        vt = mesh_3dm.m_V.Get(m)
                        x = vt.x
                        y = vt.y
                        z = vt.z
                        If mesh_3dm.HasTextureCoordinates Then
                            tx = mesh_3dm.m_T.Get(m)
                            S = tx.x
                            T = tx.y
                            Form1.Lsb_3dm.Items.Add(String.Format("{0:F6}", x) & " ; " & String.Format("{0:F6}", y) & " ; " & String.Format("{0:F6}", z) & " ; " & String.Format("{0:F6}", S) & " ; " & String.Format("{0:F6}", T))

                        Else
                            Form1.Lsb_3dm.Items.Add(String.Format("{0:F6}", x) & " ; " & String.Format("{0:F6}", y) & " ; " & String.Format("{0:F6}", z))

                        End If

                    Next
                End If
            End If
            ' The bar steps once per object, whether or not the object is on the layer, so it ends
            ' at its maximum.
            Form1.TS_Bar1.PerformStep()
        Next

        ' These are totals over all meshes on the layer (vertices, faces, triangles and quads),
        ' followed by the number of objects on the layer.
        Form1.TextBox43.Text = i_v.ToString
        Form1.TextBox44.Text = i_f.ToString
        Form1.TextBox45.Text = i_t.ToString
        Form1.TextBox46.Text = i_q.ToString
        Form1.TextBox47.Text = i_ind.ToString
    End Sub


End Module
