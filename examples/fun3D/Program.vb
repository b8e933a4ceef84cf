' Builds a small fun3D scene, saves it as XML (to the path given, or a temp file), reads it back and prints it.
Module Program
    Sub Main(args As String())
        ' The first argument, if given, is the output path; otherwise the file goes into the temp
        ' folder.
        Dim path = If(args.Length > 0, args(0), IO.Path.Combine(IO.Path.GetTempPath(), "fun3D-example.xml"))
        Dim ds As New dsF3D()
        ' Each row is created with New…Row, filled, and then added. Child rows get their parent
        ' row (scenaRow, UVRow) before they are added.
        Dim s = ds.scena.NewscenaRow() : s.Name = "Saddle and circle" : ds.scena.AddscenaRow(s)
        Dim uv = ds.UV.NewUVRow() : uv.Name = "saddle" : uv.ZFun = "a*(u*u-v*v)" : uv.scenaRow = s : ds.UV.AddUVRow(uv)
        Dim p = ds.parametri.NewparametriRow() : p.Name = "a" : p.Value = 0.1F : p.UVRow = uv : ds.parametri.AddparametriRow(p)
        ' The typed Add overload takes column values in order: name, function, parent UV row, and
        ' Nothing for the last column.
        ds.dynParametri.AdddynParametriRow("b", "sin(t)", uv, Nothing)
        Dim u = ds.U.NewURow() : u.Name = "circle" : u.XFun = "cos(u)" : u.YFun = "sin(u)" : u.scenaRow = s : ds.U.AddURow(u)
        Dim l = ds.Lights.NewLightsRow() : l.Name = "sun" : l.Type = 1 : l.Enabled = True : l.scenaRow = s : ds.Lights.AddLightsRow(l)
        For i = 0 To 2
            ' Three frames with cz = -20, -15 and -10.
            Dim f = ds.Frames.NewFramesRow() : f.cz = -20 + 5 * i : f.scenaRow = s : ds.Frames.AddFramesRow(f)
        Next
        Dim ca = ds.CA.NewCARow() : ca.nivoa = 2 : ca.scenaRow = s : ds.CA.AddCARow(ca)
        ' Two matrix rows, holding values 1 and 0, belong to the CA row.
        ds.Matrix.AddMatrixRow(ca, 1) : ds.Matrix.AddMatrixRow(ca, 0)
        ds.FileInfo.AddFileInfoRow("1.0", "example scene")
        ds.WriteXml(path)

        ' A fresh dataset ensures that the printed data comes only from the XML file.
        Dim r As New dsF3D()
        r.ReadXml(path)
        Console.WriteLine("Read {0} (file version {1}: {2})", path, r.FileInfo(0).FileVersion, r.FileInfo(0).Changes)
        For Each sc As dsF3D.scenaRow In r.scena
            Console.WriteLine("Scene '{0}'", sc.Name)
            ' GetUVRows and the similar calls follow the relations to this scene's child rows.
            For Each x In sc.GetUVRows() : Console.WriteLine("  UV surface {0}: z = {1}", x.Name, x.ZFun) : Next
            For Each x In sc.GetURows() : Console.WriteLine("  U curve {0}: x = {1}, y = {2}", x.Name, x.XFun, x.YFun) : Next
            For Each x In sc.GetLightsRows() : Console.WriteLine("  light {0}: type {1}, enabled {2}", x.Name, x.Type, x.Enabled) : Next
            Console.WriteLine("  frames cz: {0}", String.Join(", ", sc.GetFramesRows().Select(Function(x) x.cz)))
            For Each x In sc.GetCARows() : Console.WriteLine("  CA with {0} levels, matrix {1}", x.nivoa, String.Join(" ", x.GetMatrixRows().Select(Function(m) m.value))) : Next
        Next
        For Each x As dsF3D.parametriRow In r.parametri : Console.WriteLine("  parameter {0} = {1} of {2}", x.Name, x.Value, x.UVRow.Name) : Next
        For Each x As dsF3D.dynParametriRow In r.dynParametri : Console.WriteLine("  dynamic parameter {0} = {1} of {2}", x.Name, x.funkcija, x.UVRow.Name) : Next
    End Sub
End Module
