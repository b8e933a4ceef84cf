Partial Public Class dsF3D
    Inherits Global.System.Data.DataSet
    
    Partial Public Class CADataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnjb As Global.System.Data.DataColumn
        
        Private columnpripadaSceni As Global.System.Data.DataColumn
        
        Private columnnivoa As Global.System.Data.DataColumn
        
        Private columnyPolja As Global.System.Data.DataColumn
        
        Private columnxPolja As Global.System.Data.DataColumn
        
        Private columnbojaKocke As Global.System.Data.DataColumn
        
        Private columnbojaLinije As Global.System.Data.DataColumn
        
        Private columnxRot As Global.System.Data.DataColumn
        
        Private columnyRot As Global.System.Data.DataColumn
        
        Private columnzRot As Global.System.Data.DataColumn
        
        Private columnw As Global.System.Data.DataColumn
        
        Private columnh As Global.System.Data.DataColumn
        
        Private columnl As Global.System.Data.DataColumn
        
        Private columnspace As Global.System.Data.DataColumn
        
        Private columnxPos As Global.System.Data.DataColumn
        
        Private columnyPos As Global.System.Data.DataColumn
        
        Private columnzPos As Global.System.Data.DataColumn
        
        Private columnminC As Global.System.Data.DataColumn
        
        Private columnmaxC As Global.System.Data.DataColumn
        
        Private columnturnOnC As Global.System.Data.DataColumn
        
        Private columnstyle As Global.System.Data.DataColumn
        
        Private columnrule As Global.System.Data.DataColumn
        
        Private columntransparency As Global.System.Data.DataColumn
        
        Private columnname As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event CARowDeleting As CARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event CARowDeleted As CARowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Overloads Sub AddCARow(ByVal row As CARow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Overloads Function AddCARow( _
                    ByVal parentscenaRowByscena_CA As scenaRow,  _
                    ByVal nivoa As Integer,  _
                    ByVal yPolja As Integer,  _
                    ByVal xPolja As Integer,  _
                    ByVal bojaKocke As Integer,  _
                    ByVal bojaLinije As Integer,  _
                    ByVal xRot As Single,  _
                    ByVal yRot As Single,  _
                    ByVal zRot As Single,  _
                    ByVal w As Single,  _
                    ByVal h As Single,  _
                    ByVal l As Single,  _
                    ByVal space As Single,  _
                    ByVal xPos As Single,  _
                    ByVal yPos As Single,  _
                    ByVal zPos As Single,  _
                    ByVal minC As Byte,  _
                    ByVal maxC As Byte,  _
                    ByVal turnOnC As Byte,  _
                    ByVal style As Byte,  _
                    ByVal rule As Byte,  _
                    ByVal transparency As String,  _
                    ByVal name As String) As CARow
            Dim rowCARow As CARow = CType(Me.NewRow,CARow)
            Dim columnValuesArray() As Object = New Object() {Nothing, Nothing, nivoa, yPolja, xPolja, bojaKocke, bojaLinije, xRot, yRot, zRot, w, h, l, space, xPos, yPos, zPos, minC, maxC, turnOnC, style, rule, transparency, name}
            If (Not (parentscenaRowByscena_CA) Is Nothing) Then
                columnValuesArray(1) = parentscenaRowByscena_CA(0)
            End If
            rowCARow.ItemArray = columnValuesArray
            Me.Rows.Add(rowCARow)
            Return rowCARow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Function FindByjb(ByVal jb As Integer) As CARow
            Return CType(Me.Rows.Find(New Object() {jb}),CARow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As CADataTable = CType(MyBase.Clone,CADataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New CADataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Friend Sub InitVars()
            Me.columnjb = MyBase.Columns("jb")
            Me.columnpripadaSceni = MyBase.Columns("pripadaSceni")
            Me.columnnivoa = MyBase.Columns("nivoa")
            Me.columnyPolja = MyBase.Columns("yPolja")
            Me.columnxPolja = MyBase.Columns("xPolja")
            Me.columnbojaKocke = MyBase.Columns("bojaKocke")
            Me.columnbojaLinije = MyBase.Columns("bojaLinije")
            Me.columnxRot = MyBase.Columns("xRot")
            Me.columnyRot = MyBase.Columns("yRot")
            Me.columnzRot = MyBase.Columns("zRot")
            Me.columnw = MyBase.Columns("w")
            Me.columnh = MyBase.Columns("h")
            Me.columnl = MyBase.Columns("l")
            Me.columnspace = MyBase.Columns("space")
            Me.columnxPos = MyBase.Columns("xPos")
            Me.columnyPos = MyBase.Columns("yPos")
            Me.columnzPos = MyBase.Columns("zPos")
            Me.columnminC = MyBase.Columns("minC")
            Me.columnmaxC = MyBase.Columns("maxC")
            Me.columnturnOnC = MyBase.Columns("turnOnC")
            Me.columnstyle = MyBase.Columns("style")
            Me.columnrule = MyBase.Columns("rule")
            Me.columntransparency = MyBase.Columns("transparency")
            Me.columnname = MyBase.Columns("name")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Private Sub InitClass()
            Me.columnjb = New Global.System.Data.DataColumn("jb", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnjb)
            Me.columnpripadaSceni = New Global.System.Data.DataColumn("pripadaSceni", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpripadaSceni)
            Me.columnnivoa = New Global.System.Data.DataColumn("nivoa", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnivoa)
            Me.columnyPolja = New Global.System.Data.DataColumn("yPolja", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnyPolja)
            Me.columnxPolja = New Global.System.Data.DataColumn("xPolja", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnxPolja)
            Me.columnbojaKocke = New Global.System.Data.DataColumn("bojaKocke", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbojaKocke)
            Me.columnbojaLinije = New Global.System.Data.DataColumn("bojaLinije", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbojaLinije)
            Me.columnxRot = New Global.System.Data.DataColumn("xRot", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnxRot)
            Me.columnyRot = New Global.System.Data.DataColumn("yRot", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnyRot)
            Me.columnzRot = New Global.System.Data.DataColumn("zRot", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnzRot)
            Me.columnw = New Global.System.Data.DataColumn("w", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnw)
            Me.columnh = New Global.System.Data.DataColumn("h", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnh)
            Me.columnl = New Global.System.Data.DataColumn("l", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnl)
            Me.columnspace = New Global.System.Data.DataColumn("space", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnspace)
            Me.columnxPos = New Global.System.Data.DataColumn("xPos", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnxPos)
            Me.columnyPos = New Global.System.Data.DataColumn("yPos", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnyPos)
            Me.columnzPos = New Global.System.Data.DataColumn("zPos", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnzPos)
            Me.columnminC = New Global.System.Data.DataColumn("minC", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnminC)
            Me.columnmaxC = New Global.System.Data.DataColumn("maxC", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxC)
            Me.columnturnOnC = New Global.System.Data.DataColumn("turnOnC", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnturnOnC)
            Me.columnstyle = New Global.System.Data.DataColumn("style", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstyle)
            Me.columnrule = New Global.System.Data.DataColumn("rule", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnrule)
            Me.columntransparency = New Global.System.Data.DataColumn("transparency", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntransparency)
            Me.columnname = New Global.System.Data.DataColumn("name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnname)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnjb}, true))
            Me.columnjb.AutoIncrement = true
            Me.columnjb.AllowDBNull = false
            Me.columnjb.Unique = true
            Me.columnnivoa.Caption = "xPolja"
            Me.columnnivoa.DefaultValue = CType(0,Integer)
            Me.columnyPolja.Caption = "xPolja"
            Me.columnyPolja.DefaultValue = CType(0,Integer)
            Me.columnxPolja.DefaultValue = CType(0,Integer)
            Me.columnbojaKocke.DefaultValue = CType(-1,Integer)
            Me.columnbojaLinije.DefaultValue = CType(-1,Integer)
            Me.columnxRot.Caption = "xPos"
            Me.columnxRot.DefaultValue = CType(0,Single)
            Me.columnyRot.Caption = "xPos"
            Me.columnyRot.DefaultValue = CType(0,Single)
            Me.columnzRot.Caption = "xPos"
            Me.columnzRot.DefaultValue = CType(0,Single)
            Me.columnw.Caption = "xPos"
            Me.columnw.DefaultValue = CType(0,Single)
            Me.columnh.Caption = "zPos"
            Me.columnh.DefaultValue = CType(0,Single)
            Me.columnl.Caption = "xPos"
            Me.columnl.DefaultValue = CType(0,Single)
            Me.columnspace.Caption = "xPos"
            Me.columnspace.DefaultValue = CType(0,Single)
            Me.columnxPos.DefaultValue = CType(0,Single)
            Me.columnyPos.Caption = "xPos"
            Me.columnyPos.DefaultValue = CType(0,Single)
            Me.columnzPos.DefaultValue = CType(0,Single)
            Me.columnminC.Caption = "Column1"
            Me.columnminC.DefaultValue = CType(0,Byte)
            Me.columnmaxC.Caption = "Column1"
            Me.columnmaxC.DefaultValue = CType(0,Byte)
            Me.columnturnOnC.DefaultValue = CType(0,Byte)
            Me.columnstyle.Caption = "Column1"
            Me.columnstyle.DefaultValue = CType(0,Byte)
            Me.columnrule.Caption = "Column1"
            Me.columnrule.DefaultValue = CType(0,Byte)
            Me.columnname.DefaultValue = "no name"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Function NewCARow() As CARow
            Return CType(Me.NewRow,CARow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New CARow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(CARow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.CARowChangedEvent) Is Nothing) Then
                RaiseEvent CARowChanged(Me, New CARowChangeEvent(CType(e.Row,CARow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.CARowChangingEvent) Is Nothing) Then
                RaiseEvent CARowChanging(Me, New CARowChangeEvent(CType(e.Row,CARow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.CARowDeletedEvent) Is Nothing) Then
                RaiseEvent CARowDeleted(Me, New CARowChangeEvent(CType(e.Row,CARow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.CARowDeletingEvent) Is Nothing) Then
                RaiseEvent CARowDeleting(Me, New CARowChangeEvent(CType(e.Row,CARow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub RemoveCARow(ByVal row As CARow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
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
            attribute2.FixedValue = "CADataTable"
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
        Partial Public Class MatrixDataTable
            Inherits Global.System.Data.DataTable
            Implements Global.System.Collections.IEnumerable
            
            Private columnjb As Global.System.Data.DataColumn
            
            Private columnpripadaCA As Global.System.Data.DataColumn
            
            Private columnvalue As Global.System.Data.DataColumn
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public Sub New()
                MyBase.New
                Me.TableName = "Matrix"
                Me.BeginInit
                Me.InitClass
                Me.EndInit
            End Sub
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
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
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
                MyBase.New(info, context)
                Me.InitVars
            End Sub
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public ReadOnly Property jbColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnjb
                End Get
            End Property
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public ReadOnly Property pripadaCAColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnpripadaCA
                End Get
            End Property
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public ReadOnly Property valueColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnvalue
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
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public Default ReadOnly Property Item(ByVal index As Integer) As MatrixRow
                Get
                    Return CType(Me.Rows(index),MatrixRow)
                End Get
            End Property
            
            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public Event MatrixRowChanging As MatrixRowChangeEventHandler
            
            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public Event MatrixRowChanged As MatrixRowChangeEventHandler
            
            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public Event MatrixRowDeleting As MatrixRowChangeEventHandler
            
            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public Event MatrixRowDeleted As MatrixRowChangeEventHandler
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public Overloads Sub AddMatrixRow(ByVal row As MatrixRow)
                Me.Rows.Add(row)
            End Sub
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public Overloads Function AddMatrixRow(ByVal parentCARowByCA_Matrix As CARow, ByVal value As Byte) As MatrixRow
                Dim rowMatrixRow As MatrixRow = CType(Me.NewRow,MatrixRow)
                Dim columnValuesArray() As Object = New Object() {Nothing, Nothing, value}
                If (Not (parentCARowByCA_Matrix) Is Nothing) Then
                    columnValuesArray(1) = parentCARowByCA_Matrix(0)
                End If
                rowMatrixRow.ItemArray = columnValuesArray
                Me.Rows.Add(rowMatrixRow)
                Return rowMatrixRow
            End Function
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public Function FindByjb(ByVal jb As Integer) As MatrixRow
                Return CType(Me.Rows.Find(New Object() {jb}),MatrixRow)
            End Function
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
                Return Me.Rows.GetEnumerator
            End Function
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public Overrides Function Clone() As Global.System.Data.DataTable
                Dim cln As MatrixDataTable = CType(MyBase.Clone,MatrixDataTable)
                cln.InitVars
                Return cln
            End Function
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
                Return New MatrixDataTable()
            End Function
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Friend Sub InitVars()
                Me.columnjb = MyBase.Columns("jb")
                Me.columnpripadaCA = MyBase.Columns("pripadaCA")
                Me.columnvalue = MyBase.Columns("value")
            End Sub
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Private Sub InitClass()
                Me.columnjb = New Global.System.Data.DataColumn("jb", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
                MyBase.Columns.Add(Me.columnjb)
                Me.columnpripadaCA = New Global.System.Data.DataColumn("pripadaCA", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
                MyBase.Columns.Add(Me.columnpripadaCA)
                Me.columnvalue = New Global.System.Data.DataColumn("value", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
                MyBase.Columns.Add(Me.columnvalue)
                Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnjb}, true))
                Me.columnjb.AutoIncrement = true
                Me.columnjb.AllowDBNull = false
                Me.columnjb.Unique = true
                Me.columnvalue.DefaultValue = CType(0,Byte)
            End Sub
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public Function NewMatrixRow() As MatrixRow
                Return CType(Me.NewRow,MatrixRow)
            End Function
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
                Return New MatrixRow(builder)
            End Function
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Protected Overrides Function GetRowType() As Global.System.Type
                Return GetType(MatrixRow)
            End Function
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
                MyBase.OnRowChanged(e)
                If (Not (Me.MatrixRowChangedEvent) Is Nothing) Then
                    RaiseEvent MatrixRowChanged(Me, New MatrixRowChangeEvent(CType(e.Row,MatrixRow), e.Action))
                End If
            End Sub
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
                MyBase.OnRowChanging(e)
                If (Not (Me.MatrixRowChangingEvent) Is Nothing) Then
                    RaiseEvent MatrixRowChanging(Me, New MatrixRowChangeEvent(CType(e.Row,MatrixRow), e.Action))
                End If
            End Sub
            
        End Class
        
End Class
