' Defines two typed DataTable classes nested in a typed DataSet, each holding only String columns
' named row1 onward (six in the records table, nine in the check table). Each table keeps one
' field per column and hands it out through a column property, and Item returns rows as the typed
' row class. Those fields are filled either when the columns are created (InitClass) or by looking
' up existing columns by name (InitVars) after cloning or deserialization, so the column
' properties are Nothing until one of these has run. Rows are added either as built rows or from
' positional strings. The records table forwards the base row events as typed events, and
' GetTypedTableSchema builds its XML schema type, adding the DataSet's schema to the caller's set
' unless an existing one matches it.
Option Strict Off
Option Explicit On

Partial Public Class MydataDataSet_pmaninfo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class mytable_records_enDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Returns the field set by InitClass or InitVars; it is Nothing on an instance where
        ''' neither has run.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property row5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnrow5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property row6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnrow6
            End Get
        End Property
        
        ''' <summary>
        ''' Mirrors Rows.Count, so rows marked Deleted but not yet accepted are still counted,
        ''' because the row collection keeps them until AcceptChanges.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' The cast holds because NewRowFromBuilder makes every row of this table a
        ''' mytable_records_enRow; an index outside 0 to Count-1 throws from Rows.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As mytable_records_enRow
            Get
                Return CType(Me.Rows(index),mytable_records_enRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Adds a row built elsewhere; DataRowCollection.Add throws if the row already belongs to
        ''' this or another table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub Addmytable_records_enRow(ByVal row As mytable_records_enRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Builds a row from six strings in column order and adds it, which runs OnRowChanging and
        ''' OnRowChanged below with action Add. Example: passing "a" to "f" stores "a" in row1 and
        ''' "f" in row6.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function Addmytable_records_enRow(ByVal row1 As String, ByVal row2 As String, ByVal row3 As String, ByVal row4 As String, ByVal row5 As String, ByVal row6 As String) As mytable_records_enRow
            ' NewRow goes through NewRowFromBuilder, so the cast succeeds; the row stays detached
            ' until Rows.Add.
            Dim rowmytable_records_enRow As mytable_records_enRow = CType(Me.NewRow,mytable_records_enRow)
            Dim columnValuesArray() As Object = New Object() {row1, row2, row3, row4, row5, row6}
            ' ItemArray fills columns by position and throws if the array has more values than the
            ' table has columns. A Nothing element is skipped, leaving that column at the default
            ' NewRow gave it, which is DBNull here because InitClass sets no DefaultValue.
            rowmytable_records_enRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowmytable_records_enRow)
            Return rowmytable_records_enRow
        End Function
        
        ''' <summary>
        ''' Yields the rows as Object, so For Each callers must cast each item to
        ''' mytable_records_enRow to use the typed members.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' MyBase.Clone copies the schema into an instance from CreateInstance. InitVars then
        ''' rebinds the column fields by name to the clone's own columns, so the copy's column
        ''' properties return its columns and not another table's.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As mytable_records_enDataTable = CType(MyBase.Clone,mytable_records_enDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Lets base Clone and Copy build this typed table rather than a plain DataTable, which is
        ''' what makes the cast in Clone succeed.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New mytable_records_enDataTable()
        End Function
        
        ''' <summary>
        ''' Binds fields to columns that already exist. The DataColumnCollection string indexer
        ''' returns Nothing for an unknown name, so a missing column leaves its field Nothing and
        ''' raises no error.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnrow1 = MyBase.Columns("row1")
            Me.columnrow2 = MyBase.Columns("row2")
            Me.columnrow3 = MyBase.Columns("row3")
            Me.columnrow4 = MyBase.Columns("row4")
            Me.columnrow5 = MyBase.Columns("row5")
            Me.columnrow6 = MyBase.Columns("row6")
        End Sub
        
        ''' <summary>
        ''' Creates six String columns with no expression, mapped as XML elements. The order they
        ''' are added in fixes which position each value takes in the six-argument Add method and in
        ''' ItemArray.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnrow1 = New Global.System.Data.DataColumn("row1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnrow1)
            Me.columnrow2 = New Global.System.Data.DataColumn("row2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnrow2)
            Me.columnrow3 = New Global.System.Data.DataColumn("row3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnrow3)
            Me.columnrow4 = New Global.System.Data.DataColumn("row4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnrow4)
            Me.columnrow5 = New Global.System.Data.DataColumn("row5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnrow5)
            Me.columnrow6 = New Global.System.Data.DataColumn("row6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnrow6)
        End Sub
        
        ''' <summary>
        ''' Returns a detached typed row with this table's columns; it is not in Rows until it is
        ''' passed to Addmytable_records_enRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function Newmytable_records_enRow() As mytable_records_enRow
            Return CType(Me.NewRow,mytable_records_enRow)
        End Function
        
        ''' <summary>
        ''' The base table calls this whenever it builds a row, so every row in this table is the
        ''' typed class; the casts in Item and in the event overrides depend on this.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New mytable_records_enRow(builder)
        End Function
        
        ''' <summary>
        ''' Tells the base table which row class to use when it allocates row arrays.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(mytable_records_enRow)
        End Function
        
        ''' <summary>
        ''' The base handler runs first, so the plain RowChanged event fires before the typed one.
        ''' The typed event is raised only when a handler is attached, which avoids building event
        ''' arguments nobody reads.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.mytable_records_enRowChangedEvent) Is Nothing) Then
                RaiseEvent mytable_records_enRowChanged(Me, New mytable_records_enRowChangeEvent(CType(e.Row,mytable_records_enRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Same pattern as OnRowChanged; an exception thrown by a typed handler propagates to the
        ''' code that is changing the row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.mytable_records_enRowChangingEvent) Is Nothing) Then
                RaiseEvent mytable_records_enRowChanging(Me, New mytable_records_enRowChangeEvent(CType(e.Row,mytable_records_enRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' By this point the row's current values are no longer readable, so a handler that reads
        ''' them gets an exception.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.mytable_records_enRowDeletedEvent) Is Nothing) Then
                RaiseEvent mytable_records_enRowDeleted(Me, New mytable_records_enRowChangeEvent(CType(e.Row,mytable_records_enRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Runs before the deletion takes effect, so handlers can still read the row's values here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.mytable_records_enRowDeletingEvent) Is Nothing) Then
                RaiseEvent mytable_records_enRowDeleting(Me, New mytable_records_enRowChangeEvent(CType(e.Row,mytable_records_enRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Rows.Remove takes the row out of the table outright instead of marking it Deleted as
        ''' DataRow.Delete does, so no Original version remains to drive a later database update.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub Removemytable_records_enRow(ByVal row As mytable_records_enRow)
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Returns the schema type used for XML serialization of this table: a sequence of any
        ''' number of XML Schema elements followed by at least one diffgram element, with fixed
        ''' attributes giving the DataSet namespace and the table type name. As a side effect it
        ''' puts the DataSet's schema into xs, unless a schema already there under the same target
        ''' namespace passes the byte comparison below.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            ' A fresh DataSet is built only to read its Namespace and its serializable schema.
            Dim ds As MydataDataSet_pmaninfo = New MydataDataSet_pmaninfo()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            ' Lax processing validates these elements only where a schema for them is known.
            ' MinOccurs 0 and MaxOccurs Decimal.MaxValue allow any number of them, including none.
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            ' No MaxOccurs is set here, so one or more diffgram elements must follow the schema
            ' elements.
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            ' A fixed value means any instance must carry exactly this namespace string.
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "mytable_records_enDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' A comparison is needed only when xs already has schemas under this target namespace;
            ' otherwise control falls through to the Add below.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' The DataSet schema is written once into s1. Each candidate is rewritten into
                    ' s2, which SetLength(0) empties first so bytes from an earlier, longer
                    ' candidate cannot remain.
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Length is a cheap first filter, and only candidates of equal length get
                        ' the byte walk. Example: for two 500-byte streams, a mismatch at byte 120
                        ' stops the loop at Position 121, so the next candidate is tried.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' If the walk reached the end of s1, the existing schema is taken as a
                            ' match and the method returns without adding a duplicate to xs.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' Finally closes both streams whether the method returns from inside the loop
                    ' or an exception escapes.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when xs had nothing under this namespace or no candidate matched, so the
            ' DataSet schema is added once.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class myTable_Check_enDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' The table name is set before the columns are built. BeginInit and EndInit bracket
        ''' InitClass, so the column setup is applied as one initialization.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "myTable_Check_en"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies table-level settings from an existing table, but not its columns. CaseSensitive,
        ''' Locale and Namespace are taken only where they differ from the owning DataSet's values,
        ''' so otherwise this table keeps inheriting them from its own DataSet. Because it reads
        ''' table.DataSet, the source table must belong to a DataSet, or a NullReferenceException
        ''' follows.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their names, so two CultureInfo objects for the same culture
            ' count as equal.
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
        ''' Deserialization constructor: the base restores the columns and rows from info, then
        ''' InitVars binds the column fields to the restored columns by name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' This table exposes nine columns, row1 to row9, against six in the records table; each
        ''' property returns Nothing until its field is bound.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property row1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnrow1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property row2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnrow2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property row3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnrow3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property row4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnrow4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property row5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnrow5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property row6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnrow6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property row7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnrow7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property row8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnrow8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property row9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnrow9
            End Get
        End Property
        
        ''' <summary>
        ''' Like the records table, this counts rows still marked Deleted until changes are
        ''' accepted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' An index outside 0 to Count-1 throws from Rows; the cast relies on every row of this
        ''' table being the typed class.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As myTable_Check_enRow
            Get
                Return CType(Me.Rows(index),myTable_Check_enRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Typed counterpart of the base RowChanging event, with handlers receiving
        ''' myTable_Check_enRow rather than a plain DataRow.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event myTable_Check_enRowChanging As myTable_Check_enRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event myTable_Check_enRowChanged As myTable_Check_enRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event myTable_Check_enRowDeleting As myTable_Check_enRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event myTable_Check_enRowDeleted As myTable_Check_enRowChangeEventHandler
        
        ''' <summary>
        ''' DataRowCollection.Add throws if the row already belongs to this or another table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddmyTable_Check_enRow(ByVal row As myTable_Check_enRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Fills nine columns by position, row1 to row9, then adds the row. A Nothing argument is
        ''' skipped by ItemArray and leaves that column at its default.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddmyTable_Check_enRow(ByVal row1 As String, ByVal row2 As String, ByVal row3 As String, ByVal row4 As String, ByVal row5 As String, ByVal row6 As String, ByVal row7 As String, ByVal row8 As String, ByVal row9 As String) As myTable_Check_enRow
            Dim rowmyTable_Check_enRow As myTable_Check_enRow = CType(Me.NewRow,myTable_Check_enRow)
            Dim columnValuesArray() As Object = New Object() {row1, row2, row3, row4, row5, row6, row7, row8, row9}
            rowmyTable_Check_enRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowmyTable_Check_enRow)
            Return rowmyTable_Check_enRow
        End Function
        
        ''' <summary>
        ''' Yields the rows as Object, so callers cast each item to myTable_Check_enRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' InitVars after the base clone rebinds the nine column fields to the clone's own columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As myTable_Check_enDataTable = CType(MyBase.Clone,myTable_Check_enDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Gives base Clone and Copy a typed instance, so the cast in Clone succeeds.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New myTable_Check_enDataTable()
        End Function
        
        ''' <summary>
        ''' Looks up all nine columns by name; any name not present leaves its field Nothing without
        ''' an error.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnrow1 = MyBase.Columns("row1")
            Me.columnrow2 = MyBase.Columns("row2")
            Me.columnrow3 = MyBase.Columns("row3")
            Me.columnrow4 = MyBase.Columns("row4")
            Me.columnrow5 = MyBase.Columns("row5")
            Me.columnrow6 = MyBase.Columns("row6")
            Me.columnrow7 = MyBase.Columns("row7")
            Me.columnrow8 = MyBase.Columns("row8")
            Me.columnrow9 = MyBase.Columns("row9")
        End Sub
        
    End Class
    
End Class
