'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("dsProjekat"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class dsProjekat
    Inherits Global.System.Data.DataSet
    
    Private tablescena As scenaDataTable
    
    Private tableUV As UVDataTable
    
    Private tableLights As LightsDataTable
    
    Private tableparametri As parametriDataTable
    
    Private tabledynParametri As dynParametriDataTable
    
    Private tableU As UDataTable
    
    Private tableFrames As FramesDataTable
    
    Private tableCA As CADataTable
    
    Private tableMatrix As MatrixDataTable
    
    Private relationscena_UV As Global.System.Data.DataRelation
    
    Private relationscena_Lights As Global.System.Data.DataRelation
    
    Private relationUV_parametri As Global.System.Data.DataRelation
    
    Private relationUV_dynParametri As Global.System.Data.DataRelation
    
    Private relationscena_U As Global.System.Data.DataRelation
    
    Private relationU_parametri As Global.System.Data.DataRelation
    
    Private relationU_dynParametri As Global.System.Data.DataRelation
    
    Private relationscena_Frames As Global.System.Data.DataRelation
    
    Private relationscena_CA As Global.System.Data.DataRelation
    
    Private relationCA_Matrix As Global.System.Data.DataRelation
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("scena")) Is Nothing) Then
                MyBase.Tables.Add(New scenaDataTable(ds.Tables("scena")))
            End If
            If (Not (ds.Tables("UV")) Is Nothing) Then
                MyBase.Tables.Add(New UVDataTable(ds.Tables("UV")))
            End If
            If (Not (ds.Tables("Lights")) Is Nothing) Then
                MyBase.Tables.Add(New LightsDataTable(ds.Tables("Lights")))
            End If
            If (Not (ds.Tables("parametri")) Is Nothing) Then
                MyBase.Tables.Add(New parametriDataTable(ds.Tables("parametri")))
            End If
            If (Not (ds.Tables("dynParametri")) Is Nothing) Then
                MyBase.Tables.Add(New dynParametriDataTable(ds.Tables("dynParametri")))
            End If
            If (Not (ds.Tables("U")) Is Nothing) Then
                MyBase.Tables.Add(New UDataTable(ds.Tables("U")))
            End If
            If (Not (ds.Tables("Frames")) Is Nothing) Then
                MyBase.Tables.Add(New FramesDataTable(ds.Tables("Frames")))
            End If
            If (Not (ds.Tables("CA")) Is Nothing) Then
                MyBase.Tables.Add(New CADataTable(ds.Tables("CA")))
            End If
            If (Not (ds.Tables("Matrix")) Is Nothing) Then
                MyBase.Tables.Add(New MatrixDataTable(ds.Tables("Matrix")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property scena() As scenaDataTable
        Get
            Return Me.tablescena
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property UV() As UVDataTable
        Get
            Return Me.tableUV
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Lights() As LightsDataTable
        Get
            Return Me.tableLights
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property parametri() As parametriDataTable
        Get
            Return Me.tableparametri
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dynParametri() As dynParametriDataTable
        Get
            Return Me.tabledynParametri
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property U() As UDataTable
        Get
            Return Me.tableU
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Frames() As FramesDataTable
        Get
            Return Me.tableFrames
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property CA() As CADataTable
        Get
            Return Me.tableCA
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Matrix() As MatrixDataTable
        Get
            Return Me.tableMatrix
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dsProjekat = CType(MyBase.Clone,dsProjekat)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("scena")) Is Nothing) Then
                MyBase.Tables.Add(New scenaDataTable(ds.Tables("scena")))
            End If
            If (Not (ds.Tables("UV")) Is Nothing) Then
                MyBase.Tables.Add(New UVDataTable(ds.Tables("UV")))
            End If
            If (Not (ds.Tables("Lights")) Is Nothing) Then
                MyBase.Tables.Add(New LightsDataTable(ds.Tables("Lights")))
            End If
            If (Not (ds.Tables("parametri")) Is Nothing) Then
                MyBase.Tables.Add(New parametriDataTable(ds.Tables("parametri")))
            End If
            If (Not (ds.Tables("dynParametri")) Is Nothing) Then
                MyBase.Tables.Add(New dynParametriDataTable(ds.Tables("dynParametri")))
            End If
            If (Not (ds.Tables("U")) Is Nothing) Then
                MyBase.Tables.Add(New UDataTable(ds.Tables("U")))
            End If
            If (Not (ds.Tables("Frames")) Is Nothing) Then
                MyBase.Tables.Add(New FramesDataTable(ds.Tables("Frames")))
            End If
            If (Not (ds.Tables("CA")) Is Nothing) Then
                MyBase.Tables.Add(New CADataTable(ds.Tables("CA")))
            End If
            If (Not (ds.Tables("Matrix")) Is Nothing) Then
                MyBase.Tables.Add(New MatrixDataTable(ds.Tables("Matrix")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tablescena = CType(MyBase.Tables("scena"),scenaDataTable)
        If (initTable = true) Then
            If (Not (Me.tablescena) Is Nothing) Then
                Me.tablescena.InitVars
            End If
        End If
        Me.tableUV = CType(MyBase.Tables("UV"),UVDataTable)
        If (initTable = true) Then
            If (Not (Me.tableUV) Is Nothing) Then
                Me.tableUV.InitVars
            End If
        End If
        Me.tableLights = CType(MyBase.Tables("Lights"),LightsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableLights) Is Nothing) Then
                Me.tableLights.InitVars
            End If
        End If
        Me.tableparametri = CType(MyBase.Tables("parametri"),parametriDataTable)
        If (initTable = true) Then
            If (Not (Me.tableparametri) Is Nothing) Then
                Me.tableparametri.InitVars
            End If
        End If
        Me.tabledynParametri = CType(MyBase.Tables("dynParametri"),dynParametriDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledynParametri) Is Nothing) Then
                Me.tabledynParametri.InitVars
            End If
        End If
        Me.tableU = CType(MyBase.Tables("U"),UDataTable)
        If (initTable = true) Then
            If (Not (Me.tableU) Is Nothing) Then
                Me.tableU.InitVars
            End If
        End If
        Me.tableFrames = CType(MyBase.Tables("Frames"),FramesDataTable)
        If (initTable = true) Then
            If (Not (Me.tableFrames) Is Nothing) Then
                Me.tableFrames.InitVars
            End If
        End If
        Me.tableCA = CType(MyBase.Tables("CA"),CADataTable)
        If (initTable = true) Then
            If (Not (Me.tableCA) Is Nothing) Then
                Me.tableCA.InitVars
            End If
        End If
        Me.tableMatrix = CType(MyBase.Tables("Matrix"),MatrixDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMatrix) Is Nothing) Then
                Me.tableMatrix.InitVars
            End If
        End If
        Me.relationscena_UV = Me.Relations("scena_UV")
        Me.relationscena_Lights = Me.Relations("scena_Lights")
        Me.relationUV_parametri = Me.Relations("UV_parametri")
        Me.relationUV_dynParametri = Me.Relations("UV_dynParametri")
        Me.relationscena_U = Me.Relations("scena_U")
        Me.relationU_parametri = Me.Relations("U_parametri")
        Me.relationU_dynParametri = Me.Relations("U_dynParametri")
        Me.relationscena_Frames = Me.Relations("scena_Frames")
        Me.relationscena_CA = Me.Relations("scena_CA")
        Me.relationCA_Matrix = Me.Relations("CA_Matrix")
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "dsProjekat"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsProjekat.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tablescena = New scenaDataTable()
        MyBase.Tables.Add(Me.tablescena)
        Me.tableUV = New UVDataTable()
        MyBase.Tables.Add(Me.tableUV)
        Me.tableLights = New LightsDataTable()
        MyBase.Tables.Add(Me.tableLights)
        Me.tableparametri = New parametriDataTable()
        MyBase.Tables.Add(Me.tableparametri)
        Me.tabledynParametri = New dynParametriDataTable()
        MyBase.Tables.Add(Me.tabledynParametri)
        Me.tableU = New UDataTable()
        MyBase.Tables.Add(Me.tableU)
        Me.tableFrames = New FramesDataTable()
        MyBase.Tables.Add(Me.tableFrames)
        Me.tableCA = New CADataTable()
        MyBase.Tables.Add(Me.tableCA)
        Me.tableMatrix = New MatrixDataTable()
        MyBase.Tables.Add(Me.tableMatrix)
        Me.relationscena_UV = New Global.System.Data.DataRelation("scena_UV", New Global.System.Data.DataColumn() {Me.tablescena.jbColumn}, New Global.System.Data.DataColumn() {Me.tableUV.pripadaSceniColumn}, false)
        Me.Relations.Add(Me.relationscena_UV)
        Me.relationscena_Lights = New Global.System.Data.DataRelation("scena_Lights", New Global.System.Data.DataColumn() {Me.tablescena.jbColumn}, New Global.System.Data.DataColumn() {Me.tableLights.pripadaSceniColumn}, false)
        Me.Relations.Add(Me.relationscena_Lights)
        Me.relationUV_parametri = New Global.System.Data.DataRelation("UV_parametri", New Global.System.Data.DataColumn() {Me.tableUV.jbColumn}, New Global.System.Data.DataColumn() {Me.tableparametri.pripadaUVColumn}, false)
        Me.Relations.Add(Me.relationUV_parametri)
        Me.relationUV_dynParametri = New Global.System.Data.DataRelation("UV_dynParametri", New Global.System.Data.DataColumn() {Me.tableUV.jbColumn}, New Global.System.Data.DataColumn() {Me.tabledynParametri.pripadaUVColumn}, false)
        Me.Relations.Add(Me.relationUV_dynParametri)
        Me.relationscena_U = New Global.System.Data.DataRelation("scena_U", New Global.System.Data.DataColumn() {Me.tablescena.jbColumn}, New Global.System.Data.DataColumn() {Me.tableU.pripadaSceniColumn}, false)
        Me.Relations.Add(Me.relationscena_U)
        Me.relationU_parametri = New Global.System.Data.DataRelation("U_parametri", New Global.System.Data.DataColumn() {Me.tableU.jbColumn}, New Global.System.Data.DataColumn() {Me.tableparametri.pripadaUColumn}, false)
        Me.Relations.Add(Me.relationU_parametri)
        Me.relationU_dynParametri = New Global.System.Data.DataRelation("U_dynParametri", New Global.System.Data.DataColumn() {Me.tableU.jbColumn}, New Global.System.Data.DataColumn() {Me.tabledynParametri.pripadaUColumn}, false)
        Me.Relations.Add(Me.relationU_dynParametri)
        Me.relationscena_Frames = New Global.System.Data.DataRelation("scena_Frames", New Global.System.Data.DataColumn() {Me.tablescena.jbColumn}, New Global.System.Data.DataColumn() {Me.tableFrames.pripadaSceniColumn}, false)
        Me.Relations.Add(Me.relationscena_Frames)
        Me.relationscena_CA = New Global.System.Data.DataRelation("scena_CA", New Global.System.Data.DataColumn() {Me.tablescena.jbColumn}, New Global.System.Data.DataColumn() {Me.tableCA.pripadaSceniColumn}, false)
        Me.Relations.Add(Me.relationscena_CA)
        Me.relationCA_Matrix = New Global.System.Data.DataRelation("CA_Matrix", New Global.System.Data.DataColumn() {Me.tableCA.jbColumn}, New Global.System.Data.DataColumn() {Me.tableMatrix.pripadaCAColumn}, false)
        Me.Relations.Add(Me.relationCA_Matrix)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializescena() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeUV() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeLights() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeparametri() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializedynParametri() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeU() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeFrames() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeCA() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeMatrix() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As dsProjekat = New dsProjekat()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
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
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class scenaDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnjb As Global.System.Data.DataColumn
        
        Private columnName As Global.System.Data.DataColumn
        
        Private columnBackgroundColor As Global.System.Data.DataColumn
        
        Private columnLighting As Global.System.Data.DataColumn
        
        Private columnFillMode As Global.System.Data.DataColumn
        
        Private columnShadeMode As Global.System.Data.DataColumn
        
        Private columnAmbientColor As Global.System.Data.DataColumn
        
        Private columnGridMinValue As Global.System.Data.DataColumn
        
        Private columnGridMaxValue As Global.System.Data.DataColumn
        
        Private columnGridStep As Global.System.Data.DataColumn
        
        Private columnGridColor As Global.System.Data.DataColumn
        
        Private columnDescription As Global.System.Data.DataColumn
        
        Private columnpSize As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "scena"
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
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event scenaRowChanging As scenaRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event scenaRowChanged As scenaRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event scenaRowDeleting As scenaRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event scenaRowDeleted As scenaRowChangeEventHandler
        
    End Class
    
End Class
