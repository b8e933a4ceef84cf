Option Strict Off
Option Explicit On

Partial Public Class dsProjekat
    Inherits Global.System.Data.DataSet
    
    Partial Public Class UVDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property maxSVColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmaxSV
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property minSVColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnminSV
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property stepSVColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstepSV
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property maxSUmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmaxSUm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property stepSVmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstepSVm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property minSVmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnminSVm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property maxSVmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmaxSVm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property stepSUmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstepSUm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property minSUmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnminSUm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TransparencyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTransparency
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property pripadaSceniColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpripadaSceni
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property xRotColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnxRot
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property yRotColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnyRot
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property zRotColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnzRot
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As UVRow
            Get
                Return CType(Me.Rows(index),UVRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event UVRowChanging As UVRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event UVRowChanged As UVRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event UVRowDeleting As UVRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event UVRowDeleted As UVRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddUVRow(ByVal row As UVRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddUVRow(ByVal Name As String, ByVal UDensity As Integer, ByVal VDensity As Integer, ByVal UMax As Single, ByVal UMin As Single, ByVal VMax As Single, ByVal VMin As Single, ByVal XFun As String, ByVal YFun As String, ByVal ZFun As String, ByVal XScale As Single, ByVal YScale As Single, ByVal ZScale As Single, ByVal LineColor As String, ByVal FieldColor1 As String, ByVal FieldColor2 As String, ByVal XPos As Single, ByVal YPos As Single, ByVal ZPos As Single, ByVal maxSU As Single, ByVal minSU As Single, ByVal stepSU As Single, ByVal maxSV As Single, ByVal minSV As Single, ByVal stepSV As Single, ByVal maxSUm As Single, ByVal stepSVm As Single, ByVal minSVm As Single, ByVal maxSVm As Single, ByVal stepSUm As Single, ByVal minSUm As Single, ByVal Transparency As Byte, ByVal parentscenaRowByscena_UV As scenaRow, ByVal xRot As Single, ByVal yRot As Single, ByVal zRot As Single) As UVRow
            Dim rowUVRow As UVRow = CType(Me.NewRow,UVRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, Name, UDensity, VDensity, UMax, UMin, VMax, VMin, XFun, YFun, ZFun, XScale, YScale, ZScale, LineColor, FieldColor1, FieldColor2, XPos, YPos, ZPos, maxSU, minSU, stepSU, maxSV, minSV, stepSV, maxSUm, stepSVm, minSVm, maxSVm, stepSUm, minSUm, Transparency, Nothing, xRot, yRot, zRot}
            If (Not (parentscenaRowByscena_UV) Is Nothing) Then
                columnValuesArray(33) = parentscenaRowByscena_UV(0)
            End If
            rowUVRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowUVRow)
            Return rowUVRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindByjb(ByVal jb As Integer) As UVRow
            Return CType(Me.Rows.Find(New Object() {jb}),UVRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As UVDataTable = CType(MyBase.Clone,UVDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New UVDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnjb = MyBase.Columns("jb")
            Me.columnName = MyBase.Columns("Name")
            Me.columnUDensity = MyBase.Columns("UDensity")
            Me.columnVDensity = MyBase.Columns("VDensity")
            Me.columnUMax = MyBase.Columns("UMax")
            Me.columnUMin = MyBase.Columns("UMin")
            Me.columnVMax = MyBase.Columns("VMax")
            Me.columnVMin = MyBase.Columns("VMin")
            Me.columnXFun = MyBase.Columns("XFun")
            Me.columnYFun = MyBase.Columns("YFun")
            Me.columnZFun = MyBase.Columns("ZFun")
            Me.columnXScale = MyBase.Columns("XScale")
            Me.columnYScale = MyBase.Columns("YScale")
            Me.columnZScale = MyBase.Columns("ZScale")
            Me.columnLineColor = MyBase.Columns("LineColor")
            Me.columnFieldColor1 = MyBase.Columns("FieldColor1")
            Me.columnFieldColor2 = MyBase.Columns("FieldColor2")
            Me.columnXPos = MyBase.Columns("XPos")
            Me.columnYPos = MyBase.Columns("YPos")
            Me.columnZPos = MyBase.Columns("ZPos")
            Me.columnmaxSU = MyBase.Columns("maxSU")
            Me.columnminSU = MyBase.Columns("minSU")
            Me.columnstepSU = MyBase.Columns("stepSU")
            Me.columnmaxSV = MyBase.Columns("maxSV")
            Me.columnminSV = MyBase.Columns("minSV")
            Me.columnstepSV = MyBase.Columns("stepSV")
            Me.columnmaxSUm = MyBase.Columns("maxSUm")
            Me.columnstepSVm = MyBase.Columns("stepSVm")
            Me.columnminSVm = MyBase.Columns("minSVm")
            Me.columnmaxSVm = MyBase.Columns("maxSVm")
            Me.columnstepSUm = MyBase.Columns("stepSUm")
            Me.columnminSUm = MyBase.Columns("minSUm")
            Me.columnTransparency = MyBase.Columns("Transparency")
            Me.columnpripadaSceni = MyBase.Columns("pripadaSceni")
            Me.columnxRot = MyBase.Columns("xRot")
            Me.columnyRot = MyBase.Columns("yRot")
            Me.columnzRot = MyBase.Columns("zRot")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnjb = New Global.System.Data.DataColumn("jb", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnjb)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnUDensity = New Global.System.Data.DataColumn("UDensity", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUDensity)
            Me.columnVDensity = New Global.System.Data.DataColumn("VDensity", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVDensity)
            Me.columnUMax = New Global.System.Data.DataColumn("UMax", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUMax)
            Me.columnUMin = New Global.System.Data.DataColumn("UMin", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUMin)
            Me.columnVMax = New Global.System.Data.DataColumn("VMax", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVMax)
            Me.columnVMin = New Global.System.Data.DataColumn("VMin", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVMin)
            Me.columnXFun = New Global.System.Data.DataColumn("XFun", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnXFun)
            Me.columnYFun = New Global.System.Data.DataColumn("YFun", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnYFun)
            Me.columnZFun = New Global.System.Data.DataColumn("ZFun", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZFun)
            Me.columnXScale = New Global.System.Data.DataColumn("XScale", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnXScale)
            Me.columnYScale = New Global.System.Data.DataColumn("YScale", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnYScale)
            Me.columnZScale = New Global.System.Data.DataColumn("ZScale", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZScale)
            Me.columnLineColor = New Global.System.Data.DataColumn("LineColor", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLineColor)
            Me.columnFieldColor1 = New Global.System.Data.DataColumn("FieldColor1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldColor1)
            Me.columnFieldColor2 = New Global.System.Data.DataColumn("FieldColor2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldColor2)
            Me.columnXPos = New Global.System.Data.DataColumn("XPos", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnXPos)
            Me.columnYPos = New Global.System.Data.DataColumn("YPos", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnYPos)
            Me.columnZPos = New Global.System.Data.DataColumn("ZPos", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZPos)
            Me.columnmaxSU = New Global.System.Data.DataColumn("maxSU", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxSU)
            Me.columnminSU = New Global.System.Data.DataColumn("minSU", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnminSU)
            Me.columnstepSU = New Global.System.Data.DataColumn("stepSU", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstepSU)
            Me.columnmaxSV = New Global.System.Data.DataColumn("maxSV", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxSV)
            Me.columnminSV = New Global.System.Data.DataColumn("minSV", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnminSV)
            Me.columnstepSV = New Global.System.Data.DataColumn("stepSV", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstepSV)
            Me.columnmaxSUm = New Global.System.Data.DataColumn("maxSUm", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxSUm)
            Me.columnstepSVm = New Global.System.Data.DataColumn("stepSVm", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstepSVm)
            Me.columnminSVm = New Global.System.Data.DataColumn("minSVm", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnminSVm)
            Me.columnmaxSVm = New Global.System.Data.DataColumn("maxSVm", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxSVm)
            Me.columnstepSUm = New Global.System.Data.DataColumn("stepSUm", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstepSUm)
            Me.columnminSUm = New Global.System.Data.DataColumn("minSUm", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnminSUm)
            Me.columnTransparency = New Global.System.Data.DataColumn("Transparency", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransparency)
            Me.columnpripadaSceni = New Global.System.Data.DataColumn("pripadaSceni", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpripadaSceni)
            Me.columnxRot = New Global.System.Data.DataColumn("xRot", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnxRot)
            Me.columnyRot = New Global.System.Data.DataColumn("yRot", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnyRot)
            Me.columnzRot = New Global.System.Data.DataColumn("zRot", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnzRot)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnjb}, true))
            Me.columnjb.AutoIncrement =true
            Me.columnjb.AllowDBNull = false
            Me.columnjb.Unique = true
            Me.columnName.DefaultValue = CType("UV1",String)
            Me.columnUDensity.Caption = "U Density"
            Me.columnUDensity.DefaultValue = CType(10,Integer)
            Me.columnVDensity.Caption = "V Density"
            Me.columnVDensity.DefaultValue = CType(10,Integer)
            Me.columnUMax.Caption = "U Max"
            Me.columnUMax.DefaultValue = CType(10,Single)
            Me.columnUMin.Caption = "U Min"
            Me.columnUMin.DefaultValue = CType(-10,Single)
            Me.columnVMax.Caption = "V Max"
            Me.columnVMax.DefaultValue = CType(10,Single)
            Me.columnVMin.Caption = "V Min"
            Me.columnVMin.DefaultValue = CType(-10,Single)
            Me.columnXFun.Caption = "X Fun"
            Me.columnXFun.DefaultValue = CType("u",String)
            Me.columnYFun.Caption = "Y Fun"
            Me.columnYFun.DefaultValue = CType("v",String)
            Me.columnZFun.Caption = "Z Fun"
            Me.columnZFun.DefaultValue = CType("0",String)
            Me.columnXScale.DefaultValue = CType(1,Single)
            Me.columnYScale.DefaultValue = CType(1,Single)
            Me.columnZScale.DefaultValue = CType(1,Single)
            Me.columnLineColor.DefaultValue = CType("-1",String)
            Me.columnFieldColor1.DefaultValue = CType("-1",String)
            Me.columnFieldColor2.DefaultValue = CType("-1",String)
            Me.columnXPos.DefaultValue = CType(0,Single)
            Me.columnYPos.DefaultValue = CType(0,Single)
            Me.columnZPos.DefaultValue = CType(0,Single)
            Me.columnmaxSU.DefaultValue = CType(10,Single)
            Me.columnminSU.DefaultValue = CType(-10,Single)
            Me.columnstepSU.DefaultValue = CType(1,Single)
            Me.columnmaxSV.DefaultValue = CType(10,Single)
            Me.columnminSV.DefaultValue = CType(-10,Single)
            Me.columnstepSV.DefaultValue = CType(1,Single)
            Me.columnmaxSUm.Caption = "maxSU"
            Me.columnmaxSUm.DefaultValue = CType(10,Single)
            Me.columnstepSVm.Caption = "stepSV"
            Me.columnstepSVm.DefaultValue = CType(1,Single)
            Me.columnminSVm.Caption = "minSV"
            Me.columnminSVm.DefaultValue = CType(-10,Single)
            Me.columnmaxSVm.Caption = "maxSV"
            Me.columnmaxSVm.DefaultValue = CType(10,Single)
            Me.columnstepSUm.Caption = "stepSU"
            Me.columnstepSUm.DefaultValue = CType(1,Single)
            Me.columnminSUm.Caption = "minSU"
            Me.columnminSUm.DefaultValue = CType(-10,Single)
            Me.columnTransparency.DefaultValue = CType(255,Byte)
            Me.columnxRot.DefaultValue = CType(0,Single)
            Me.columnyRot.DefaultValue = CType(0,Single)
            Me.columnzRot.DefaultValue = CType(0,Single)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewUVRow() As UVRow
            Return CType(Me.NewRow,UVRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New UVRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(UVRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.UVRowChangedEvent) Is Nothing) Then
                RaiseEvent UVRowChanged(Me, New UVRowChangeEvent(CType(e.Row,UVRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.UVRowChangingEvent) Is Nothing) Then
                RaiseEvent UVRowChanging(Me, New UVRowChangeEvent(CType(e.Row,UVRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.UVRowDeletedEvent) Is Nothing) Then
                RaiseEvent UVRowDeleted(Me, New UVRowChangeEvent(CType(e.Row,UVRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.UVRowDeletingEvent) Is Nothing) Then
                RaiseEvent UVRowDeleting(Me, New UVRowChangeEvent(CType(e.Row,UVRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveUVRow(ByVal row As UVRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsProjekat = New dsProjekat()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "UVDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class LightsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnjb As Global.System.Data.DataColumn
        
        Private columnName As Global.System.Data.DataColumn
        
        Private columnPosition As Global.System.Data.DataColumn
        
        Private columnDirection As Global.System.Data.DataColumn
        
        Private columnType As Global.System.Data.DataColumn
        
        Private columnAmbient As Global.System.Data.DataColumn
        
        Private columnDiffuse As Global.System.Data.DataColumn
        
        Private columnSpecular As Global.System.Data.DataColumn
        
        Private columnEnabled As Global.System.Data.DataColumn
        
        Private columnpripadaSceni As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Lights"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event LightsRowChanging As LightsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event LightsRowChanged As LightsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event LightsRowDeleting As LightsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event LightsRowDeleted As LightsRowChangeEventHandler
        
    End Class
    
End Class
