' Stand-in for the COM library ADODB (Microsoft ActiveX Data Objects 2.x): only the members the
' program calls, running over the SQLite engine of SqliteEngine.vb (see that file for how the
' Jet and SQL Server connection strings map to SQLite files).
Namespace Global.ADODB

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenForwardOnly = 0
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockReadOnly = 1
        adLockPessimistic = 2
        adLockOptimistic = 3
        adLockBatchOptimistic = 4
    End Enum

    Public Enum CursorLocationEnum
        adUseServer = 2
        adUseClient = 3
    End Enum

    Public Enum DataTypeEnum
        adInteger = 3
        adDate = 7
        adBoolean = 11
        adVarChar = 200
        adVarWChar = 202
    End Enum

    Public Enum ParameterDirectionEnum
        adParamInput = 1
    End Enum

    Public Enum SchemaEnum
        adSchemaIndexes = 12
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Class Connection
        Friend Db As Mono.Data.Sqlite.SqliteConnection
        Private mConnStr As String = ""
        ''' <summary>
        ''' CursorLocation is kept but changes nothing in this stub, unlike ADO, where adUseClient
        ''' switches to the client cursor engine.
        ''' </summary>
        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
        ''' <summary>
        ''' CommandTimeout is never read in this stub, so no statement is stopped by it, unlike ADO,
        ''' where a command that runs longer raises an error.
        ''' </summary>
        Public Property CommandTimeout As Integer = 30

        Public Property ConnectionString As String
            Get
                Return mConnStr
            End Get
            Set(ByVal value As String)
                mConnStr = value
            End Set
        End Property

        Public ReadOnly Property State As Integer
            Get
                Return If(Db Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        ''' <summary>
        ''' UserID, Password and Options are ignored in this stub, unlike ADO, which passes the
        ''' credentials to the provider.
        ''' </summary>
        Public Sub Open(Optional ByVal ConnectionString As String = "", Optional ByVal UserID As String = "", Optional ByVal Password As String = "", Optional ByVal Options As Integer = -1)
            If Db IsNot Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            If ConnectionString <> "" Then mConnStr = ConnectionString
            Db = SqliteStandIn.Engine.Connect(mConnStr)
        End Sub

        Public Sub Close()
            If Db Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            SqliteStandIn.Engine.Release(Db)
            Db = Nothing
        End Sub

        Friend Function OpenDb() As Mono.Data.Sqlite.SqliteConnection
            If Db Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Return Db
        End Function

        Public Function Execute(ByVal CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional ByVal Options As Integer = -1) As Recordset
            Dim rs As New RecordsetClass
            RecordsAffected = rs.Run(Me, CommandText, Nothing, LockTypeEnum.adLockReadOnly)
            Return rs
        End Function

        Public Function OpenSchema(ByVal Schema As SchemaEnum, Optional ByVal Restrictions As Object = Nothing, Optional ByVal SchemaID As Object = Nothing) As Recordset
            Dim table As String = Nothing
            If Restrictions IsNot Nothing AndAlso Restrictions.Length > 4 Then table = Restrictions(4)
            Dim rs As New RecordsetClass
            rs.Load(SqliteStandIn.Engine.IndexList(OpenDb(), table), Nothing, Nothing)
            Return rs
        End Function
    End Class

    Public Class Field
        Friend ReadOnly Owner As Recordset
        Friend ReadOnly Index As Integer

        Friend Sub New(ByVal owner As Recordset, ByVal index As Integer)
            Me.Owner = owner
            Me.Index = index
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Owner.Table.Columns(Index).ColumnName
            End Get
        End Property

        Public Property Value As Object
            Get
                Return Owner.CurrentRow()(Index)
            End Get
            Set(ByVal v As Object)
                Owner.SetValue(Index, v)
            End Set
        End Property
    End Class

    Public Class Fields
        Private ReadOnly mOwner As Recordset

        Friend Sub New(ByVal owner As Recordset)
            mOwner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mOwner.Table.Columns.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                Dim i As Integer
                If TypeOf Index Is String Then
                    i = mOwner.Table.Columns.IndexOf(CStr(Index))
                    If i < 0 Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & CStr(Index))
                Else
                    i = CInt(Index)
                    If i < 0 OrElse i >= Count Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
                End If
                Return New Field(mOwner, i)
            End Get
        End Property
    End Class

    Public Class Parameter
        Public Name As String
        Public Type As DataTypeEnum
        Public Value As Object
    End Class

    Public Class Parameters
        Friend ReadOnly List As New List(Of Parameter)

        Public Sub Append(ByVal Object1 As Object)
            List.Add(Object1)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
    End Class

    Public Class Command
        Public Property ActiveConnection As Connection
        Public Property CommandText As String = ""
        Public ReadOnly Property Parameters As New Parameters

        ''' <summary>
        ''' Direction and Size are dropped in this stub, unlike ADO, whose Parameter object keeps
        ''' both.
        ''' </summary>
        Public Function CreateParameter(Optional ByVal Name As String = "", Optional ByVal Type As DataTypeEnum = DataTypeEnum.adVarWChar, Optional ByVal Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput, Optional ByVal Size As Integer = 0, Optional ByVal Value As Object = Nothing) As Parameter
            Return New Parameter With {.Name = Name, .Type = Type, .Value = Value}
        End Function

        Friend Function Values(ByVal given As Object) As Object()
            If given IsNot Nothing AndAlso TypeOf given Is Object() Then Return given
            Return Parameters.List.Select(Function(p) If(p.Type = DataTypeEnum.adDate AndAlso p.Value IsNot Nothing AndAlso Not IsDBNull(p.Value), CObj(CDate(p.Value)), p.Value)).ToArray()
        End Function

        Public Function Execute(Optional ByRef RecordsAffected As Object = Nothing, Optional ByRef Parameters As Object = Nothing, Optional ByVal Options As Integer = -1) As Recordset
            Dim rs As New RecordsetClass
            RecordsAffected = rs.Run(ActiveConnection, CommandText, Values(Parameters), LockTypeEnum.adLockReadOnly)
            Return rs
        End Function
    End Class

    Public Class Recordset
        Friend Table As DataTable
        Private mPos As Integer
        Private mConn As Connection
        Private mSource As String
        Private mLock As LockTypeEnum
        Private mFields As Fields

        ''' <summary>
        ''' CursorType is ignored in this stub. Every recordset can move backwards and reports its
        ''' real row count, unlike ADO, where a forward-only cursor refuses MovePrevious and gives
        ''' RecordCount as -1.
        ''' </summary>
        Public Sub Open(Optional ByVal Source As Object = Nothing, Optional ByVal ActiveConnection As Object = Nothing, Optional ByVal CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified, Optional ByVal LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional ByVal Options As Integer = -1)
            If Table IsNot Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            If TypeOf Source Is Command Then
                Dim cmd As Command = Source
                Run(cmd.ActiveConnection, cmd.CommandText, cmd.Values(Nothing), LockType)
            Else
                Run(ActiveConnection, CStr(Source), Nothing, LockType)
            End If
        End Sub

        ' Runs the statement; a row-returning one leaves this recordset open on its rows.
        ' Returns the number of rows a data change touched.
        Friend Function Run(ByVal conn As Connection, ByVal sql As String, ByVal args As Object(), ByVal lock As LockTypeEnum) As Integer
            If conn Is Nothing Then Throw New InvalidOperationException("The connection cannot be used to perform this operation. It is either closed or invalid in this context.")
            Dim result As DataTable = Nothing
            Dim n As Integer = SqliteStandIn.Engine.Run(conn.OpenDb(), sql, args, result)
            If result IsNot Nothing Then Load(result, conn, If(lock = LockTypeEnum.adLockOptimistic OrElse lock = LockTypeEnum.adLockPessimistic, sql, Nothing))
            Return n
        End Function

        Friend Sub Load(ByVal t As DataTable, ByVal conn As Connection, ByVal updatableSql As String)
            Table = t
            mConn = conn
            mSource = updatableSql
            mPos = 0
            mFields = New Fields(Me)
        End Sub

        Private Sub CheckOpen()
            If Table Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
        End Sub

        Public ReadOnly Property State As Integer
            Get
                Return If(Table Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                CheckOpen()
                Return mFields
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                Return Fields(Index)
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                CheckOpen()
                Return Table.Rows.Count
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                CheckOpen()
                Return mPos >= Table.Rows.Count
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                CheckOpen()
                Return mPos < 0 OrElse Table.Rows.Count = 0
            End Get
        End Property

        Friend Function CurrentRow() As DataRow
            CheckOpen()
            If mPos < 0 OrElse mPos >= Table.Rows.Count Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            Return Table.Rows(mPos)
        End Function

        Public Sub MoveNext()
            CheckOpen()
            If mPos >= Table.Rows.Count Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            mPos += 1
        End Sub

        Public Sub MovePrevious()
            CheckOpen()
            If mPos < 0 Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            mPos -= 1
        End Sub

        Public Sub MoveFirst()
            CheckOpen()
            mPos = 0
        End Sub

        Public Sub MoveLast()
            CheckOpen()
            If Table.Rows.Count = 0 Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            mPos = Table.Rows.Count - 1
        End Sub

        Friend Sub SetValue(ByVal index As Integer, ByVal v As Object)
            If mSource Is Nothing Then Throw New InvalidOperationException("Current Recordset does not support updating. This may be a limitation of the provider, or of the selected locktype.")
            CurrentRow()(index) = If(v, DBNull.Value)
        End Sub

        ' Writes the changed fields of the current row back to its table.
        Public Sub Update()
            Dim row As DataRow = CurrentRow()
            If row.RowState = DataRowState.Unchanged Then Return
            SqliteStandIn.Engine.WriteBack(mConn.OpenDb(), mSource, row)
            row.AcceptChanges()
        End Sub

        Public Sub Close()
            CheckOpen()
            Table = Nothing
            mFields = Nothing
            mConn = Nothing
        End Sub
    End Class

    ' The interop assembly's class behind Recordset; every recordset the stand-in hands out is one.
    Public Class RecordsetClass
        Inherits Recordset
    End Class

End Namespace
