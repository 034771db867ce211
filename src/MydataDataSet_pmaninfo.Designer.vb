Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("MydataDataSet_pmaninfo"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class MydataDataSet_pmaninfo
    Inherits Global.System.Data.DataSet
    
    Private tablepmaninfo As pmaninfoDataTable
    
    Private tablemytable As mytableDataTable
    
    Private tablemytable_records As mytable_recordsDataTable
    
    Private tablemytable_check As mytable_checkDataTable
    
    Private tablemytable_Paddress As mytable_PaddressDataTable
    
    Private tablemytble_hz1 As mytble_hz1DataTable
    
    Private tablemytbl_hz2 As mytbl_hz2DataTable
    
    Private tablemytbl_hz3 As mytbl_hz3DataTable
    
    Private tablemytble_DownData As mytble_DownDataDataTable
    
    Private tablemytable_records_en As mytable_records_enDataTable
    
    Private tablemyTable_Check_en As myTable_Check_enDataTable
    
    Private tablemytble_hz1_en As mytble_hz1_enDataTable
    
    Private tablemytble_hz2_en As mytble_hz2_enDataTable
    
    Private tablemytbl_hz3_en As mytbl_hz3_enDataTable
    
    Private _tablemytble_hz1_en_ok As _mytble_hz1_en_okDataTable
    
    Private tablemyTable_Drop As myTable_DropDataTable
    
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
            If (Not (ds.Tables("pmaninfo")) Is Nothing) Then
                MyBase.Tables.Add(New pmaninfoDataTable(ds.Tables("pmaninfo")))
            End If
            If (Not (ds.Tables("mytable")) Is Nothing) Then
                MyBase.Tables.Add(New mytableDataTable(ds.Tables("mytable")))
            End If
            If (Not (ds.Tables("mytable_records")) Is Nothing) Then
                MyBase.Tables.Add(New mytable_recordsDataTable(ds.Tables("mytable_records")))
            End If
            If (Not (ds.Tables("mytable_check")) Is Nothing) Then
                MyBase.Tables.Add(New mytable_checkDataTable(ds.Tables("mytable_check")))
            End If
            If (Not (ds.Tables("mytable_Paddress")) Is Nothing) Then
                MyBase.Tables.Add(New mytable_PaddressDataTable(ds.Tables("mytable_Paddress")))
            End If
            If (Not (ds.Tables("mytble_hz1")) Is Nothing) Then
                MyBase.Tables.Add(New mytble_hz1DataTable(ds.Tables("mytble_hz1")))
            End If
            If (Not (ds.Tables("mytbl_hz2")) Is Nothing) Then
                MyBase.Tables.Add(New mytbl_hz2DataTable(ds.Tables("mytbl_hz2")))
            End If
            If (Not (ds.Tables("mytbl_hz3")) Is Nothing) Then
                MyBase.Tables.Add(New mytbl_hz3DataTable(ds.Tables("mytbl_hz3")))
            End If
            If (Not (ds.Tables("mytble_DownData")) Is Nothing) Then
                MyBase.Tables.Add(New mytble_DownDataDataTable(ds.Tables("mytble_DownData")))
            End If
            If (Not (ds.Tables("mytable_records_en")) Is Nothing) Then
                MyBase.Tables.Add(New mytable_records_enDataTable(ds.Tables("mytable_records_en")))
            End If
            If (Not (ds.Tables("myTable_Check_en")) Is Nothing) Then
                MyBase.Tables.Add(New myTable_Check_enDataTable(ds.Tables("myTable_Check_en")))
            End If
            If (Not (ds.Tables("mytble_hz1_en")) Is Nothing) Then
                MyBase.Tables.Add(New mytble_hz1_enDataTable(ds.Tables("mytble_hz1_en")))
            End If
            If (Not (ds.Tables("mytble_hz2_en")) Is Nothing) Then
                MyBase.Tables.Add(New mytble_hz2_enDataTable(ds.Tables("mytble_hz2_en")))
            End If
            If (Not (ds.Tables("mytbl_hz3_en")) Is Nothing) Then
                MyBase.Tables.Add(New mytbl_hz3_enDataTable(ds.Tables("mytbl_hz3_en")))
            End If
            If (Not (ds.Tables("mytble_hz1_en-ok")) Is Nothing) Then
                MyBase.Tables.Add(New _mytble_hz1_en_okDataTable(ds.Tables("mytble_hz1_en-ok")))
            End If
            If (Not (ds.Tables("myTable_Drop")) Is Nothing) Then
                MyBase.Tables.Add(New myTable_DropDataTable(ds.Tables("myTable_Drop")))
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
    Public ReadOnly Property pmaninfo() As pmaninfoDataTable
        Get
            Return Me.tablepmaninfo
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property mytable() As mytableDataTable
        Get
            Return Me.tablemytable
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property mytable_records() As mytable_recordsDataTable
        Get
            Return Me.tablemytable_records
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property mytable_check() As mytable_checkDataTable
        Get
            Return Me.tablemytable_check
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property mytable_Paddress() As mytable_PaddressDataTable
        Get
            Return Me.tablemytable_Paddress
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property mytble_hz1() As mytble_hz1DataTable
        Get
            Return Me.tablemytble_hz1
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property mytbl_hz2() As mytbl_hz2DataTable
        Get
            Return Me.tablemytbl_hz2
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property mytbl_hz3() As mytbl_hz3DataTable
        Get
            Return Me.tablemytbl_hz3
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property mytble_DownData() As mytble_DownDataDataTable
        Get
            Return Me.tablemytble_DownData
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property mytable_records_en() As mytable_records_enDataTable
        Get
            Return Me.tablemytable_records_en
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property myTable_Check_en() As myTable_Check_enDataTable
        Get
            Return Me.tablemyTable_Check_en
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property mytble_hz1_en() As mytble_hz1_enDataTable
        Get
            Return Me.tablemytble_hz1_en
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property mytble_hz2_en() As mytble_hz2_enDataTable
        Get
            Return Me.tablemytble_hz2_en
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property mytbl_hz3_en() As mytbl_hz3_enDataTable
        Get
            Return Me.tablemytbl_hz3_en
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property _mytble_hz1_en_ok() As _mytble_hz1_en_okDataTable
        Get
            Return Me._tablemytble_hz1_en_ok
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property myTable_Drop() As myTable_DropDataTable
        Get
            Return Me.tablemyTable_Drop
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(True),  _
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
        Dim cln As MydataDataSet_pmaninfo = CType(MyBase.Clone,MydataDataSet_pmaninfo)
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
            If (Not (ds.Tables("pmaninfo")) Is Nothing) Then
                MyBase.Tables.Add(New pmaninfoDataTable(ds.Tables("pmaninfo")))
            End If
            If (Not (ds.Tables("mytable")) Is Nothing) Then
                MyBase.Tables.Add(New mytableDataTable(ds.Tables("mytable")))
            End If
            If (Not (ds.Tables("mytable_records")) Is Nothing) Then
                MyBase.Tables.Add(New mytable_recordsDataTable(ds.Tables("mytable_records")))
            End If
            If (Not (ds.Tables("mytable_check")) Is Nothing) Then
                MyBase.Tables.Add(New mytable_checkDataTable(ds.Tables("mytable_check")))
            End If
            If (Not (ds.Tables("mytable_Paddress")) Is Nothing) Then
                MyBase.Tables.Add(New mytable_PaddressDataTable(ds.Tables("mytable_Paddress")))
            End If
            If (Not (ds.Tables("mytble_hz1")) Is Nothing) Then
                MyBase.Tables.Add(New mytble_hz1DataTable(ds.Tables("mytble_hz1")))
            End If
            If (Not (ds.Tables("mytbl_hz2")) Is Nothing) Then
                MyBase.Tables.Add(New mytbl_hz2DataTable(ds.Tables("mytbl_hz2")))
            End If
            If (Not (ds.Tables("mytbl_hz3")) Is Nothing) Then
                MyBase.Tables.Add(New mytbl_hz3DataTable(ds.Tables("mytbl_hz3")))
            End If
            If (Not (ds.Tables("mytble_DownData")) Is Nothing) Then
                MyBase.Tables.Add(New mytble_DownDataDataTable(ds.Tables("mytble_DownData")))
            End If
            If (Not (ds.Tables("mytable_records_en")) Is Nothing) Then
                MyBase.Tables.Add(New mytable_records_enDataTable(ds.Tables("mytable_records_en")))
            End If
            If (Not (ds.Tables("myTable_Check_en")) Is Nothing) Then
                MyBase.Tables.Add(New myTable_Check_enDataTable(ds.Tables("myTable_Check_en")))
            End If
            If (Not (ds.Tables("mytble_hz1_en")) Is Nothing) Then
                MyBase.Tables.Add(New mytble_hz1_enDataTable(ds.Tables("mytble_hz1_en")))
            End If
            If (Not (ds.Tables("mytble_hz2_en")) Is Nothing) Then
                MyBase.Tables.Add(New mytble_hz2_enDataTable(ds.Tables("mytble_hz2_en")))
            End If
            If (Not (ds.Tables("mytbl_hz3_en")) Is Nothing) Then
                MyBase.Tables.Add(New mytbl_hz3_enDataTable(ds.Tables("mytbl_hz3_en")))
            End If
            If (Not (ds.Tables("mytble_hz1_en-ok")) Is Nothing) Then
                MyBase.Tables.Add(New _mytble_hz1_en_okDataTable(ds.Tables("mytble_hz1_en-ok")))
            End If
            If (Not (ds.Tables("myTable_Drop")) Is Nothing) Then
                MyBase.Tables.Add(New myTable_DropDataTable(ds.Tables("myTable_Drop")))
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
        Me.tablepmaninfo = CType(MyBase.Tables("pmaninfo"),pmaninfoDataTable)
        If (initTable = true) Then
            If (Not (Me.tablepmaninfo) Is Nothing) Then
                Me.tablepmaninfo.InitVars
            End If
        End If
        Me.tablemytable = CType(MyBase.Tables("mytable"),mytableDataTable)
        If (initTable = true) Then
            If (Not (Me.tablemytable) Is Nothing) Then
                Me.tablemytable.InitVars
            End If
        End If
        Me.tablemytable_records = CType(MyBase.Tables("mytable_records"),mytable_recordsDataTable)
        If (initTable = true) Then
            If (Not (Me.tablemytable_records) Is Nothing) Then
                Me.tablemytable_records.InitVars
            End If
        End If
        Me.tablemytable_check = CType(MyBase.Tables("mytable_check"),mytable_checkDataTable)
        If (initTable = true) Then
            If (Not (Me.tablemytable_check) Is Nothing) Then
                Me.tablemytable_check.InitVars
            End If
        End If
        Me.tablemytable_Paddress = CType(MyBase.Tables("mytable_Paddress"),mytable_PaddressDataTable)
        If (initTable = true) Then
            If (Not (Me.tablemytable_Paddress) Is Nothing) Then
                Me.tablemytable_Paddress.InitVars
            End If
        End If
        Me.tablemytble_hz1 = CType(MyBase.Tables("mytble_hz1"),mytble_hz1DataTable)
        If (initTable = true) Then
            If (Not (Me.tablemytble_hz1) Is Nothing) Then
                Me.tablemytble_hz1.InitVars
            End If
        End If
        Me.tablemytbl_hz2 = CType(MyBase.Tables("mytbl_hz2"),mytbl_hz2DataTable)
        If (initTable = true) Then
            If (Not (Me.tablemytbl_hz2) Is Nothing) Then
                Me.tablemytbl_hz2.InitVars
            End If
        End If
        Me.tablemytbl_hz3 = CType(MyBase.Tables("mytbl_hz3"),mytbl_hz3DataTable)
        If (initTable = true) Then
            If (Not (Me.tablemytbl_hz3) Is Nothing) Then
                Me.tablemytbl_hz3.InitVars
            End If
        End If
        Me.tablemytble_DownData = CType(MyBase.Tables("mytble_DownData"),mytble_DownDataDataTable)
        If (initTable = true) Then
            If (Not (Me.tablemytble_DownData) Is Nothing) Then
                Me.tablemytble_DownData.InitVars
            End If
        End If
        Me.tablemytable_records_en = CType(MyBase.Tables("mytable_records_en"),mytable_records_enDataTable)
        If (initTable = true) Then
            If (Not (Me.tablemytable_records_en) Is Nothing) Then
                Me.tablemytable_records_en.InitVars
            End If
        End If
        Me.tablemyTable_Check_en = CType(MyBase.Tables("myTable_Check_en"),myTable_Check_enDataTable)
        If (initTable = true) Then
            If (Not (Me.tablemyTable_Check_en) Is Nothing) Then
                Me.tablemyTable_Check_en.InitVars
            End If
        End If
        Me.tablemytble_hz1_en = CType(MyBase.Tables("mytble_hz1_en"),mytble_hz1_enDataTable)
        If (initTable = true) Then
            If (Not (Me.tablemytble_hz1_en) Is Nothing) Then
                Me.tablemytble_hz1_en.InitVars
            End If
        End If
        Me.tablemytble_hz2_en = CType(MyBase.Tables("mytble_hz2_en"),mytble_hz2_enDataTable)
        If (initTable = true) Then
            If (Not (Me.tablemytble_hz2_en) Is Nothing) Then
                Me.tablemytble_hz2_en.InitVars
            End If
        End If
        Me.tablemytbl_hz3_en = CType(MyBase.Tables("mytbl_hz3_en"),mytbl_hz3_enDataTable)
        If (initTable = true) Then
            If (Not (Me.tablemytbl_hz3_en) Is Nothing) Then
                Me.tablemytbl_hz3_en.InitVars
            End If
        End If
        Me._tablemytble_hz1_en_ok = CType(MyBase.Tables("mytble_hz1_en-ok"),_mytble_hz1_en_okDataTable)
        If (initTable = true) Then
            If (Not (Me._tablemytble_hz1_en_ok) Is Nothing) Then
                Me._tablemytble_hz1_en_ok.InitVars
            End If
        End If
        Me.tablemyTable_Drop = CType(MyBase.Tables("myTable_Drop"),myTable_DropDataTable)
        If (initTable = true) Then
            If (Not (Me.tablemyTable_Drop) Is Nothing) Then
                Me.tablemyTable_Drop.InitVars
            End If
        End If
    End Sub
    
End Class
