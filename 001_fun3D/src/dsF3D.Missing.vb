Option Strict Off
Option Explicit On

' Members the generated pieces of dsF3D lost: change events, typed rows and the missing table members.
Partial Public Class dsF3D
    Inherits Global.System.Data.DataSet
    
    ''' <summary>
    ''' Handler signature for the typed scena row events that scenaDataTable raises from its
    ''' OnRowChanged, OnRowChanging, OnRowDeleted and OnRowDeleting overrides. The second argument
    ''' carries the row already typed as scenaRow, together with its DataRowAction, so subscribers
    ''' do not need to cast from DataRow themselves.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub scenaRowChangeEventHandler(ByVal sender As Object, ByVal e As scenaRowChangeEvent)
    
    ''' <summary>
    ''' Handler type for UV table row events. Its argument is a UVRowChangeEvent, which keeps the
    ''' UVRow and the action passed to its constructor and exposes them through read-only
    ''' properties.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub UVRowChangeEventHandler(ByVal sender As Object, ByVal e As UVRowChangeEvent)
    
    ''' <summary>
    ''' Handler type for the LightsRowChanging, LightsRowChanged, LightsRowDeleting and
    ''' LightsRowDeleted events, which LightsDataTable declares and raises after the matching
    ''' DataTable base handler has run.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub LightsRowChangeEventHandler(ByVal sender As Object, ByVal e As LightsRowChangeEvent)
    
    ''' <summary>
    ''' Handler type for the four parametri row events declared on parametriDataTable; subscribers
    ''' receive the parametriRow itself rather than a plain DataRow.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub parametriRowChangeEventHandler(ByVal sender As Object, ByVal e As parametriRowChangeEvent)
    
    ''' <summary>
    ''' Handler type for dynParametri row events, paired with dynParametriRowChangeEvent, which
    ''' holds a dynParametriRow and the action that triggered the event.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub dynParametriRowChangeEventHandler(ByVal sender As Object, ByVal e As dynParametriRowChangeEvent)
    
    ''' <summary>
    ''' Handler type for U row events; its argument class URowChangeEvent wraps a URow and a
    ''' DataRowAction.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub URowChangeEventHandler(ByVal sender As Object, ByVal e As URowChangeEvent)
    
    ''' <summary>
    ''' Handler type for the Frames row events, which FramesDataTable raises only after calling the
    ''' matching DataTable base handler.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub FramesRowChangeEventHandler(ByVal sender As Object, ByVal e As FramesRowChangeEvent)
    
    ''' <summary>
    ''' Handler type for CA row events, such as CARowChanging and CARowChanged declared on
    ''' CADataTable.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub CARowChangeEventHandler(ByVal sender As Object, ByVal e As CARowChangeEvent)
    
    ''' <summary>
    ''' Handler type for Matrix row events; the argument MatrixRowChangeEvent exposes the MatrixRow
    ''' and its action.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub MatrixRowChangeEventHandler(ByVal sender As Object, ByVal e As MatrixRowChangeEvent)
    
    ''' <summary>
    ''' Handler type for FileInfo row events; the argument FileInfoRowChangeEvent exposes the
    ''' FileInfoRow and its action.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub FileInfoRowChangeEventHandler(ByVal sender As Object, ByVal e As FileInfoRowChangeEvent)
    
    Partial Public Class scenaDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Builds a scenaDataTable that takes over the table-level settings of an existing table.
        ''' Name, Prefix and MinimumCapacity are always copied. CaseSensitive, Locale and Namespace
        ''' are copied only where the source table overrides its DataSet, so a setting the source
        ''' inherited stays inherited in the copy. No columns or rows are created here. The source
        ''' must belong to a DataSet, because table.DataSet is dereferenced three times without a
        ''' check.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' Copying only on a difference keeps the flag tied to whichever DataSet owns the
            ' table. For example, if the table and its DataSet are both False, nothing is assigned
            ' and the new table keeps following the DataSet it later joins.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared through their ToString culture names. Two CultureInfo objects
            ' for the same culture therefore count as equal, and no explicit Locale is stored.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            ' Namespace follows the same rule: it is set on the copy only when the source table's
            ' namespace differs from its DataSet's.
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied unconditionally, because this constructor
            ' makes no comparison with the DataSet for them.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        ''' <summary>
        ''' Deserialization path. The base constructor restores columns, rows and constraints from
        ''' the serialized info, and InitVars then points the column fields at those restored
        ''' columns by name. InitClass is not called, so no column is created twice. Without
        ''' InitVars, every xxxColumn property would return Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' Column accessors return the cached DataColumn objects that InitClass creates or InitVars
        ''' looks up. The typed row classes index their values through them, so they return Nothing
        ''' until one of those two methods has run.
        ''' </summary>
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
        Public ReadOnly Property BackgroundColorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBackgroundColor
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property LightingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLighting
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FillModeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFillMode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ShadeModeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShadeMode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property AmbientColorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAmbientColor
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property GridMinValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGridMinValue
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property GridMaxValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGridMaxValue
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property GridStepColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGridStep
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property GridColorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGridColor
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescription
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property pSizeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpSize
            End Get
        End Property
        
        ''' <summary>
        ''' Typed indexer: returns the row at a zero-based position in Rows, cast to scenaRow. The
        ''' cast succeeds because NewRowFromBuilder makes every row of this table a scenaRow. An
        ''' index outside 0 to Rows.Count - 1, such as index 3 on a table of three rows, throws from
        ''' the DataRowCollection.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As scenaRow
            Get
                Return CType(Me.Rows(index),scenaRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Adds an already created row, normally one from NewscenaRow, to Rows. The jb unique
        ''' constraint from InitClass is checked at this point, and a row that already belongs to a
        ''' table is rejected by the row collection.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddscenaRow(ByVal row As scenaRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Lets For Each walk the table directly. It yields the same objects as Rows, in row order,
        ''' each of which is a scenaRow at run time.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' Copies the schema without the data. The base Clone builds the new instance through
        ''' CreateInstance. InitVars then runs on the copy, so its column fields refer to the copy's
        ''' own columns, looked up by name, and not to this table's columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As scenaDataTable = CType(MyBase.Clone,scenaDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Factory that the DataTable base class calls whenever it needs a fresh table of this
        ''' type, for example in Clone. Returning the typed class keeps clones castable to
        ''' scenaDataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New scenaDataTable()
        End Function
        
        ''' <summary>
        ''' Rebinds every column field by name from the current Columns collection. A name that is
        ''' not present yields Nothing for that field rather than an error. For example, a table
        ''' restored from a schema without "pSize" would make pSizeColumn return Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            ' Each lookup uses the exact column name given in InitClass. Renaming a column in one
            ' place but not the other leaves the typed accessor unbound.
            Me.columnjb = MyBase.Columns("jb")
            Me.columnName = MyBase.Columns("Name")
            Me.columnBackgroundColor = MyBase.Columns("BackgroundColor")
            Me.columnLighting = MyBase.Columns("Lighting")
            Me.columnFillMode = MyBase.Columns("FillMode")
            Me.columnShadeMode = MyBase.Columns("ShadeMode")
            Me.columnAmbientColor = MyBase.Columns("AmbientColor")
            Me.columnGridMinValue = MyBase.Columns("GridMinValue")
            Me.columnGridMaxValue = MyBase.Columns("GridMaxValue")
            Me.columnGridStep = MyBase.Columns("GridStep")
            Me.columnGridColor = MyBase.Columns("GridColor")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnpSize = MyBase.Columns("pSize")
        End Sub
        
        ''' <summary>
        ''' Defines the scena schema. It creates the thirteen columns in order and adds them, makes
        ''' jb the key, then assigns captions and default values. The order here becomes the ordinal
        ''' order of the table, so inserting a column shifts the ordinals of every later column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            ' MappingType.Element makes each column serialize as a child XML element of its row.
            ' Passing Nothing as the expression means the column stores values rather than
            ' computing them.
            Me.columnjb = New Global.System.Data.DataColumn("jb", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnjb)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnBackgroundColor = New Global.System.Data.DataColumn("BackgroundColor", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBackgroundColor)
            ' Lighting is Boolean, FillMode and ShadeMode are Byte, the three Grid number columns
            ' are Single, pSize is Integer, and the name, color and description columns are
            ' String. These types decide which casts the typed row accessors can perform.
            Me.columnLighting = New Global.System.Data.DataColumn("Lighting", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLighting)
            Me.columnFillMode = New Global.System.Data.DataColumn("FillMode", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFillMode)
            Me.columnShadeMode = New Global.System.Data.DataColumn("ShadeMode", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShadeMode)
            Me.columnAmbientColor = New Global.System.Data.DataColumn("AmbientColor", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmbientColor)
            Me.columnGridMinValue = New Global.System.Data.DataColumn("GridMinValue", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGridMinValue)
            Me.columnGridMaxValue = New Global.System.Data.DataColumn("GridMaxValue", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGridMaxValue)
            Me.columnGridStep = New Global.System.Data.DataColumn("GridStep", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGridStep)
            Me.columnGridColor = New Global.System.Data.DataColumn("GridColor", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGridColor)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnpSize = New Global.System.Data.DataColumn("pSize", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpSize)
            ' The final True argument makes this unique constraint the primary key. jb must
            ' therefore be unique and non-null, and rows can be located by it with Rows.Find.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnjb}, true))
            ' With AutoIncrement and the default seed 0 and step 1, new rows receive jb values 0,
            ' 1, 2 and so on in creation order, so callers never need to assign the key by hand.
            Me.columnjb.AutoIncrement = true
            Me.columnjb.AllowDBNull = false
            ' Setting Unique after the constraint has been added keeps the column flag consistent
            ' with the primary-key constraint that already covers jb.
            Me.columnjb.Unique = true
            ' Default values are written into each row by NewRow. A row from NewscenaRow therefore
            ' starts with Name "Scena1", Lighting False, FillMode 0, GridMinValue -1000,
            ' GridMaxValue 1000, GridStep 10 and pSize 10. ShadeMode has a caption but no default,
            ' so it starts as DBNull.
            Me.columnName.DefaultValue = CType("Scena1",String)
            ' Captions change only the display text used by data-bound controls. The column name
            ' "BackgroundColor" remains the key for InitVars and for XML.
            Me.columnBackgroundColor.Caption = "Background Color"
            ' The color columns are String, so their default is the text "-1", not a number. Code
            ' that needs a number must convert this text itself.
            Me.columnBackgroundColor.DefaultValue = CType("-1",String)
            Me.columnLighting.DefaultValue = CType(false,Boolean)
            Me.columnFillMode.Caption = "Fill Mode"
            Me.columnFillMode.DefaultValue = CType(0,Byte)
            Me.columnShadeMode.Caption = "Shade Mode"
            Me.columnAmbientColor.Caption = "Ambient Color"
            Me.columnAmbientColor.DefaultValue = CType("-1",String)
            Me.columnGridMinValue.Caption = "Grid Min Value"
            ' Single literals are written through CType so the default has exactly the column's
            ' data type. A default of a different type would be rejected or converted by the
            ' column.
            Me.columnGridMinValue.DefaultValue = CType(-1000,Single)
            Me.columnGridMaxValue.Caption = "Grid Max Value"
            Me.columnGridMaxValue.DefaultValue = CType(1000,Single)
            Me.columnGridStep.Caption = "Grid Step"
            Me.columnGridStep.DefaultValue = CType(10,Single)
            Me.columnGridColor.Caption = "Grid Color"
            Me.columnGridColor.DefaultValue = CType("-1",String)
            ' Description defaults to a single space rather than to DBNull, so a new row holds a
            ' string value in that column from the start.
            Me.columnDescription.DefaultValue = CType(" ",String)
            Me.columnpSize.DefaultValue = CType(10,Integer)
        End Sub
        
        ''' <summary>
        ''' Creates a detached scenaRow with jb and the defaults already filled in. It is not part
        ''' of Rows until AddscenaRow or Rows.Add is called, and it can be dropped without affecting
        ''' the table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewscenaRow() As scenaRow
            Return CType(Me.NewRow,scenaRow)
        End Function
        
        ''' <summary>
        ''' Hook that the base NewRow uses to construct rows. Returning a scenaRow here makes every
        ''' row in this table castable to scenaRow, which the indexer, the enumerator casts and the
        ''' event overrides rely on.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New scenaRow(builder)
        End Function
        
        ''' <summary>
        ''' Tells the base class which row type this table uses, so any array of rows it creates for
        ''' this table uses scenaRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(scenaRow)
        End Function
        
        ''' <summary>
        ''' Runs the base handler first, so ordinary DataTable.RowChanged subscribers are notified
        ''' before the typed scenaRowChanged event is raised with a new argument object.
        ''' scenaRowChangedEvent is the backing delegate that Visual Basic creates for the event.
        ''' Testing it for Nothing skips building the argument object when nobody has subscribed.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.scenaRowChangedEvent) Is Nothing) Then
                RaiseEvent scenaRowChanged(Me, New scenaRowChangeEvent(CType(e.Row,scenaRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Runs before a change is committed. Because the base handler runs first, an exception
        ''' thrown by a plain RowChanging handler prevents the typed event and aborts the change.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.scenaRowChangingEvent) Is Nothing) Then
                RaiseEvent scenaRowChanging(Me, New scenaRowChangeEvent(CType(e.Row,scenaRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised after a row is deleted. By then the row's Current values can no longer be read,
        ''' so scenaRowDeleted handlers must read column values through the Original version.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.scenaRowDeletedEvent) Is Nothing) Then
                RaiseEvent scenaRowDeleted(Me, New scenaRowChangeEvent(CType(e.Row,scenaRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised while a row is being deleted, before its state changes, so scenaRowDeleting
        ''' handlers can still read its current values.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.scenaRowDeletingEvent) Is Nothing) Then
                RaiseEvent scenaRowDeleting(Me, New scenaRowChangeEvent(CType(e.Row,scenaRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Supplies the XML schema type for this table when it is serialized by XmlSerializer
        ''' through the schema-provider mechanism. The type allows any number of XML Schema elements
        ''' plus one diffgram element, and it carries fixed attributes with the DataSet namespace
        ''' and the table's type name. As a side effect, the schema of the whole dsF3D is added to
        ''' xs, unless a byte-identical schema for the same target namespace is already there.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            ' A throwaway dsF3D instance supplies the namespace and the full DataSet schema.
            ' Nothing is read from or written to its tables.
            Dim ds As dsF3D = New dsF3D()
            ' MinOccurs 0 with MaxOccurs Decimal.MaxValue lets the sequence hold any number of
            ' elements from the XML Schema namespace, including none. Lax processing validates
            ' them only when a schema for them is known.
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            ' The diffgram wildcard has MinOccurs 1 and keeps the default MaxOccurs of 1, so
            ' exactly one element from the DataSet diffgram namespace is expected after the schema
            ' elements.
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            ' The fixed attributes let a reader tell which DataSet namespace and which typed table
            ' class the element belongs to.
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "scenaDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' GetSchemaSerializable returns the schema of the entire dsF3D. Every table's
            ' GetTypedTableSchema therefore adds or matches the same schema rather than a schema
            ' per table.
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' A duplicate check is needed only when the set already holds schemas for this target
            ' namespace. Otherwise control falls straight through to xs.Add.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' The DataSet schema is written once into s1. Each candidate in the set is
                    ' then rewritten into s2, so the two can be compared as raw bytes.
                    dsSchema.Write(s1)
                    ' Only schemas registered under the same target namespace are candidates.
                    ' Schemas under other namespaces are never compared.
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' SetLength(0) empties s2 before each candidate, so bytes from a longer
                        ' earlier schema cannot linger at its end and spoil the length test.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Streams of different lengths cannot match, so the byte loop runs only
                        ' for candidates of the same length. For example, 812 bytes against 815
                        ' skips straight to the next schema.
                        If (s1.Length = s2.Length) Then
                            ' Both positions are reset because the Write calls left the streams
                            ' positioned at their ends.
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' ReadByte advances both streams before the values are compared. The
                            ' loop therefore ends either at the end of s1 or one byte past the
                            ' first difference. With a first mismatch at index 10 of 500 bytes,
                            ' Position ends at 11, not 500, and the candidate is rejected.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' Reaching the end means every byte matched. The same schema is
                            ' already in the set, so the method returns without adding it a second
                            ' time.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' The Finally block closes both memory streams whether the loop returns early,
                    ' runs to completion, or a Write call throws.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when no identical schema was found or the namespace was absent. The DataSet
            ' schema is added, and the same type object is returned as on the early-exit path.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class UVDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Creates an empty table named "UV". The column setup in InitClass is bracketed by
        ''' BeginInit and EndInit, so the table completes its initialization once, after all columns
        ''' and constraints are defined.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "UV"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Same copy rule as the other typed tables here. Name, Prefix and MinimumCapacity are
        ''' always taken from the source, while CaseSensitive, Locale and Namespace are taken only
        ''' when they differ from the source DataSet's value. The source must have a DataSet.
        ''' </summary>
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
        
        ''' <summary>
        ''' Used when a UV table is deserialized. The base constructor restores the columns, and
        ''' InitVars then caches them by name in the column fields.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' UV column accessors return the cached DataColumn objects that the typed row code indexes
        ''' with. Each one returns Nothing if its field was never bound.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property jbColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnjb
            End Get
        End Property
        
        ''' <summary>
        ''' NameColumn is also what the typed row properties use for the UV name value, so it must
        ''' stay bound after Clone or deserialization.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        ''' <summary>
        ''' The density, range, XFun/YFun/ZFun, scale and color accessors below all follow the same
        ''' pattern. Each returns its field without any lookup, so it is only as current as the last
        ''' InitClass or InitVars call.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property UDensityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUDensity
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property VDensityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVDensity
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
        Public ReadOnly Property VMaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVMax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property VMinColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVMin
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
        Public ReadOnly Property FieldColor1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldColor1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldColor2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldColor2
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class LightsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Column fields of the Lights table. InitClass sets them at construction, and InitVars
        ''' sets them again after Clone or deserialization. The LightsRow properties read and write
        ''' values through them.
        ''' </summary>
        Private columnjb As Global.System.Data.DataColumn
        
        Private columnName As Global.System.Data.DataColumn
        
        Private columnPosition As Global.System.Data.DataColumn
        
        Private columnDirection As Global.System.Data.DataColumn
        
        Private columnType As Global.System.Data.DataColumn
        
        Private columnAmbient As Global.System.Data.DataColumn
        
        Private columnDiffuse As Global.System.Data.DataColumn
        
        Private columnSpecular As Global.System.Data.DataColumn
        
        Private columnEnabled As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Integer column pripadaSceni. InitClass gives it no default value, so it holds DBNull in
        ''' a new row until it is set.
        ''' </summary>
        Private columnpripadaSceni As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Creates an empty "Lights" table. InitClass runs between BeginInit and EndInit to add the
        ''' ten columns and the jb key.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Lights"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies the table-level settings of an existing table. CaseSensitive, Locale and
        ''' Namespace are taken only where they differ from that table's DataSet. The source must be
        ''' inside a DataSet.
        ''' </summary>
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
        
        ''' <summary>
        ''' Deserialization constructor. InitVars runs after the base has restored the columns, so
        ''' the column fields are bound before any LightsRow accessor uses them.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' LightsRow.Name reads and writes through this column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        ''' <summary>
        ''' Byte column used by LightsRow.Type, so only values from 0 to 255 can be stored.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnType
            End Get
        End Property
        
        ''' <summary>
        ''' Boolean column used by LightsRow.Enabled. It has no default value, so on a new light the
        ''' getter throws StrongTypingException until Enabled is assigned.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property EnabledColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEnabled
            End Get
        End Property
        
        ''' <summary>
        ''' Returns the Integer pripadaSceni column, which has no typed property in LightsRow and is
        ''' read through this accessor or by name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property pripadaSceniColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpripadaSceni
            End Get
        End Property
        
        ''' <summary>
        ''' Typed events raised by the OnRow overrides below. Each passes subscribers a
        ''' LightsRowChangeEvent instead of the plain DataRowChangeEventArgs.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event LightsRowChanging As LightsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event LightsRowChanged As LightsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event LightsRowDeleting As LightsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event LightsRowDeleted As LightsRowChangeEventHandler
        
        ''' <summary>
        ''' Adds a row created by NewLightsRow. The unique key on jb is enforced at this point, and
        ''' a row already attached to a table cannot be added again.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddLightsRow(ByVal row As LightsRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Enumerates Rows, so For Each over the table yields LightsRow objects in row order.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' Schema-only copy. InitVars runs on the clone so that its cached column fields match the
        ''' clone's own columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As LightsDataTable = CType(MyBase.Clone,LightsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' The base class uses this to create new instances, which keeps clones typed as
        ''' LightsDataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New LightsDataTable()
        End Function
        
        ''' <summary>
        ''' Rebinds the ten column fields by name. Any name absent from Columns leaves the matching
        ''' field set to Nothing.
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
        ''' Builds the Lights schema. Position, Direction, Ambient, Diffuse and Specular are String,
        ''' Type is Byte, Enabled is Boolean and pripadaSceni is Integer. Unlike the scena table, no
        ''' defaults are assigned, so every column except jb starts as DBNull in a new row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnjb = New Global.System.Data.DataColumn("jb", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnjb)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnPosition = New Global.System.Data.DataColumn("Position", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPosition)
            Me.columnDirection = New Global.System.Data.DataColumn("Direction", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDirection)
            Me.columnType = New Global.System.Data.DataColumn("Type", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnType)
            Me.columnAmbient = New Global.System.Data.DataColumn("Ambient", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmbient)
            Me.columnDiffuse = New Global.System.Data.DataColumn("Diffuse", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDiffuse)
            Me.columnSpecular = New Global.System.Data.DataColumn("Specular", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpecular)
            Me.columnEnabled = New Global.System.Data.DataColumn("Enabled", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEnabled)
            Me.columnpripadaSceni = New Global.System.Data.DataColumn("pripadaSceni", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpripadaSceni)
            ' The True argument makes jb the primary key. Together with AutoIncrement, it gives
            ' each new light a distinct key, such as 0, 1 and 2 for the first three rows.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnjb}, true))
            Me.columnjb.AutoIncrement = true
            Me.columnjb.AllowDBNull = false
            Me.columnjb.Unique = true
        End Sub
        
        ''' <summary>
        ''' Returns a detached LightsRow with jb already assigned. The row joins the table only
        ''' through AddLightsRow or Rows.Add.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewLightsRow() As LightsRow
            Return CType(Me.NewRow,LightsRow)
        End Function
        
        ''' <summary>
        ''' Constructs every row of this table as a LightsRow. The casts in the event overrides
        ''' depend on this.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New LightsRow(builder)
        End Function
        
        ''' <summary>
        ''' Reports LightsRow as the row type, so arrays of rows that the base class creates use
        ''' that type.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(LightsRow)
        End Function
        
        ''' <summary>
        ''' Calls the base handler first, then raises the typed event. The Nothing check on the
        ''' LightsRowChangedEvent backing delegate avoids creating a LightsRowChangeEvent when
        ''' nobody listens.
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
        ''' Raised before a change is applied. A handler that throws aborts the change, and the
        ''' typed event is skipped if a base handler throws first.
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
        ''' When LightsRowDeleted fires, the row's current values can no longer be read. Handlers
        ''' should inspect the deleted data through the Original version.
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
        ''' LightsRowDeleting fires while the row is still intact, which is the last point at which
        ''' its current values can be read.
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
        ''' Same schema provider as in scenaDataTable, differing only in the fixed tableTypeName
        ''' "LightsDataTable". The dsF3D schema is added to xs unless a byte-identical schema for
        ''' its target namespace is already present, in which case the existing one is left as it
        ''' is.
        ''' </summary>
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
            attribute2.FixedValue = "LightsDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' The schema belongs to the whole DataSet, so repeated calls from different tables of
            ' dsF3D against the same set add it once, provided the written forms compare equal
            ' byte for byte.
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
                            
                            ' Compares byte by byte. ReadByte moves both positions, so Position
                            ' equals Length only if every byte matched.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' A full match means the set already contains this schema, and the
                            ' type is returned without adding anything.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' Both streams are closed on every exit path, including an exception from a
                    ' schema Write.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Adds the DataSet schema when no equal copy was found.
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
        ''' Creates an empty "parametri" table, with InitClass bracketed by BeginInit and EndInit.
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
        ''' Copy constructor with the same logic as the other tables. It copies the name and
        ''' table-level settings, not columns or rows, and needs the source table's DataSet.
        ''' </summary>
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
        
        ''' <summary>
        ''' Deserialization constructor. InitVars re-caches the restored columns so that the
        ''' parametriRow accessors can find them.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' parametriRow.Name reads and writes through this column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        ''' <summary>
        ''' parametriRow.Value reads this column as a Single, so DBNull in it makes that getter
        ''' throw StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnValue
            End Get
        End Property
        
        ''' <summary>
        ''' pripadaUVColumn and pripadaUColumn return their cached columns, which are Nothing until
        ''' InitClass or InitVars has bound them.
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
        ''' Zero-based typed indexer. For example, with two rows Item(1) returns the second row as a
        ''' parametriRow, and Item(2) throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As parametriRow
            Get
                Return CType(Me.Rows(index),parametriRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Typed parametri events; each delivers a parametriRowChangeEvent holding the affected row
        ''' and its action.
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
        ''' Adds a parametriRow to Rows and enforces the table's constraints at that moment.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddparametriRow(ByVal row As parametriRow)
            Me.Rows.Add(row)
        End Sub
    End Class
    
    Partial Public Class FramesDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Creates the empty "Frames" table. The eight columns and the jb key come from InitClass,
        ''' which runs between BeginInit and EndInit.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub New()
            MyBase.New
            Me.TableName = "Frames"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies the source table's name, Prefix and MinimumCapacity, plus its CaseSensitive,
        ''' Locale and Namespace only where they differ from its DataSet's values.
        ''' </summary>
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
        
        ''' <summary>
        ''' After deserialization, InitVars binds the Frames column fields to the restored columns
        ''' by name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' The accessors return the cached columns. jb, cz, cy, cx, az, ay, ax and pripadaSceni are
        ''' all reached this way, under their short names as they stand.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property jbColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnjb
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property czColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncz
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property cyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property cxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncx
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property azColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnaz
            End Get
        End Property
        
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property pripadaSceniColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpripadaSceni
            End Get
        End Property
        
        ''' <summary>
        ''' Adds a FramesRow. jb uniqueness is checked at this point.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddFramesRow(ByVal row As FramesRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Provides For Each support over Rows, yielding FramesRow objects in row order.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' Calls Clone and then InitVars, so the copy's typed column properties point at the copy's
        ''' own columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As FramesDataTable = CType(MyBase.Clone,FramesDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' The base class calls this to create new instances, so cloned tables stay
        ''' FramesDataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New FramesDataTable()
        End Function
        
        ''' <summary>
        ''' Binds the eight column fields by name. The names must match those used in InitClass.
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
        ''' Frames schema: an Integer jb key, six Single columns cz, cy, cx, az, ay and ax, and an
        ''' Integer pripadaSceni. No defaults are set, so all Single columns start as DBNull in a
        ''' new row. The columns are added in the order cz, cy, cx, then az, ay, ax, which fixes
        ''' their ordinals at 1 to 6.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnjb = New Global.System.Data.DataColumn("jb", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnjb)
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
            ' True marks the constraint as the primary key. With AutoIncrement, the first frame
            ' gets jb 0 and the next gets 1.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnjb}, true))
            Me.columnjb.AutoIncrement = true
            Me.columnjb.AllowDBNull = false
            Me.columnjb.Unique = true
        End Sub
        
        ''' <summary>
        ''' Returns a detached FramesRow with jb set. Add it with AddFramesRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewFramesRow() As FramesRow
            Return CType(Me.NewRow,FramesRow)
        End Function
        
        ''' <summary>
        ''' Constructs rows as FramesRow, so the casts in the event overrides succeed.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New FramesRow(builder)
        End Function
        
        ''' <summary>
        ''' Declares FramesRow as this table's row type.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(FramesRow)
        End Function
        
        ''' <summary>
        ''' Raises FramesRowChanged after the base RowChanged handlers, and skips creating the
        ''' argument when no handler is attached.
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
        ''' FramesRowChanging runs before the change is committed; an exception thrown here aborts
        ''' it.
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
        ''' After deletion, only the Original values of the row remain readable.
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
        ''' FramesRowDeleting fires while the current values still exist.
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
        ''' Schema provider for FramesDataTable. The logic is the same as in the other tables, with
        ''' tableTypeName set to "FramesDataTable".
        ''' </summary>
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
            attribute2.FixedValue = "FramesDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' When nothing is registered for the target namespace, the comparison is skipped
            ' entirely.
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
                        ' The length test comes first; only writes of equal length are compared
                        ' byte by byte.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' A full match means the schema is already in xs, and the type is
                            ' returned without adding it.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' Both streams are released whether the method returns from inside the loop or
                    ' leaves it normally.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Adds the dsF3D schema and returns the type.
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
        ''' Creates the empty "CA" table, with InitClass between BeginInit and EndInit.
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
        ''' Same copy constructor logic as the other tables; it requires table.DataSet.
        ''' </summary>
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
        
        ''' <summary>
        ''' Deserialization constructor followed by InitVars, so the CA column fields refer to the
        ''' restored columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' The CA column accessors return cached DataColumn objects for jb, pripadaSceni, nivoa,
        ''' yPolja, xPolja, bojaKocke, bojaLinije, xRot, yRot, zRot, w, h, l, space and xPos, each
        ''' bound by InitClass or InitVars.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property jbColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnjb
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
        
        ''' <summary>
        ''' Typed change events for CA rows; subscribers receive a CARowChangeEvent with the CARow
        ''' and its action.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event CARowChanging As CARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event CARowChanged As CARowChangeEventHandler
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class UVRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Navigates the "scena_UV" relation from this UV row to its parent scena row, returning
        ''' Nothing when no parent matches. Assigning a scenaRow copies the parent's key into this
        ''' row's relation columns. The relation is looked up by name on every access, so if no
        ''' relation of that name exists, the lookup yields Nothing and the call fails.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property scenaRow() As scenaRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("scena_UV")),scenaRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("scena_UV"))
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class LightsRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Cached typed table, set once in the constructor so that every property reaches the
        ''' Lights columns without casting Table again.
        ''' </summary>
        Private tableLights As LightsDataTable
        
        ''' <summary>
        ''' Rows are created through the table's NewRowFromBuilder. The builder attaches the row to
        ''' its table, which is why Me.Table can be cast to LightsDataTable here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableLights = CType(Me.Table,LightsDataTable)
        End Sub
        
        ''' <summary>
        ''' Reads Name as a String. A DBNull value makes the cast throw InvalidCastException, which
        ''' is rethrown as StrongTypingException naming the column and table, with the original
        ''' exception as the inner one. Check the row's IsNull on NameColumn first if the value may
        ''' be unset.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Name() As String
            Get
                Try 
                    Return CType(Me(Me.tableLights.NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Name' in table 'Lights' is DBNull.", e)
                End Try
            End Get
            Set
                ' Writes through the cached column object, so the column is resolved once in the
                ' constructor rather than on every assignment.
                Me(Me.tableLights.NameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Byte-typed Type. DBNull makes the getter throw StrongTypingException, and because the
        ''' column has no default, a new light must have Type assigned before it is read.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Type() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableLights.TypeColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Type' in table 'Lights' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLights.TypeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Enabled has no default either, so reading it on a fresh row throws StrongTypingException
        ''' rather than returning False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Enabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableLights.EnabledColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Enabled' in table 'Lights' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLights.EnabledColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Parent scena of this light through the "scena_Lights" relation. The getter returns
        ''' Nothing when no parent matches, and assigning a row sets the relation columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property scenaRow() As scenaRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("scena_Lights")),scenaRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("scena_Lights"))
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class parametriRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Cached parametriDataTable used by the typed accessors.
        ''' </summary>
        Private tableparametri As parametriDataTable
        
        ''' <summary>
        ''' The row builder has already attached the row to its table, so the cast of Me.Table holds
        ''' for rows made by parametriDataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableparametri = CType(Me.Table,parametriDataTable)
        End Sub
        
        ''' <summary>
        ''' The Name getter wraps the DBNull cast failure in a StrongTypingException that names the
        ''' column and table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Name() As String
            Get
                Try 
                    Return CType(Me(Me.tableparametri.NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Name' in table 'parametri' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableparametri.NameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Value is read as a Single. For example, a stored 2.5 returns 2.5, while DBNull throws
        ''' StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Value() As Single
            Get
                Try 
                    Return CType(Me(Me.tableparametri.ValueColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Value' in table 'parametri' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableparametri.ValueColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Parent UV row through the "UV_parametri" relation. The getter gives Nothing for a
        ''' parameter that has no matching UV row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property UVRow() As UVRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("UV_parametri")),UVRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("UV_parametri"))
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class dynParametriRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Caches the dynParametri table in tabledynParametri, through which the typed accessors
        ''' below read their columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabledynParametri = CType(Me.Table,dynParametriDataTable)
        End Sub
        
        ''' <summary>
        ''' Name of a dynParametri row; a DBNull value surfaces as StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Name() As String
            Get
                Try 
                    Return CType(Me(Me.tabledynParametri.NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Name' in table 'dynParametri' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledynParametri.NameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' funkcija is read and written as a String; an unset value throws StrongTypingException on
        ''' read.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property funkcija() As String
            Get
                Try 
                    Return CType(Me(Me.tabledynParametri.funkcijaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'funkcija' in table 'dynParametri' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledynParametri.funkcijaColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class CARow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Parent scena of this CA row through "scena_CA"; the getter returns Nothing when no
        ''' parent matches.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property scenaRow() As scenaRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("scena_CA")),scenaRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("scena_CA"))
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the Matrix child rows of this CA row. If the table has no relation named
        ''' "CA_Matrix", it returns an empty array instead of failing: New MatrixRow(-1) {} has
        ''' upper bound -1 and so length 0. Callers can therefore loop over the result without a
        ''' Nothing check.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GetMatrixRows() As MatrixRow()
            If (Me.Table.ChildRelations("CA_Matrix") Is Nothing) Then
                Return New MatrixRow(-1) {}
            Else
                ' GetChildRows builds its array with the child table's row type, so the cast to
                ' MatrixRow() holds as long as the child table creates MatrixRow rows.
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
        ''' Cached MatrixDataTable used by the value property.
        ''' </summary>
        Private tableMatrix As MatrixDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMatrix = CType(Me.Table,MatrixDataTable)
        End Sub
        
        ''' <summary>
        ''' The property is itself named value, so inside Set the name value refers to the setter's
        ''' parameter, which is what gets stored. Reading DBNull throws StrongTypingException, and
        ''' stored values are Bytes from 0 to 255.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property value() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableMatrix.valueColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'value' in table 'Matrix' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMatrix.valueColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class FileInfoRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Cached FileInfoDataTable used by both properties.
        ''' </summary>
        Private tableFileInfo As FileInfoDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableFileInfo = CType(Me.Table,FileInfoDataTable)
        End Sub
        
        ''' <summary>
        ''' FileVersion casts without a Try, so a DBNull value raises InvalidCastException directly,
        ''' whereas Changes reports StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FileVersion() As String
            Get
                Return CType(Me(Me.tableFileInfo.FileVersionColumn),String)
            End Get
            Set
                Me(Me.tableFileInfo.FileVersionColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Changes wraps the DBNull cast failure in a StrongTypingException that names the column
        ''' and table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Changes() As String
            Get
                Try 
                    Return CType(Me(Me.tableFileInfo.ChangesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Changes' in table 'FileInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFileInfo.ChangesColumn) = value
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
        ''' The row that triggered the event; it is set once in the constructor and exposed
        ''' read-only.
        ''' </summary>
        Private eventRow As scenaRow
        
        ''' <summary>
        ''' What happened to the row, such as Add, Change or Delete, taken from
        ''' DataRowChangeEventArgs.Action in the table's override.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Captures the row and the action. scenaDataTable's OnRow overrides create one instance
        ''' for each event they raise.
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
        ''' Set only in the constructor, so an argument object does not change after it has been
        ''' handed to subscribers.
        ''' </summary>
        Private eventRow As UVRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Wraps a UVRow and its action for UV row event handlers.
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
        ''' The LightsRow passed in by LightsDataTable's OnRow overrides, already cast from e.Row.
        ''' </summary>
        Private eventRow As LightsRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Created per event by LightsDataTable; its Row and Action stay fixed afterward.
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
        ''' Typed parametri row stored for handlers; it is never reassigned after construction.
        ''' </summary>
        Private eventRow As parametriRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Captures the parametri row and action for the parametri row events.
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
        ''' Holds the dynParametriRow for handlers, assigned once in the constructor.
        ''' </summary>
        Private eventRow As dynParametriRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Captures a dynParametri row and its action.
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
        ''' Holds the URow for handlers of the U row events.
        ''' </summary>
        Private eventRow As URow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Captures a U row and its action; both are then read through the read-only properties.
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
        ''' The FramesRow that FramesDataTable passes when it raises a Frames event.
        ''' </summary>
        Private eventRow As FramesRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' FramesDataTable's OnRow overrides call this with the cast row and e.Action.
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
        ''' The CARow delivered to CARowChanging and CARowChanged handlers.
        ''' </summary>
        Private eventRow As CARow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Captures a CA row and its action.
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
        ''' The MatrixRow delivered to Matrix row event handlers.
        ''' </summary>
        Private eventRow As MatrixRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Captures a Matrix row and its action.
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
    Public Class FileInfoRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' The FileInfoRow delivered to FileInfo row event handlers.
        ''' </summary>
        Private eventRow As FileInfoRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Captures a FileInfo row and its action; the values are exposed read-only through Row and
        ''' Action.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As FileInfoRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As FileInfoRow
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
End Class
