' Stand-in for System.Data.OleDb (Mono's throws "OleDb is not implemented"). Declared in source,
' so the program's OleDb names bind to these classes rather than System.Data's. Only the members
' the program and its typed TableAdapters call; runs over the SQLite engine of SqliteEngine.vb, so
' it sees the same data as ADODB.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable
        Friend Db As Mono.Data.Sqlite.SqliteConnection
        Public Property ConnectionString As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Db Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Public Sub Open()
            If Db IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Db = SqliteStandIn.Engine.Connect(ConnectionString)
        End Sub

        Public Sub Close()
            If Db Is Nothing Then Return
            SqliteStandIn.Engine.Release(Db)
            Db = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly List As New List(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter(parameterName, value)
            List.Add(p)
            Return p
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Public Property CommandText As String = ""
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Friend Function Run(ByRef result As DataTable) As Integer
            If Connection Is Nothing OrElse Connection.Db Is Nothing Then Throw New InvalidOperationException("ExecuteNonQuery requires an open and available Connection.")
            Return SqliteStandIn.Engine.Run(Connection.Db, CommandText, Parameters.List.Select(Function(p) p.Value).ToArray(), result)
        End Function

        ''' <summary>
        ''' A statement that returns rows gives 0 here, where System.Data's
        ''' OleDbCommand.ExecuteNonQuery gives -1.
        ''' </summary>
        Public Function ExecuteNonQuery() As Integer
            Dim t As DataTable = Nothing
            Return Run(t)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable
        Public Property SelectCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        ' Opens the connection for the fill when it is closed, as System.Data's adapter does.
        Private Function Query() As DataTable
            Dim c As OleDbConnection = SelectCommand.Connection
            Dim wasClosed As Boolean = c IsNot Nothing AndAlso c.State = ConnectionState.Closed
            If wasClosed Then c.Open()
            Try
                Dim t As DataTable = Nothing
                SelectCommand.Run(t)
                If t Is Nothing Then t = New DataTable
                Return t
            Finally
                If wasClosed Then c.Close()
            End Try
        End Function

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return Merge(Query(), dataTable)
        End Function

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return Fill(dataSet, "Table")
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Dim target As DataTable
            If dataSet.Tables.Contains(srcTable) Then
                target = dataSet.Tables(srcTable)
            Else
                target = dataSet.Tables.Add(srcTable)
            End If
            Return Merge(Query(), target)
        End Function

        ' Appends the rows to the target, adding the columns it lacks (matched by name, as the
        ' adapter's default mapping does; a typed table keeps its own columns and types).
        Private Shared Function Merge(ByVal src As DataTable, ByVal target As DataTable) As Integer
            For Each c As DataColumn In src.Columns
                If Not target.Columns.Contains(c.ColumnName) Then target.Columns.Add(c.ColumnName, c.DataType)
            Next
            target.BeginLoadData()
            For Each r As DataRow In src.Rows
                Dim nr As DataRow = target.NewRow()
                For Each c As DataColumn In src.Columns
                    nr(c.ColumnName) = r(c)
                Next
                ' Every row is added as new, so a row whose primary key is already in the target
                ' leaves a duplicate that makes EndLoadData raise a ConstraintException, where
                ' System.Data's Fill refreshes the existing row instead.
                target.Rows.Add(nr)
            Next
            target.EndLoadData()
            ' The changes of every row in the target are accepted, including edits made before the
            ' fill, where System.Data's adapter accepts only the rows it loads.
            target.AcceptChanges()
            Return src.Rows.Count
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
