Option Strict Off
Option Explicit On

' Members the generated pieces of dsProjekat lost: change events, typed rows and the missing table members.
Partial Public Class dsProjekat
    Inherits Global.System.Data.DataSet
    
    ''' <summary>
    ''' Handler type for the scena table's typed row events. Subscribers get the table as sender and
    ''' a scenaRowChangeEvent whose Row is already typed as scenaRow, so no cast is needed on their
    ''' side.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub scenaRowChangeEventHandler(ByVal sender As Object, ByVal e As scenaRowChangeEvent)
    
    ''' <summary>
    ''' Handler type for UV row events. The argument carries the affected UVRow and the
    ''' DataRowAction that triggered the event.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub UVRowChangeEventHandler(ByVal sender As Object, ByVal e As UVRowChangeEvent)
    
    ''' <summary>
    ''' Handler type for the four Lights events raised from LightsDataTable's OnRowChanging,
    ''' OnRowChanged, OnRowDeleting and OnRowDeleted overrides.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub LightsRowChangeEventHandler(ByVal sender As Object, ByVal e As LightsRowChangeEvent)
    
    ''' <summary>
    ''' Handler type for parametriDataTable's parametriRowChanging, parametriRowChanged,
    ''' parametriRowDeleting and parametriRowDeleted events declared below.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub parametriRowChangeEventHandler(ByVal sender As Object, ByVal e As parametriRowChangeEvent)
    
    ''' <summary>
    ''' Handler type for dynParametri row events. Its argument wraps a dynParametriRow together with
    ''' the DataRowAction.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub dynParametriRowChangeEventHandler(ByVal sender As Object, ByVal e As dynParametriRowChangeEvent)
    
    ''' <summary>
    ''' Handler type for U row events. Its argument wraps a URow together with the DataRowAction.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub URowChangeEventHandler(ByVal sender As Object, ByVal e As URowChangeEvent)
    
    ''' <summary>
    ''' Handler type for the FramesRowChanging, FramesRowChanged, FramesRowDeleting and
    ''' FramesRowDeleted events that FramesDataTable raises from its row-change overrides.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub FramesRowChangeEventHandler(ByVal sender As Object, ByVal e As FramesRowChangeEvent)
    
    ''' <summary>
    ''' Handler type for CADataTable's CARowChanging, CARowChanged, CARowDeleting and CARowDeleted
    ''' events.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub CARowChangeEventHandler(ByVal sender As Object, ByVal e As CARowChangeEvent)
    
    ''' <summary>
    ''' Handler type for Matrix row events. Its argument wraps a MatrixRow together with the
    ''' DataRowAction.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub MatrixRowChangeEventHandler(ByVal sender As Object, ByVal e As MatrixRowChangeEvent)
    
    Partial Public Class LightsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Deserialization constructor. The base DataTable rebuilds columns, rows and constraints
        ''' from the serialized data without going through InitClass, so the typed column fields
        ''' start out empty. DebuggerNonUserCode lets the debugger step over this and the other
        ''' marked members when only user code is debugged.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            ' InitVars must run after MyBase.New(info, context) has restored the columns;
            ' otherwise its lookups by name find nothing and every typed column property and row
            ' accessor gets Nothing.
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' Exposes the column object, not a value; LightsRow.Name reads and writes through it. It
        ''' is a plain field read, so it returns whatever InitClass or InitVars last stored, and
        ''' Nothing if no column named Name was found.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        ''' <summary>
        ''' Byte-typed column, so each stored value lies in 0 to 255; LightsRow.Type converts
        ''' through it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnType
            End Get
        End Property
        
        ''' <summary>
        ''' Boolean-typed column backing LightsRow.Enabled.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property EnabledColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEnabled
            End Get
        End Property
        
        ''' <summary>
        ''' Integer column; a column with the same name also exists in the Frames table and has an
        ''' accessor in the CA table below.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property pripadaSceniColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpripadaSceni
            End Get
        End Property
        
        ''' <summary>
        ''' The row must come from NewLightsRow on this same table and must not be attached yet;
        ''' Rows.Add throws ArgumentException for a row created by another table or already added,
        ''' and the jb key constraint (unique, non-null) is checked at this moment, raising
        ''' ConstraintException on a duplicate.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddLightsRow(ByVal row As LightsRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Enumerates Rows directly, so For Each over the table yields rows as Object in collection
        ''' order. Rows marked Deleted and not yet accepted are still in Rows and throw
        ''' DeletedRowInaccessibleException when their current values are read.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' DataTable.Clone copies the schema but no rows and obtains the copy through
        ''' CreateInstance, which is why the cast to LightsDataTable succeeds. The base rebuilds the
        ''' copy's columns, so InitVars re-reads each column field by name to make the copy's typed
        ''' properties point at its own column objects.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As LightsDataTable = CType(MyBase.Clone,LightsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Hook called by the base Clone (and so by Copy) to get an instance of this exact type;
        ''' returning a plain DataTable here would make the cast in Clone fail with
        ''' InvalidCastException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New LightsDataTable()
        End Function
        
        ''' <summary>
        ''' Rebinds every column field by looking the column up by name in Columns. The names must
        ''' stay identical to the ones InitClass uses: a renamed column makes its lookup return
        ''' Nothing, and the matching property and row accessors fail at first use. Called from the
        ''' deserialization constructor and from Clone.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnjb = MyBase.Columns("jb")
            Me.columnName = MyBase.Columns("Name")
            Me.columnPosition = MyBase.Columns("Position")
            Me.columnDirection = MyBase.Columns("Direction")
            Me.columnType = MyBase.Columns("Type")
            Me.columnAmbient = MyBase.Columns("Ambient")
            Me.columnDiffuse = MyBase.Columns("Diffuse")
            Me.columnSpecular = MyBase.Columns("Specular")
            Me.columnEnabled = MyBase.Columns("Enabled")
            Me.columnpripadaSceni = MyBase.Columns("pripadaSceni")
        End Sub
        
        ''' <summary>
        ''' Builds the schema from scratch. Columns get ordinals in the order they are added: jb is
        ''' 0, Name 1, Position 2, Direction 3, Type 4, Ambient 5, Diffuse 6, Specular 7, Enabled 8
        ''' and pripadaSceni 9, which is the order ItemArray and positional indexing use. The key
        ''' constraint comes last because it needs jb already in Columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            ' The third argument is the column expression; Nothing makes jb a stored column rather
            ' than a computed one. MappingType.Element writes each value as a child XML element
            ' instead of an attribute.
            Me.columnjb = New Global.System.Data.DataColumn("jb", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnjb)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            ' Position, Direction, Ambient, Diffuse and Specular are all String columns, so
            ' whatever they carry is kept as text and any structure in it must be parsed by the
            ' caller.
            Me.columnPosition = New Global.System.Data.DataColumn("Position", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPosition)
            Me.columnDirection = New Global.System.Data.DataColumn("Direction", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDirection)
            ' Byte type: a value outside 0 to 255 cannot be stored; for example, assigning 300
            ' fails the column's conversion and the row setter throws ArgumentException.
            Me.columnType = New Global.System.Data.DataColumn("Type", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnType)
            Me.columnAmbient = New Global.System.Data.DataColumn("Ambient", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmbient)
            Me.columnDiffuse = New Global.System.Data.DataColumn("Diffuse", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDiffuse)
            Me.columnSpecular = New Global.System.Data.DataColumn("Specular", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpecular)
            ' Boolean column; with no default set, a new row holds DBNull here until assigned, and
            ' reading LightsRow.Enabled on it throws StrongTypingException.
            Me.columnEnabled = New Global.System.Data.DataColumn("Enabled", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEnabled)
            Me.columnpripadaSceni = New Global.System.Data.DataColumn("pripadaSceni", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpripadaSceni)
            ' The True argument marks this unique constraint as the primary key, so jb becomes the
            ' table's PrimaryKey: Rows.Find works on jb, and adding a second row with an existing
            ' jb raises ConstraintException.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnjb}, true))
            ' With the default seed 0 and step 1, each new row receives the next jb when it is
            ' created: three rows from NewLightsRow get 0, 1 and 2 without the caller assigning
            ' anything.
            Me.columnjb.AutoIncrement = true
            ' jb may never hold DBNull; Unique repeats the uniqueness already enforced by
            ' Constraint1, so both settings describe the same key.
            Me.columnjb.AllowDBNull = false
            Me.columnjb.Unique = true
        End Sub
        
        ''' <summary>
        ''' NewRow builds the row through NewRowFromBuilder, so the cast to LightsRow always holds.
        ''' The row is detached, already carries the next jb value, and joins the table only when
        ''' passed to AddLightsRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewLightsRow() As LightsRow
            Return CType(Me.NewRow,LightsRow)
        End Function
        
        ''' <summary>
        ''' DataTable calls this for every row it creates, so all rows of this table are LightsRow
        ''' instances; the casts in NewLightsRow, the event overrides and the row-array casts all
        ''' rely on it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New LightsRow(builder)
        End Function
        
        ''' <summary>
        ''' DataTable uses this type when it allocates row arrays, as in Select or GetChildRows, so
        ''' such arrays are really LightsRow() and can be cast to that type directly.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(LightsRow)
        End Function
        
        ''' <summary>
        ''' The base call comes first, so untyped RowChanged handlers run before typed ones. The
        ''' test reads the hidden LightsRowChangedEvent field VB keeps for the event, which skips
        ''' building the argument object when nobody listens. The cast of e.Row holds because
        ''' NewRowFromBuilder produces every row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.LightsRowChangedEvent) Is Nothing) Then
                RaiseEvent LightsRowChanged(Me, New LightsRowChangeEvent(CType(e.Row,LightsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised before a change is committed. An exception thrown by a handler of either the base
        ''' RowChanging event or LightsRowChanging propagates out of the row operation and prevents
        ''' the change.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.LightsRowChangingEvent) Is Nothing) Then
                RaiseEvent LightsRowChanging(Me, New LightsRowChangeEvent(CType(e.Row,LightsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised after the row has been deleted, so handlers reading its current values get
        ''' DeletedRowInaccessibleException; a row that was added and never accepted is removed
        ''' outright and is detached by this point.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.LightsRowDeletedEvent) Is Nothing) Then
                RaiseEvent LightsRowDeleted(Me, New LightsRowChangeEvent(CType(e.Row,LightsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised before the deletion takes effect, so handlers can still read the row's values;
        ''' the base RowDeleting event fires first, as in the other overrides.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.LightsRowDeletingEvent) Is Nothing) Then
                RaiseEvent LightsRowDeleting(Me, New LightsRowChangeEvent(CType(e.Row,LightsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Schema provider for XML serialization of the table type. It returns a complex type whose
        ''' content is an open sequence, zero or more XML Schema elements followed by one diffgram
        ''' element, tagged with fixed namespace and tableTypeName attributes. It also adds the
        ''' dataset's own schema to xs unless a schema comparing equal is already present.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            ' A complete dataset is built on every call, only to read its Namespace and its
            ' serializable schema.
            Dim ds As dsProjekat = New dsProjekat()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            ' Wildcard for the XML Schema namespace, which is where the inline schema of the data
            ' sits.
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            ' Decimal.MaxValue is how XmlSchemaAny expresses an unbounded MaxOccurs, so together
            ' with MinOccurs 0 any number of schema elements, including none, is allowed.
            any1.MaxOccurs = Decimal.MaxValue
            ' Lax processing validates wildcard content when a matching schema is known and skips
            ' it otherwise.
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            ' Wildcard for the DataSet diffgram namespace, which carries the row data itself.
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            ' MinOccurs 1 with the default MaxOccurs of 1 requires exactly one diffgram element
            ' after the schema elements.
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            ' The fixed namespace value is taken from the dataset instance built above, so it
            ' follows whatever Namespace that dataset has.
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            ' Fixed type name that lets a consumer map the element back to this class; renaming
            ' LightsDataTable without changing this string would break that mapping.
            attribute2.FixedValue = "LightsDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' The dataset's schema is what gets registered in xs, either here at the end or not at
            ' all if a matching copy is found.
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' The byte comparison is needed only when xs already holds some schema for that target
            ' namespace; otherwise control falls through to the Add below.
            If xs.Contains(dsSchema.TargetNamespace) Then
                ' XmlSchema has no value equality, so both schemas are serialized into memory
                ' streams and compared as bytes.
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' The dataset schema is written once and reused for every candidate in the
                    ' loop.
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' Emptying s2 before each write keeps no bytes from an earlier, longer
                        ' candidate; SetLength(0) also moves the position back to 0, so the new
                        ' write starts at the beginning.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Streams of different length cannot match, so such a candidate is skipped
                        ' without reading; for example, a 4,120-byte schema and a 4,118-byte one
                        ' are never compared byte by byte.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' All work is in the condition: each pass reads one byte from each
                            ' stream and the loop stops at the first unequal pair or when s1 is
                            ' exhausted. AndAlso short-circuits, so nothing is read once s1's
                            ' position reaches its length.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' Reaching the end of s1 is taken as a match, so type is returned
                            ' without adding a second copy of the schema to xs; the Finally block
                            ' still runs on this Return.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' The Finally block closes both memory streams on every way out: the early
                    ' Return, the loop running out of candidates, or an exception thrown by a
                    ' Write.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when xs had no schema for the namespace or no candidate compared equal; the
            ' dataset schema is registered so the returned type's references can be resolved.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class parametriDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Default constructor. TableName is set before the schema is built, and BeginInit/EndInit
        ''' bracket InitClass so that work DataTable defers during initialization is completed in
        ''' EndInit.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "parametri"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Creates an empty typed table that takes table-level settings from an existing table; no
        ''' columns or rows are copied here. table must belong to a DataSet, because table.DataSet
        ''' is dereferenced and a standalone table throws NullReferenceException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are copied only when the source table overrides
            ' its dataset's value; values merely inherited stay unset here and keep following
            ' whichever dataset this table joins.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Cultures are compared through ToString, i.e. by culture name: a table on en-US
            ' inside a dataset on de-DE has its Locale copied, while matching names leave it
            ' inherited.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied unconditionally, since they are not inherited
            ' from the dataset.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        ''' <summary>
        ''' Deserialization constructor. As for Lights, the restored columns are found only after
        ''' the base constructor has run, so InitVars must follow it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' parametriRow.Name reads and writes through this column. Like the other column properties
        ''' it returns the field set by InitClass or InitVars, or Nothing if no such column exists.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        ''' <summary>
        ''' Value column of the parametri table, exposed as a column object for expressions, sorting
        ''' or binding.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnValue
            End Get
        End Property
        
        ''' <summary>
        ''' minS, maxS and stepS below are exposed the same way: each property is a plain read of
        ''' the field InitVars binds by name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property minSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnminS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property maxSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmaxS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property stepSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstepS
            End Get
        End Property
        
        ''' <summary>
        ''' pripadaUV and pripadaU columns; their fields are bound in InitVars alongside the other
        ''' columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property pripadaUVColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpripadaUV
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property pripadaUColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpripadaU
            End Get
        End Property
        
        ''' <summary>
        ''' Default property, so t(0) returns the first row. The index is zero-based over Rows in
        ''' its current order and includes rows marked Deleted; an index outside 0 to Count-1 throws
        ''' IndexOutOfRangeException, and the cast needs every row of this table to be a
        ''' parametriRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As parametriRow
            Get
                Return CType(Me.Rows(index),parametriRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Typed counterparts of RowChanging, RowChanged, RowDeleting and RowDeleted; handlers
        ''' receive the table as sender and a parametriRowChangeEvent holding the typed row and the
        ''' action.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event parametriRowChanging As parametriRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event parametriRowChanged As parametriRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event parametriRowDeleting As parametriRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event parametriRowDeleted As parametriRowChangeEventHandler
        
        ''' <summary>
        ''' Same rules as AddLightsRow: the row must come from this table and not be attached yet,
        ''' and the table's constraints are checked as it is added.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddparametriRow(ByVal row As parametriRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Walks Rows directly, so enumeration includes rows in the Deleted state until changes are
        ''' accepted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' Copies the schema only; the cast holds because the base builds the copy through
        ''' CreateInstance, and InitVars then binds the column fields to the copy's own columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As parametriDataTable = CType(MyBase.Clone,parametriDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Supplies the typed instance the base Clone and Copy build on; it must return
        ''' parametriDataTable for the cast in Clone to succeed.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New parametriDataTable()
        End Function
        
        ''' <summary>
        ''' Binds all eight column fields by name; each name must match the column's actual name, or
        ''' that field stays Nothing and its accessor returns Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnjb = MyBase.Columns("jb")
            Me.columnName = MyBase.Columns("Name")
            Me.columnValue = MyBase.Columns("Value")
            Me.columnminS = MyBase.Columns("minS")
            Me.columnmaxS = MyBase.Columns("maxS")
            Me.columnstepS = MyBase.Columns("stepS")
            Me.columnpripadaUV = MyBase.Columns("pripadaUV")
            Me.columnpripadaU = MyBase.Columns("pripadaU")
        End Sub
    End Class
    
    Partial Public Class FramesDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' ay and ax, like the other coordinate-style columns of this table, hold Single values
        ''' (see InitClass); these properties return the bound column objects.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ayColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnay
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property axColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnax
            End Get
        End Property
        
        ''' <summary>
        ''' Integer column whose name it shares with the Lights table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property pripadaSceniColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpripadaSceni
            End Get
        End Property
        
        ''' <summary>
        ''' Typed row events of the Frames table; the overrides below raise them after the matching
        ''' base event, passing a FramesRowChangeEvent.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event FramesRowChanging As FramesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event FramesRowChanged As FramesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event FramesRowDeleting As FramesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event FramesRowDeleted As FramesRowChangeEventHandler
        
        ''' <summary>
        ''' The row must come from NewFramesRow on this table and not be attached yet; the jb
        ''' primary key is checked as it is added.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddFramesRow(ByVal row As FramesRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Enumerates Rows directly, in collection order, including rows marked Deleted until
        ''' AcceptChanges.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' Schema-only copy; InitVars re-reads the eight column fields from the copy's rebuilt
        ''' columns so its typed properties point at the copy's own columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As FramesDataTable = CType(MyBase.Clone,FramesDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Called by the base Clone and Copy to get a FramesDataTable, which the cast in Clone
        ''' depends on.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New FramesDataTable()
        End Function
        
        ''' <summary>
        ''' Each name must match the one InitClass uses, or the field ends up Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnjb = MyBase.Columns("jb")
            Me.columncz = MyBase.Columns("cz")
            Me.columncy = MyBase.Columns("cy")
            Me.columncx = MyBase.Columns("cx")
            Me.columnaz = MyBase.Columns("az")
            Me.columnay = MyBase.Columns("ay")
            Me.columnax = MyBase.Columns("ax")
            Me.columnpripadaSceni = MyBase.Columns("pripadaSceni")
        End Sub
        
        ''' <summary>
        ''' Builds eight columns. The six Single columns are added z before y before x, so ordinals
        ''' are jb 0, cz 1, cy 2, cx 3, az 4, ay 5, ax 6 and pripadaSceni 7; ItemArray and
        ''' positional indexing follow this order, not x, y, z.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnjb = New Global.System.Data.DataColumn("jb", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnjb)
            ' Single keeps about seven significant digits, so a Double with more precision
            ' assigned to cz is rounded to the nearest Single when stored.
            Me.columncz = New Global.System.Data.DataColumn("cz", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncz)
            Me.columncy = New Global.System.Data.DataColumn("cy", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncy)
            Me.columncx = New Global.System.Data.DataColumn("cx", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncx)
            Me.columnaz = New Global.System.Data.DataColumn("az", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnaz)
            Me.columnay = New Global.System.Data.DataColumn("ay", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnay)
            Me.columnax = New Global.System.Data.DataColumn("ax", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnax)
            Me.columnpripadaSceni = New Global.System.Data.DataColumn("pripadaSceni", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpripadaSceni)
            ' Primary-key constraint on jb, as in the Lights table: Rows.Find works on jb and
            ' duplicates raise ConstraintException.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnjb}, true))
            ' Auto-increment with the default seed 0 and step 1: successive rows from NewFramesRow
            ' get jb 0, 1, 2 and so on.
            Me.columnjb.AutoIncrement = true
            Me.columnjb.AllowDBNull = false
            Me.columnjb.Unique = true
        End Sub
        
        ''' <summary>
        ''' The cast always holds because NewRow goes through NewRowFromBuilder; the row stays
        ''' detached until AddFramesRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewFramesRow() As FramesRow
            Return CType(Me.NewRow,FramesRow)
        End Function
        
        ''' <summary>
        ''' Every row this table creates goes through here, which makes all of them FramesRow and
        ''' keeps the typed casts in this class valid.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New FramesRow(builder)
        End Function
        
        ''' <summary>
        ''' Used when DataTable allocates row arrays, so arrays from Select or GetChildRows on this
        ''' table can be cast to FramesRow().
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(FramesRow)
        End Function
        
        ''' <summary>
        ''' Base event first, then the typed one; the backing-field test skips building the argument
        ''' when no handler is attached.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.FramesRowChangedEvent) Is Nothing) Then
                RaiseEvent FramesRowChanged(Me, New FramesRowChangeEvent(CType(e.Row,FramesRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' A handler throwing from FramesRowChanging, or from the base RowChanging, stops the
        ''' pending change.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.FramesRowChangingEvent) Is Nothing) Then
                RaiseEvent FramesRowChanging(Me, New FramesRowChangeEvent(CType(e.Row,FramesRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' By now the row is deleted or detached, so its current values can no longer be read by
        ''' handlers.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.FramesRowDeletedEvent) Is Nothing) Then
                RaiseEvent FramesRowDeleted(Me, New FramesRowChangeEvent(CType(e.Row,FramesRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised before the deletion, while the row's values are still readable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.FramesRowDeletingEvent) Is Nothing) Then
                RaiseEvent FramesRowDeleting(Me, New FramesRowChangeEvent(CType(e.Row,FramesRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Same schema provider as LightsDataTable.GetTypedTableSchema, differing only in the fixed
        ''' tableTypeName value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            ' A new dataset is built per call, just for its Namespace and schema.
            Dim ds As dsProjekat = New dsProjekat()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            ' Decimal.MaxValue stands for unbounded, so zero or more schema elements are allowed.
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            ' Exactly one diffgram element must follow.
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            ' This string must match the class name for consumers to map the type back to
            ' FramesDataTable.
            attribute2.FixedValue = "FramesDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' The comparison runs only when xs already holds a schema for that target namespace.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' Truncating s2 before each candidate keeps leftover bytes out of the
                        ' comparison and resets its position to 0.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Only streams of equal length go on to the byte-by-byte comparison.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' Reaching the end of s1 counts as a match, so type is returned
                            ' without adding the schema again.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' Both streams are closed on every exit, including the early Return above.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' No matching schema was found, so the dataset schema is added before type is
            ' returned.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class CADataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Default constructor: names the table CA and builds its columns between BeginInit and
        ''' EndInit so deferred initialization work completes in EndInit.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "CA"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies table-level settings from an existing table that must belong to a DataSet;
        ''' CaseSensitive, Locale and Namespace are copied only when they differ from the dataset's,
        ''' so inherited values stay inherited.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locale values are compared by culture name through ToString, not by reference.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied unconditionally.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        ''' <summary>
        ''' Deserialization constructor; InitVars has to run after the base constructor has restored
        ''' the columns it looks up.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' Each column property of this table is a plain read of its field, so it returns Nothing
        ''' if the field was never bound.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property jbColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnjb
            End Get
        End Property
        
        ''' <summary>
        ''' Integer-style pripadaSceni column name also appears in the Lights and Frames tables.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property pripadaSceniColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpripadaSceni
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property nivoaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnivoa
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property yPoljaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnyPolja
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property xPoljaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnxPolja
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bojaKockeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbojaKocke
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bojaLinijeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbojaLinije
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property wColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnw
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property hColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnh
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property lColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnl
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property spaceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnspace
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property xPosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnxPos
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property yPosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnyPos
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property zPosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnzPos
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property minCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnminC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property maxCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmaxC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property turnOnCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnturnOnC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property styleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstyle
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ruleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnrule
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property transparencyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntransparency
            End Get
        End Property
        
        ''' <summary>
        ''' VB names are case-insensitive, so this property differs from the Name properties of
        ''' other tables only by the table it sits in; its field is columnname.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property nameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnname
            End Get
        End Property
        
        ''' <summary>
        ''' Typed row events of the CA table; their handlers receive a CARowChangeEvent holding the
        ''' typed CARow and the action.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event CARowChanging As CARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event CARowChanged As CARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event CARowDeleting As CARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event CARowDeleted As CARowChangeEventHandler
        
        ''' <summary>
        ''' Adds an existing CARow; it must come from this table and not be attached yet, or
        ''' Rows.Add throws ArgumentException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Overloads Sub AddCARow(ByVal row As CARow)
            Me.Rows.Add(row)
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class LightsRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' The owning table with its typed type, cached once at construction so each property
        ''' reaches its column object without a lookup by name.
        ''' </summary>
        Private tableLights As LightsDataTable
        
        ''' <summary>
        ''' Only DataTable's row creation supplies a DataRowBuilder, and for this table
        ''' NewRowFromBuilder passes it here, so Me.Table is a LightsDataTable and the cast holds.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableLights = CType(Me.Table,LightsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Name() As String
            Get
                Try 
                    ' A DBNull field makes the conversion to String throw InvalidCastException,
                    ' which is rethrown as StrongTypingException with the original as inner
                    ' exception, so reading a null Name always ends in StrongTypingException.
                    Return CType(Me(Me.tableLights.NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Name' in table 'Lights' is DBNull.", e)
                End Try
            End Get
            Set
                ' Outside BeginEdit/EndEdit each assignment is an edit of its own and raises the
                ' table's row-change events, LightsRowChanging and LightsRowChanged included, with
                ' DataRowAction.Change.
                Me(Me.tableLights.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Type() As Byte
            Get
                Try 
                    ' The conversion to Byte fails on DBNull and is reported as
                    ' StrongTypingException; a stored value is already within 0 to 255 because the
                    ' column is Byte-typed.
                    Return CType(Me(Me.tableLights.TypeColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Type' in table 'Lights' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLights.TypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Enabled() As Boolean
            Get
                Try 
                    ' Same pattern for the Boolean column: DBNull, which a new row holds until
                    ' assigned, surfaces as StrongTypingException.
                    Return CType(Me(Me.tableLights.EnabledColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Enabled' in table 'Lights' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLights.EnabledColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property scenaRow() As scenaRow
            Get
                ' Finds the relation by its name scena_Lights in the table's ParentRelations, so
                ' the name must match the relation's actual name; GetParentRow returns Nothing
                ' when no scena row matches this row's key.
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("scena_Lights")),scenaRow)
            End Get
            Set
                ' SetParentRow copies the parent's key values into this row's child-side key
                ' columns, which counts as a change of this row and raises its row-change events.
                Me.SetParentRow(value, Me.Table.ParentRelations("scena_Lights"))
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class parametriRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            ' The row builder comes from parametriDataTable, so the cast of Me.Table to
            ' parametriDataTable holds.
            MyBase.New(rb)
            Me.tableparametri = CType(Me.Table,parametriDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Name() As String
            Get
                Try 
                    ' A DBNull Name is reported as StrongTypingException naming the column and
                    ' table, with the InvalidCastException as inner exception.
                    Return CType(Me(Me.tableparametri.NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Name' in table 'parametri' is DBNull.", e)
                End Try
            End Get
            Set
                ' Writes through the column object; outside an explicit edit this raises the
                ' row-change events with DataRowAction.Change.
                Me(Me.tableparametri.NameColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class URow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property scenaRow() As scenaRow
            Get
                ' Navigates the scena_U relation, looked up by name in the U table's
                ' ParentRelations; the result is Nothing when no scena row matches.
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("scena_U")),scenaRow)
            End Get
            Set
                ' Assigning a scena row copies its key into this row's child-side key columns.
                Me.SetParentRow(value, Me.Table.ParentRelations("scena_U"))
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class FramesRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            ' The builder comes from FramesDataTable's NewRowFromBuilder, so the cast of Me.Table
            ' holds for every Frames row.
            MyBase.New(rb)
            Me.tableFrames = CType(Me.Table,FramesDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property cz() As Single
            Get
                Try 
                    ' cz is a Single column; DBNull makes the conversion fail and is reported as
                    ' StrongTypingException.
                    Return CType(Me(Me.tableFrames.czColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cz' in table 'Frames' is DBNull.", e)
                End Try
            End Get
            Set
                ' The assigned Single is stored as is; outside an explicit edit the assignment
                ' raises the Frames row-change events.
                Me(Me.tableFrames.czColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property scenaRow() As scenaRow
            Get
                ' Relation scena_Frames is found by name among the Frames table's ParentRelations;
                ' Nothing comes back when no scena row matches this row's key.
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("scena_Frames")),scenaRow)
            End Get
            Set
                ' Copies the given scena row's key into this row's child-side key columns.
                Me.SetParentRow(value, Me.Table.ParentRelations("scena_Frames"))
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class CARow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GetMatrixRows() As MatrixRow()
            ' The relation is looked up by name, and the indexer returns Nothing when the CA table
            ' has no child relation called CA_Matrix. In that case New MatrixRow(-1) {} yields a
            ' zero-length array, so callers can always loop over the result without a null check.
            If (Me.Table.ChildRelations("CA_Matrix") Is Nothing) Then
                Return New MatrixRow(-1) {}
            Else
                ' GetChildRows returns an empty array when no Matrix row points at this CA row.
                ' The array cast works only when the child table reports MatrixRow as its row
                ' type, since DataTable allocates returned row arrays with that type.
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("CA_Matrix")),MatrixRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class MatrixRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Typed owning table, cached in the constructor so value reaches valueColumn directly.
        ''' </summary>
        Private tableMatrix As MatrixDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The cast holds because rows of MatrixDataTable are created through its row builder.
            Me.tableMatrix = CType(Me.Table,MatrixDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property value() As Byte
            Get
                Try 
                    ' Byte column: a stored value lies in 0 to 255, and DBNull surfaces as
                    ' StrongTypingException.
                    Return CType(Me(Me.tableMatrix.valueColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'value' in table 'Matrix' is DBNull.", e)
                End Try
            End Get
            Set
                ' Inside Set, value names the implicit setter parameter, not this property, so the
                ' incoming Byte is what gets stored.
                Me(Me.tableMatrix.valueColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class scenaRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' The row the event concerns, fixed at construction; the class offers only read-only
        ''' access, so handlers cannot swap it.
        ''' </summary>
        Private eventRow As scenaRow
        
        ''' <summary>
        ''' What happened to the row, such as Add, Change, Delete, Commit after AcceptChanges or
        ''' Rollback after RejectChanges.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Stores the row and action given by the raising table; neither is validated, so a Nothing
        ''' row is passed on as is.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As scenaRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As scenaRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class UVRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Typed UVRow the event concerns; it stays fixed after construction.
        ''' </summary>
        Private eventRow As UVRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Keeps the row and the action exactly as passed in by the raising table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As UVRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As UVRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class LightsRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' The LightsRow given by LightsDataTable's overrides, already cast from e.Row there.
        ''' </summary>
        Private eventRow As LightsRow
        
        ''' <summary>
        ''' Copied from the base event's e.Action, so it tells handlers which operation triggered
        ''' the Lights event.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Built once per raised event, and only when a handler is attached.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As LightsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As LightsRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class parametriRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Typed parametriRow the event concerns.
        ''' </summary>
        Private eventRow As parametriRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Stores the row and action unchanged; the object offers no way to alter them afterwards.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As parametriRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As parametriRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class dynParametriRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Typed dynParametriRow the event concerns.
        ''' </summary>
        Private eventRow As dynParametriRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Stores the row and action unchanged for the handlers.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As dynParametriRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As dynParametriRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class URowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Typed URow the event concerns.
        ''' </summary>
        Private eventRow As URow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Stores the row and action unchanged for the handlers.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As URow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As URow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class FramesRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' The FramesRow passed by FramesDataTable's overrides, already cast from e.Row there.
        ''' </summary>
        Private eventRow As FramesRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Created by the Frames overrides only when the matching event has a subscriber.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As FramesRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As FramesRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class CARowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Typed CARow the event concerns.
        ''' </summary>
        Private eventRow As CARow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Stores the row and action unchanged for CARowChangeEventHandler subscribers.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As CARow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As CARow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class MatrixRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Typed MatrixRow the event concerns.
        ''' </summary>
        Private eventRow As MatrixRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Stores the row and action unchanged for MatrixRowChangeEventHandler subscribers.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As MatrixRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As MatrixRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' For a Delete call, handlers see DataRowAction.Delete in both the deleting and deleted
        ''' events.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
