Imports System.Text

'Writes a small O file as o_Oreader reads it: header (&H20 = section table), data section at &H40,
'string table, symbol table, relocations (offset, type), section table. Part k sits alone in group
'"grpk", is named "prtk", has FSH name "tx0k", format 40 and the given strip; its vertex i is
'(100 * (i + 1) + 1000 * k, 10 * i, i + 1) with uv (i Mod 2, (i \ 2) Mod 2). Needs two parts or more.
'Strip entries are unsigned: -32768S names vertex 32768, and -1S is a restart marker, no vertex.
Module OFile
    Public Const Fmt As Integer = 40

    'Returns each part's vertex block offset in the file.
    Public Function Build(ByVal path As String, ByVal ParamArray strips()() As Short) As Integer()
        Dim n As Integer = strips.Length
        Dim ms As New MemoryStream
        Dim w As New BinaryWriter(ms)
        Dim rel As New List(Of Integer)
        Dim pos = Function() CInt(ms.Position)
        Dim patch = Sub(at As Integer, value As Integer)
                        Dim keep As Long = ms.Position
                        ms.Position = at
                        w.Write(value)
                        ms.Position = keep
                    End Sub
        Dim text = Function(s As String) As Integer
                       Dim start As Integer = pos()
                       w.Write(Encoding.ASCII.GetBytes(s.PadRight(8, Chr(0))))
                       Return start
                   End Function
        'header slots 0, 4, 8, 12, 16, 24, 28; group count, block count, variations
        For Each v In {0, 0, 0, 0, 0, n, 0, 0, 1, 1}
            w.Write(v)
        Next
        Dim B(n - 1), Rec(n - 1), Vtx(n - 1), nv(n - 1) As Integer
        For k = 0 To n - 1
            B(k) = pos()
            nv(k) = strips(k).Where(Function(s) s <> -1S).Max(Function(s) s And &HFFFF) + 1
            For Each x In {Fmt, 0, -1, -1, 0, nv(k), 0, strips(k).Length, 0}
                w.Write(x)
            Next
        Next
        Dim names = Enumerable.Range(0, n).Select(Function(k) text("prt" & k)).ToArray()
        For k = 0 To n - 1
            Dim a As Integer = pos()
            w.Write(B(k))
            w.Write(names(k)) : w.Write(0) : w.Write(0)
            Rec(k) = pos()
            w.Write(a) : w.Write(0) : w.Write(Rec(k) + 12)
            w.Write(strips(k).Length) : w.Write(nv(k)) : w.Write(strips(k).Length - 2)
        Next
        For k = 0 To n - 1
            Vtx(k) = pos()
            For i = 0 To nv(k) - 1
                For Each f As Single In {100 * (i + 1) + 1000 * k, 10 * i, i + 1, 0, 0, 0, 1, 0, i Mod 2, (i \ 2) Mod 2}
                    w.Write(f)
                Next
            Next
            w.Write(1)
            Dim ind As Integer = pos()
            For Each s In strips(k)
                w.Write(s)
            Next
            If strips(k).Length Mod 2 = 1 Then w.Write(0S)
            w.Write(1) : w.Write(0)
            patch(B(k) + 16, Vtx(k)) : patch(B(k) + 24, Vtx(k)) : patch(B(k) + 32, ind)
        Next
        Dim t0 As Integer = pos()
        w.Write(n)
        For k = 0 To n - 1
            w.Write(1) : w.Write(Rec(k))
        Next
        Dim gn As Integer = pos()
        For k = 0 To n - 1
            w.Write(0)
        Next
        For k = 0 To n - 1
            patch(gn + 4 * k, text("grp" & k))
        Next
        Dim bt As Integer = pos()
        For Each x In {t0, 0, 0, Vtx(n - 1)}
            w.Write(x)
        Next
        Dim fsh As Integer = pos()
        For k = 0 To n - 1
            For Each x In {0, 1, 0, 0}
                w.Write(x)
            Next
        Next
        w.Write(0)
        For k = 0 To n - 1
            patch(fsh + 16 * k, text("tx0" & k))
        Next
        Dim fname As Integer = text("test.o")
        Dim slots = {0, 4, 8, 12, 16, 24, 28}
        Dim targets = {t0, fsh, fsh, t0, fname, gn, bt}
        For j = 0 To 6
            patch(slots(j), targets(j))
            rel.AddRange({slots(j), 258})
        Next
        For k = 0 To n - 1
            rel.AddRange({fsh + 16 * k + 8, (k + 2) << 8 Or 2, fsh + 16 * k, 258})
        Next
        rel.AddRange({bt, 258, bt + 12, 258})
        For k = 0 To n - 1
            rel.AddRange({gn + 4 * k, 258})
        Next
        For k = 0 To n - 1
            rel.AddRange({t0 + 8 + 8 * k, 258})
        Next
        For k = n - 1 To 0 Step -1
            rel.AddRange({B(k) + 32, 258, B(k) + 24, 258, Rec(k) + 4, (k + 2) << 8 Or 2, B(k) + 16, 258})
        Next
        Dim data As Byte() = ms.ToArray()
        'sections after the data: strtab, symtab (16-byte symbols), relocations, then the section table
        Dim strtab As String = Chr(0) & "data" & Chr(0)
        Dim sym As New List(Of Integer)({0, 0, 0, 0, 1, 0, 0, 0})
        For k = 0 To n - 1
            sym.AddRange({strtab.Length, fsh + 16 * k, 16, 0})
            strtab &= "fsh" & k & Chr(0)
        Next
        Dim oStr As Integer = &H40 + data.Length
        Dim oSym As Integer = oStr + strtab.Length
        Dim oRel As Integer = oSym + sym.Count * 4
        Dim oSh As Integer = oRel + rel.Count * 4
        Using f As New BinaryWriter(File.Create(path))
            f.Write(New Byte(&H1F) {})
            f.Write(oSh)
            f.Write(New Byte(&H1B) {})
            f.Write(data)
            f.Write(Encoding.ASCII.GetBytes(strtab))
            For Each x In sym.Concat(rel)
                f.Write(x)
            Next
            Dim sh = {0, 0, &H40, data.Length, oStr, 0, oStr, strtab.Length, oSym, sym.Count * 4, oRel, rel.Count * 4}
            For j = 0 To sh.Length - 1 Step 2
                f.Write(New Byte(15) {})
                f.Write(sh(j))
                f.Write(sh(j + 1))
                f.Write(New Byte(15) {})
            Next
        End Using
        Return Vtx.Select(Function(x) x + &H40).ToArray()
    End Function

End Module
