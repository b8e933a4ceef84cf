Option Strict Off
Option Explicit On

Partial Public Class dsF3D
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class UDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnjb As Global.System.Data.DataColumn
        
        Private columnName As Global.System.Data.DataColumn
        
        Private columnUDensity As Global.System.Data.DataColumn
        
        Private columnUMax As Global.System.Data.DataColumn
        
        Private columnUMin As Global.System.Data.DataColumn
        
        Private columnXFun As Global.System.Data.DataColumn
        
        Private columnYFun As Global.System.Data.DataColumn
        
        Private columnZFun As Global.System.Data.DataColumn
        
        Private columnXScale As Global.System.Data.DataColumn
        
        Private columnYScale As Global.System.Data.DataColumn
        
        Private columnZScale As Global.System.Data.DataColumn
        
        Private columnLineColor As Global.System.Data.DataColumn
        
        Private columnXPos As Global.System.Data.DataColumn
        
        Private columnYPos As Global.System.Data.DataColumn
        
        Private columnZPos As Global.System.Data.DataColumn
        
        Private columnmaxSU As Global.System.Data.DataColumn
        
        Private columnminSU As Global.System.Data.DataColumn
        
        Private columnstepSU As Global.System.Data.DataColumn
        
        Private columnmaxSUm As Global.System.Data.DataColumn
        
        Private columnstepSUm As Global.System.Data.DataColumn
        
        Private columnminSUm As Global.System.Data.DataColumn
        
        Private columnTransparency As Global.System.Data.DataColumn
        
        Private columnpripadaSceni As Global.System.Data.DataColumn
        
        Private columnpColor As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "U"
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property jbColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnjb
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property UDensityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUDensity
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property UMaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUMax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property UMinColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUMin
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property XFunColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnXFun
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property YFunColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnYFun
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ZFunColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZFun
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property XScaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnXScale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property YScaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnYScale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ZScaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZScale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property LineColorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLineColor
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property XPosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnXPos
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property YPosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnYPos
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ZPosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZPos
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property maxSUColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmaxSU
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property minSUColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnminSU
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property stepSUColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstepSU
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
        Public ReadOnly Property pColorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpColor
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As URow
            Get
                Return CType(Me.Rows(index),URow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event URowChanging As URowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event URowChanged As URowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event URowDeleting As URowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event URowDeleted As URowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddURow(ByVal row As URow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddURow(ByVal Name As String, ByVal UDensity As Integer, ByVal UMax As Single, ByVal UMin As Single, ByVal XFun As String, ByVal YFun As String, ByVal ZFun As String, ByVal XScale As Single, ByVal YScale As Single, ByVal ZScale As Single, ByVal LineColor As String, ByVal XPos As Single, ByVal YPos As Single, ByVal ZPos As Single, ByVal maxSU As Single, ByVal minSU As Single, ByVal stepSU As Single, ByVal maxSUm As Single, ByVal stepSUm As Single, ByVal minSUm As Single, ByVal Transparency As Byte, ByVal parentscenaRowByscena_U As scenaRow, ByVal pColor As String) As URow
            Dim rowURow As URow = CType(Me.NewRow,URow)
            Dim columnValuesArray() As Object =  New Object() {Nothing, Name, UDensity, UMax, UMin, XFun, YFun, ZFun, XScale, YScale, ZScale, LineColor, XPos, YPos, ZPos, maxSU, minSU, stepSU, maxSUm, stepSUm, minSUm, Transparency, Nothing, pColor}
            If (Not (parentscenaRowByscena_U) Is Nothing) Then
                columnValuesArray(22) = parentscenaRowByscena_U(0)
            End If
            rowURow.ItemArray = columnValuesArray
            Me.Rows.Add(rowURow)
            Return rowURow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindByjb(ByVal jb As Integer) As URow
            Return CType(Me.Rows.Find(New Object() {jb}),URow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As UDataTable = CType(MyBase.Clone,UDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New UDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnjb = MyBase.Columns("jb")
            Me.columnName = MyBase.Columns("Name")
            Me.columnUDensity = MyBase.Columns("UDensity")
            Me.columnUMax = MyBase.Columns("UMax")
            Me.columnUMin = MyBase.Columns("UMin")
            Me.columnXFun = MyBase.Columns("XFun")
            Me.columnYFun = MyBase.Columns("YFun")
            Me.columnZFun = MyBase.Columns("ZFun")
            Me.columnXScale = MyBase.Columns("XScale")
            Me.columnYScale = MyBase.Columns("YScale")
            Me.columnZScale = MyBase.Columns("ZScale")
            Me.columnLineColor = MyBase.Columns("LineColor")
            Me.columnXPos = MyBase.Columns("XPos")
            Me.columnYPos = MyBase.Columns("YPos")
            Me.columnZPos = MyBase.Columns("ZPos")
            Me.columnmaxSU = MyBase.Columns("maxSU")
            Me.columnminSU = MyBase.Columns("minSU")
            Me.columnstepSU = MyBase.Columns("stepSU")
            Me.columnmaxSUm = MyBase.Columns("maxSUm")
            Me.columnstepSUm = MyBase.Columns("stepSUm")
            Me.columnminSUm = MyBase.Columns("minSUm")
            Me.columnTransparency = MyBase.Columns("Transparency")
            Me.columnpripadaSceni = MyBase.Columns("pripadaSceni")
            Me.columnpColor = MyBase.Columns("pColor")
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
            Me.columnUMax = New Global.System.Data.DataColumn("UMax", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUMax)
            Me.columnUMin = New Global.System.Data.DataColumn("UMin", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUMin)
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
            Me.columnmaxSUm = New Global.System.Data.DataColumn("maxSUm", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxSUm)
            Me.columnstepSUm = New Global.System.Data.DataColumn("stepSUm", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstepSUm)
            Me.columnminSUm = New Global.System.Data.DataColumn("minSUm", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnminSUm)
            Me.columnTransparency = New Global.System.Data.DataColumn("Transparency", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransparency)
            Me.columnpripadaSceni = New Global.System.Data.DataColumn("pripadaSceni", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpripadaSceni)
            Me.columnpColor = New Global.System.Data.DataColumn("pColor", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpColor)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnjb}, true))
            Me.columnjb.AutoIncrement = true
            Me.columnjb.AllowDBNull = false
            Me.columnjb.Unique = true
            Me.columnName.DefaultValue = CType("UV1",String)
            Me.columnUDensity.Caption = "U Density"
            Me.columnUDensity.DefaultValue = CType(10,Integer)
            Me.columnUMax.Caption = "U Max"
            Me.columnUMax.DefaultValue = CType(10,Single)
            Me.columnUMin.Caption = "U Min"
            Me.columnUMin.DefaultValue = CType(-10,Single)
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
            Me.columnXPos.DefaultValue = CType(0,Single)
            Me.columnYPos.DefaultValue = CType(0,Single)
            Me.columnZPos.DefaultValue = CType(0,Single)
            Me.columnmaxSU.DefaultValue = CType(10,Single)
            Me.columnminSU.DefaultValue = CType(-10,Single)
            Me.columnstepSU.DefaultValue = CType(1,Single)
            Me.columnmaxSUm.Caption = "maxSU"
            Me.columnmaxSUm.DefaultValue = CType(10,Single)
            Me.columnstepSUm.Caption = "stepSU"
            Me.columnstepSUm.DefaultValue = CType(1,Single)
            Me.columnminSUm.Caption = "minSU"
            Me.columnminSUm.DefaultValue = CType(-10,Single)
            Me.columnTransparency.DefaultValue = CType(255,Byte)
            Me.columnpColor.DefaultValue = CType("-1",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewURow() As URow
            Return CType(Me.NewRow,URow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New URow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(URow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.URowChangedEvent) Is Nothing) Then
                RaiseEvent URowChanged(Me, New URowChangeEvent(CType(e.Row,URow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.URowChangingEvent) Is Nothing) Then
                RaiseEvent URowChanging(Me, New URowChangeEvent(CType(e.Row,URow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.URowDeletedEvent) Is Nothing) Then
                RaiseEvent URowDeleted(Me, New URowChangeEvent(CType(e.Row,URow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.URowDeletingEvent) Is Nothing) Then
                RaiseEvent URowDeleting(Me, New URowChangeEvent(CType(e.Row,URow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveURow(ByVal row As URow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsF3D = New dsF3D()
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
            attribute2.FixedValue = "UDataTable"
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
    Partial Public Class FramesDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnjb As Global.System.Data.DataColumn
        
        Private columncz As Global.System.Data.DataColumn
        
        Private columncy As Global.System.Data.DataColumn
        
        Private columncx As Global.System.Data.DataColumn
        
        Private columnaz As Global.System.Data.DataColumn
        
        Private columnay As Global.System.Data.DataColumn
        
        Private columnax As Global.System.Data.DataColumn
        
        Private columnpripadaSceni As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event FramesRowChanging As FramesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event FramesRowChanged As FramesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event FramesRowDeleting As FramesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event FramesRowDeleted As FramesRowChangeEventHandler
        
    End Class
    
End Class
