' Stand-in for the database engines the program talks to through ADODB, ADOX, JRO and OleDb:
' the Jet/ACE OLE DB providers (Microsoft.Jet.OLEDB.4.0, Microsoft.ACE.OLEDB.12.0) and SQL Server
' (SQLOLEDB.1), all served by SQLite through Mono.Data.Sqlite.
' - Jet/ACE: the file named by "Data Source" holds an SQLite database (the password is ignored).
' - SQLOLEDB: "Initial Catalog=X" is the file <StartupPath>\Data\sql\X.db; the catalog "master"
'   is an empty in-memory database on which CREATE DATABASE [X] creates that file.
' Paths are taken as Windows takes them: "\" is a separator and names match without regard to case.
' Before SQLite sees a statement, Rewrite turns exactly the dialect the program sends into SQLite:
' #date# literals, Access DDL (INT IDENTITY(1,1), CONSTRAINT x PRIMARY KEY, per-table index names,
' DATETIME), True/False, the Access functions iif/weekday/format/mid/len and "+" (string join or
' date+time sum), and the T-SQL of the SQL Server branches (CONVERT, datename, datepart, cast(..
' as datetime), CREATE DATABASE, BACKUP DATABASE). Dates are stored as 'yyyy-MM-dd HH:mm:ss' text
' (a time alone on 1899-12-30, as Jet keeps it); date columns hold only that form (triggers bring
' any other text written to them to it) and read back as Date.
Imports Mono.Data.Sqlite
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions

Namespace Global.SqliteStandIn

    Friend Module Engine
        Friend Const DateType As String = "ACCDATE"
        Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        Private ReadOnly ZeroDay As New Date(1899, 12, 30)
        Private ReadOnly CanonRx As New Regex("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$")
        Private ReadOnly DateTextRx As New Regex("^\s*\d{1,4}[/-]\d{1,2}[/-]\d{1,4}(\s+\d{1,2}:\d\d(:\d\d)?(\s*[AP]M)?)?\s*$", RegexOptions.IgnoreCase)
        Private functionsRegistered As Boolean

        ' ---------------------------------------------------------------- files and connections

        Private ReadOnly Property BaseDir As String
            Get
                Return AppDomain.CurrentDomain.BaseDirectory
            End Get
        End Property

        Private Function ConnKeys(ByVal cs As String) As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each part As String In If(cs, "").Split(";"c)
                Dim i As Integer = part.IndexOf("="c)
                ' Each ';'-separated part splits at its first '='. Quotes around a value are kept,
                ' and a ';' inside quotes still splits it, unlike OLE DB, which lets a quoted
                ' value hold ';'.
                If i > 0 Then d(part.Substring(0, i).Trim()) = part.Substring(i + 1).Trim()
            Next
            Return d
        End Function

        ' A path as Windows would find it: "\" separators, each name matched without regard to case.
        Friend Function ResolvePath(ByVal p As String) As String
            p = p.Trim().Replace("\"c, "/"c)
            Dim full As String = Path.GetFullPath(If(Path.IsPathRooted(p), p, Path.Combine(BaseDir, p)))
            Dim parts As String() = full.Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim cur As String = "/"
            For Each name As String In parts
                Dim exact As String = Path.Combine(cur, name)
                If Not File.Exists(exact) AndAlso Not Directory.Exists(exact) AndAlso Directory.Exists(cur) Then
                    Dim hit As String = Directory.GetFileSystemEntries(cur).FirstOrDefault(Function(e) String.Equals(Path.GetFileName(e), name, StringComparison.OrdinalIgnoreCase))
                    If hit IsNot Nothing Then exact = hit
                End If
                cur = exact
            Next
            Return cur
        End Function

        Private Function SqlCatalogPath(ByVal catalog As String) As String
            Return ResolvePath(Path.Combine(BaseDir, "Data", "sql", catalog & ".db"))
        End Function

        ' The SQLite file a connection string names; ":memory:" for SQL Server's master.
        Private Function DbPath(ByVal cs As String) As String
            Dim k As Dictionary(Of String, String) = ConnKeys(cs)
            Dim provider As String = If(k.ContainsKey("Provider"), k("Provider"), "")
            If provider.StartsWith("SQLOLEDB", StringComparison.OrdinalIgnoreCase) Then
                Dim cat As String = If(k.ContainsKey("Initial Catalog"), k("Initial Catalog"), "master")
                If cat = "" OrElse cat.Equals("master", StringComparison.OrdinalIgnoreCase) Then Return ":memory:"
                Return SqlCatalogPath(cat)
            End If
            If Not k.ContainsKey("Data Source") OrElse k("Data Source") = "" Then Throw New ArgumentException("Provider cannot be found or Data Source is missing: " & cs)
            Return ResolvePath(k("Data Source"))
        End Function

        Private Function OpenFile(ByVal file As String) As SqliteConnection
            RegisterFunctions()
            Dim b As New SqliteConnectionStringBuilder
            b.DataSource = file
            b.Pooling = False
            b.DefaultTimeout = 30
            Dim c As New SqliteConnection(b.ConnectionString)
            c.Open()
            Return c
        End Function

        Friend Function Connect(ByVal cs As String) As SqliteConnection
            Dim file As String = DbPath(cs)
            If file <> ":memory:" AndAlso Not IO.File.Exists(file) Then
                If ConnKeys(cs).ContainsKey("Initial Catalog") Then Throw New IOException("Cannot open database """ & ConnKeys(cs)("Initial Catalog") & """ requested by the login. The login failed.")
                Throw New FileNotFoundException("Could not find file '" & file & "'.", file)
            End If
            Return OpenFile(file)
        End Function

        ' Closes the connection so the file is free to copy, delete or rename.
        Friend Sub Release(ByVal db As SqliteConnection)
            db.Close()
            db.Dispose()
        End Sub

        Private Sub CreateDb(ByVal file As String)
            If IO.File.Exists(file) Then Throw New IOException("Database already exists: " & file)
            Dim c As SqliteConnection = OpenFile(file)
            Try
                Exec(c, "PRAGMA user_version=1")
            Finally
                Release(c)
            End Try
        End Sub

        Friend Sub CreateFile(ByVal cs As String)
            CreateDb(DbPath(cs))
        End Sub

        ' Writes a compacted copy of one database file to another, new, file.
        Private Sub VacuumInto(ByVal src As String, ByVal dst As String)
            If Not IO.File.Exists(src) Then Throw New FileNotFoundException("Could not find file '" & src & "'.", src)
            If IO.File.Exists(dst) Then Throw New IOException("Database already exists: " & dst)
            Dim c As SqliteConnection = OpenFile(src)
            Try
                Exec(c, "VACUUM INTO '" & dst.Replace("'", "''") & "'")
            Finally
                Release(c)
            End Try
        End Sub

        Friend Sub CopyFile(ByVal srcCs As String, ByVal dstCs As String)
            VacuumInto(DbPath(srcCs), DbPath(dstCs))
        End Sub

        Private Sub Exec(ByVal db As SqliteConnection, ByVal sql As String)
            Using cmd As SqliteCommand = db.CreateCommand()
                cmd.CommandText = sql
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        ' ---------------------------------------------------------------- running statements

        ' Runs one statement of the program's dialect with its positional (?) arguments. A statement
        ' returning rows leaves them in result; the return value is the count of rows changed.
        Friend Function Run(ByVal db As SqliteConnection, ByVal sql As String, ByVal args As Object(), ByRef result As DataTable) As Integer
            result = Nothing
            Dim m As Match = Regex.Match(sql, "^\s*create\s+database\s+\[?(.*?)\]?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            ' Any connection accepts CREATE DATABASE here, not only one to master as in SQL
            ' Server.
            If m.Success Then
                Dim dir As String = ResolvePath(Path.Combine(BaseDir, "Data", "sql"))
                Directory.CreateDirectory(dir)
                CreateDb(SqlCatalogPath(m.Groups(1).Value.Replace("]]", "]")))
                Return 0
            End If
            m = Regex.Match(sql, "^\s*backup\s+database\s+\[?(.*?)\]?\s+to\s+disk\s*=\s*'(.*)'\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If m.Success Then
                ' The backup is an SQLite copy and must go to a new file, where SQL Server's
                ' BACKUP DATABASE by default appends a backup set to an existing file.
                VacuumInto(SqlCatalogPath(m.Groups(1).Value.Replace("]]", "]")), ResolvePath(m.Groups(2).Value.Replace("''", "'")))
                Return 0
            End If

            Dim n As Integer
            Using cmd As SqliteCommand = db.CreateCommand()
                cmd.CommandText = Rewrite(sql)
                If args IsNot Nothing Then
                    For Each a As Object In args
                        Dim p As SqliteParameter = cmd.CreateParameter()
                        p.Value = ToDb(a)
                        cmd.Parameters.Add(p)
                    Next
                End If
                Using rd As SqliteDataReader = cmd.ExecuteReader()
                    If rd.FieldCount > 0 Then
                        result = ReadTable(rd)
                    Else
                        n = rd.RecordsAffected
                    End If
                End Using
            End Using
            m = Regex.Match(sql, "^\s*(create|alter)\s+table\s+\[?(\w+)", RegexOptions.IgnoreCase)
            If m.Success Then AddDateTriggers(db, m.Groups(2).Value)
            Return n
        End Function

        Private Function ToDb(ByVal a As Object) As Object
            If a Is Nothing OrElse IsDBNull(a) Then Return DBNull.Value
            If TypeOf a Is Date Then Return Canon(CDate(a))
            If TypeOf a Is Boolean Then Return If(CBool(a), -1, 0)
            ' Decimal values are stored as Double, so digits past Double's precision are lost,
            ' unlike Jet's Currency and Decimal columns.
            If TypeOf a Is Decimal Then Return CDbl(a)
            Return a
        End Function

        ' Copies the rows into a table whose column types follow the values (Integer where they
        ' fit, as Jet's Long), date columns giving Date; unnamed expressions are ExprN as in Jet.
        Private Function ReadTable(ByVal rd As SqliteDataReader) As DataTable
            Dim cols As Integer = rd.FieldCount
            Dim rows As New List(Of Object())
            Dim decl(cols - 1) As String
            For i As Integer = 0 To cols - 1
                decl(i) = If(rd.GetDataTypeName(i), "").ToUpperInvariant()
            Next
            While rd.Read()
                Dim vals(cols - 1) As Object
                For i As Integer = 0 To cols - 1
                    Dim v As Object = rd.GetValue(i)
                    If decl(i) = DateType AndAlso TypeOf v Is String Then
                        Dim d As Date
                        If ParseDate(v, d) Then v = d
                    End If
                    vals(i) = If(v, DBNull.Value)
                Next
                rows.Add(vals)
            End While

            Dim t As New DataTable
            For i As Integer = 0 To cols - 1
                Dim name As String = rd.GetName(i)
                If name = "" OrElse name.Contains("(") OrElse name.StartsWith("'") Then name = "Expr" & (1000 + i)
                Dim unique As String = name
                Dim k As Integer = 1
                While t.Columns.Contains(unique)
                    unique = name & k
                    k += 1
                End While
                ' Column types come from the values read rather than the declared types. The same
                ' column can therefore come back as Integer, Double, String or Object depending on
                ' the rows, where Jet gives the declared type every time.
                t.Columns.Add(unique, ColumnType(rows, i, decl(i)))
            Next
            t.BeginLoadData()
            For Each vals As Object() In rows
                For i As Integer = 0 To cols - 1
                    If TypeOf vals(i) Is Long AndAlso t.Columns(i).DataType Is GetType(Integer) Then vals(i) = CInt(vals(i))
                Next
                t.Rows.Add(vals)
            Next
            t.EndLoadData()
            t.AcceptChanges()
            Return t
        End Function

        Private Function ColumnType(ByVal rows As List(Of Object()), ByVal i As Integer, ByVal decl As String) As Type
            Dim found As Type = Nothing
            Dim allFit As Boolean = True
            For Each r As Object() In rows
                Dim v As Object = r(i)
                If IsDBNull(v) Then Continue For
                Dim ty As Type = v.GetType()
                If TypeOf v Is Long AndAlso (CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue) Then allFit = False
                If ty Is GetType(Integer) Then ty = GetType(Long)
                If found Is Nothing Then
                    found = ty
                ElseIf found IsNot ty Then
                    If (found Is GetType(Long) OrElse found Is GetType(Double)) AndAlso (ty Is GetType(Long) OrElse ty Is GetType(Double)) Then
                        found = GetType(Double)
                    Else
                        Return GetType(Object)
                    End If
                End If
            Next
            If found Is GetType(Long) Then Return If(allFit, GetType(Integer), GetType(Long))
            If found IsNot Nothing Then Return found
            If decl.Contains("INT") Then Return GetType(Integer)
            If decl = DateType Then Return GetType(Date)
            If decl = "BIT" Then Return GetType(Boolean)
            Return GetType(String)
        End Function

        ' Date columns keep only the canonical text: whatever else is written to them (a string the
        ' program pastes between quotes) is brought to that form right after it is written.
        Private Sub AddDateTriggers(ByVal db As SqliteConnection, ByVal table As String)
            Dim dateCols As New List(Of String)
            Using cmd As SqliteCommand = db.CreateCommand()
                cmd.CommandText = "PRAGMA table_info([" & table & "])"
                Using rd As SqliteDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        If String.Equals(rd.GetValue(2).ToString(), DateType, StringComparison.OrdinalIgnoreCase) Then dateCols.Add(rd.GetValue(1).ToString())
                    End While
                End Using
            End Using
            For Each c As String In dateCols
                Dim cond As String = "WHEN typeof(NEW.[" & c & "])='text' AND NEW.[" & c & "] IS NOT acc_normdate(NEW.[" & c & "]) BEGIN UPDATE [" & table & "] SET [" & c & "]=acc_normdate([" & c & "]) WHERE rowid=NEW.rowid; END"
                Exec(db, "CREATE TRIGGER IF NOT EXISTS [" & table & "_" & c & "_ins] AFTER INSERT ON [" & table & "] " & cond)
                Exec(db, "CREATE TRIGGER IF NOT EXISTS [" & table & "_" & c & "_upd] AFTER UPDATE OF [" & c & "] ON [" & table & "] " & cond)
            Next
        End Sub

        ' The indexes of a table (all tables when Nothing), as adSchemaIndexes rows.
        Friend Function IndexList(ByVal db As SqliteConnection, ByVal table As String) As DataTable
            Dim t As DataTable = Nothing
            ' Primary keys are missing from this list: an INTEGER PRIMARY KEY has no entry in
            ' sqlite_master, and Rewrite drops CONSTRAINT .. PRIMARY KEY. Index names also carry
            ' the table prefix Rewrite gives them, where Jet's adSchemaIndexes lists the primary
            ' key and the names as created.
            Run(db, "select tbl_name as TABLE_NAME, name as INDEX_NAME from sqlite_master where type='index' and (? is null or tbl_name=? collate nocase)", New Object() {table, table}, t)
            Return t
        End Function

        ' Writes the changed fields of a row read by "select .. from <table> .." back to the table,
        ' finding the row by the table's primary key, or by all its original values.
        Friend Sub WriteBack(ByVal db As SqliteConnection, ByVal sourceSql As String, ByVal row As DataRow)
            Dim m As Match = Regex.Match(sourceSql, "\bfrom\s+\[?(\w+)\]?", RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New InvalidOperationException("Cannot update: no table in " & sourceSql)
            Dim table As String = m.Groups(1).Value
            Dim tableCols As New List(Of String)
            Dim keyCols As New List(Of String)
            Using cmd As SqliteCommand = db.CreateCommand()
                cmd.CommandText = "PRAGMA table_info([" & table & "])"
                Using rd As SqliteDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        tableCols.Add(rd.GetValue(1).ToString())
                        If Convert.ToInt32(rd.GetValue(5)) > 0 Then keyCols.Add(rd.GetValue(1).ToString())
                    End While
                End Using
            End Using
            Dim cols As DataColumnCollection = row.Table.Columns
            Dim present As Func(Of String, Boolean) = Function(c) cols.Contains(c)
            Dim whereCols As List(Of String) = If(keyCols.Count > 0 AndAlso keyCols.All(present), keyCols, tableCols.Where(present).ToList())
            Dim sets As New List(Of String)
            Dim args As New List(Of Object)
            For Each c As String In tableCols.Where(present)
                If Not Object.Equals(row(c, DataRowVersion.Current), row(c, DataRowVersion.Original)) Then
                    sets.Add("[" & c & "]=?")
                    args.Add(row(c, DataRowVersion.Current))
                End If
            Next
            If sets.Count = 0 Then Return
            For Each c As String In whereCols
                args.Add(row(c, DataRowVersion.Original))
            Next
            Dim sql As String = "update [" & table & "] set " & String.Join(",", sets) & " where " & String.Join(" and ", whereCols.Select(Function(c) "[" & c & "] is ?"))
            Dim t As DataTable = Nothing
            ' The count of rows changed is dropped, so a row that no longer matches is left as it
            ' is without an error, where ADO raises "Row cannot be located for updating".
            Run(db, sql, args.ToArray(), t)
        End Sub

        ' ---------------------------------------------------------------- dates

        Friend Function Canon(ByVal d As Date) As String
            If d.Year = 1 Then d = ZeroDay.Add(d.TimeOfDay)
            Return d.ToString("yyyy-MM-dd HH:mm:ss", Inv)
        End Function

        Private ReadOnly ExactForms As String() = {"yyyy-MM-dd HH:mm:ss", "yyyy-M-d H:m:s", "yyyy-M-d H:m", "yyyy-M-d", "yyyy/M/d H:m:s", "yyyy/M/d H:m", "yyyy/M/d",
                                                   "yyyy-M-d H:m:s.FFFFFFF", "yyyy-M-d h:m:s tt", "yyyy/M/d h:m:s tt", "H:m:s", "H:m", "h:m:s tt", "h:m tt"}

        ' Reads a date the way the program writes one: ISO-like forms first, then the current
        ' culture's (how VB turns a Date into text), then the US form Jet reads in #..# literals.
        ' A time alone falls on 1899-12-30.
        Friend Function ParseDate(ByVal s As String, ByRef d As Date) As Boolean
            s = s.Trim()
            If s = "" Then Return False
            If Date.TryParseExact(s, ExactForms, Inv, DateTimeStyles.NoCurrentDateDefault, d) OrElse
               Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.NoCurrentDateDefault, d) OrElse
               Date.TryParse(s, Inv, DateTimeStyles.NoCurrentDateDefault, d) Then
                If d.Year = 1 Then d = ZeroDay.Add(d.TimeOfDay)
                Return True
            End If
            Return False
        End Function

        ' A value as a date: Date, canonical text, or other text that reads as a date.
        Friend Function AsDate(ByVal v As Object, ByRef d As Date) As Boolean
            If v Is Nothing OrElse IsDBNull(v) Then Return False
            If TypeOf v Is Date Then d = CDate(v) : Return True
            If TypeOf v Is String Then Return ParseDate(CStr(v), d)
            Return False
        End Function

        Friend Function IsCanonDate(ByVal v As Object) As Boolean
            Return TypeOf v Is String AndAlso CanonRx.IsMatch(CStr(v))
        End Function

        ' ---------------------------------------------------------------- rewriting

        Private Enum Tk
            Word
            Str
            Num
            Sym
            Param
        End Enum

        Private Structure Token
            Public Kind As Tk
            Public Text As String
            Public Sub New(ByVal k As Tk, ByVal t As String)
                Kind = k
                Text = t
            End Sub
            Public Function Is_(ByVal s As String) As Boolean
                Return (Kind = Tk.Word OrElse Kind = Tk.Sym) AndAlso String.Equals(Text, s, StringComparison.OrdinalIgnoreCase)
            End Function
        End Structure

        Private Function IsWordChar(ByVal c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse AscW(c) >= 128 AndAlso Not Char.IsWhiteSpace(c) AndAlso Not Char.IsPunctuation(c)
        End Function

        Private Function Quote(ByVal s As String) As String
            Return "'" & s.Replace("'", "''") & "'"
        End Function

        Private Function Tokenize(ByVal sql As String) As List(Of Token)
            Dim list As New List(Of Token)
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                If Char.IsWhiteSpace(c) Then
                    i += 1
                ElseIf c = "'"c Then
                    Dim sb As New Text.StringBuilder
                    i += 1
                    While i < sql.Length
                        If sql(i) = "'"c Then
                            If i + 1 < sql.Length AndAlso sql(i + 1) = "'"c Then
                                sb.Append("'"c)
                                i += 2
                                Continue While
                            End If
                            Exit While
                        End If
                        sb.Append(sql(i))
                        i += 1
                    End While
                    i += 1
                    ' A date between quotes, as T-SQL reads it against a datetime: ' 2024-01-08 00:00:01' loses its spaces,
                    ' '1/8/2024 ' or '1/8/2024 8:30:00' (a VB Date turned into text) reads as that date.
                    Dim ds As Date
                    ' Every quoted string that looks like a date becomes canonical date text, also
                    ' outside date columns. So '1/8/2024' written to a text column is stored as a
                    ' date string, where Jet and SQL Server keep the text as written.
                    list.Add(New Token(Tk.Str, If(IsCanonDate(sb.ToString().Trim()), sb.ToString().Trim(),
                             If(DateTextRx.IsMatch(sb.ToString()) AndAlso ParseDate(sb.ToString(), ds), Canon(ds), sb.ToString()))))
                ElseIf c = "#"c Then
                    ' Jet date literal: #2024-01-05#, #1/5/2024 8:30:00#, # 8:30:00#.
                    Dim j As Integer = sql.IndexOf("#"c, i + 1)
                    If j < 0 Then Throw New ArgumentException("Syntax error in date in query expression: " & sql)
                    Dim d As Date
                    ' Text inside #..# goes through ParseDate, which tries the current culture
                    ' before the US form. In a day-first culture #1/5/2024# therefore reads as 1
                    ' May, where Jet always reads it month first, as 5 January.
                    If Not ParseDate(sql.Substring(i + 1, j - i - 1), d) Then Throw New ArgumentException("Syntax error in date in query expression '" & sql.Substring(i, j - i + 1) & "'.")
                    list.Add(New Token(Tk.Str, Canon(d)))
                    i = j + 1
                ElseIf c = "["c Then
                    Dim j As Integer = sql.IndexOf("]"c, i + 1)
                    ' A '[' with no closing ']' takes the rest of the statement as one name, where
                    ' Jet reports a syntax error.
                    If j < 0 Then j = sql.Length - 1
                    list.Add(New Token(Tk.Word, sql.Substring(i, j - i + 1)))
                    i = j + 1
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < sql.Length AndAlso Char.IsDigit(sql(i + 1)) AndAlso (list.Count = 0 OrElse list.Last().Kind = Tk.Sym)) Then
                    Dim j As Integer = i
                    While j < sql.Length AndAlso (Char.IsDigit(sql(j)) OrElse sql(j) = "."c)
                        j += 1
                    End While
                    list.Add(New Token(Tk.Num, sql.Substring(i, j - i)))
                    i = j
                ElseIf IsWordChar(c) Then
                    Dim j As Integer = i
                    While j < sql.Length AndAlso IsWordChar(sql(j))
                        j += 1
                    End While
                    list.Add(New Token(Tk.Word, sql.Substring(i, j - i)))
                    i = j
                ElseIf c = "?"c Then
                    list.Add(New Token(Tk.Param, "?"))
                    i += 1
                Else
                    Dim two As String = If(i + 1 < sql.Length, sql.Substring(i, 2), "")
                    If two = "<>" OrElse two = "<=" OrElse two = ">=" OrElse two = "!=" OrElse two = "||" Then
                        list.Add(New Token(Tk.Sym, two))
                        i += 2
                    Else
                        list.Add(New Token(Tk.Sym, c.ToString()))
                        i += 1
                    End If
                End If
            End While
            Return list
        End Function

        Private Function Render(ByVal list As List(Of Token)) As String
            Return String.Join(" ", list.Select(Function(t) If(t.Kind = Tk.Str, Quote(t.Text), t.Text)))
        End Function

        ' Index of the parenthesis closing the one at open.
        Private Function CloseOf(ByVal list As List(Of Token), ByVal open As Integer) As Integer
            Dim depth As Integer = 0
            For i As Integer = open To list.Count - 1
                If list(i).Is_("(") Then depth += 1
                If list(i).Is_(")") Then
                    depth -= 1
                    If depth = 0 Then Return i
                End If
            Next
            Throw New ArgumentException("Missing ) in query expression.")
        End Function

        Private Function OpenOf(ByVal list As List(Of Token), ByVal close As Integer) As Integer
            Dim depth As Integer = 0
            For i As Integer = close To 0 Step -1
                If list(i).Is_(")") Then depth += 1
                If list(i).Is_("(") Then
                    depth -= 1
                    If depth = 0 Then Return i
                End If
            Next
            Throw New ArgumentException("Missing ( in query expression.")
        End Function

        Private ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "select", "from", "where", "and", "or", "not", "on", "as", "then", "else", "when", "case", "end", "by",
            "set", "values", "in", "is", "between", "like", "union", "join", "distinct", "order", "group", "having"}

        Private Function IsOperand(ByVal t As Token) As Boolean
            Select Case t.Kind
                Case Tk.Str, Tk.Num, Tk.Param
                    Return True
                Case Tk.Word
                    Return Not Keywords.Contains(t.Text)
                Case Else
                    Return t.Is_(")")
            End Select
        End Function

        ' Start of the operand ending at index e (a primary, qualified name or call, and any * / chain).
        Private Function OperandStart(ByVal list As List(Of Token), ByVal e As Integer) As Integer
            Dim s As Integer = e
            Do
                If list(s).Is_(")") Then
                    s = OpenOf(list, s)
                    If s > 0 AndAlso list(s - 1).Kind = Tk.Word AndAlso Not Keywords.Contains(list(s - 1).Text) Then s -= 1
                End If
                While s >= 2 AndAlso list(s - 1).Is_(".") AndAlso list(s - 2).Kind = Tk.Word
                    s -= 2
                End While
                If s >= 2 AndAlso (list(s - 1).Is_("*") OrElse list(s - 1).Is_("/")) AndAlso IsOperand(list(s - 2)) Then
                    s -= 2
                Else
                    Return s
                End If
            Loop
        End Function

        ' End of the operand starting at index s.
        Private Function OperandEnd(ByVal list As List(Of Token), ByVal s As Integer) As Integer
            Dim e As Integer = s
            Do
                If list(e).Is_("-") Then e += 1
                If list(e).Is_("(") Then
                    e = CloseOf(list, e)
                ElseIf list(e).Kind = Tk.Word AndAlso e + 1 < list.Count AndAlso list(e + 1).Is_("(") Then
                    e = CloseOf(list, e + 1)
                Else
                    While e + 2 < list.Count AndAlso list(e + 1).Is_(".") AndAlso list(e + 2).Kind = Tk.Word
                        e += 2
                    End While
                End If
                If e + 2 < list.Count AndAlso (list(e + 1).Is_("*") OrElse list(e + 1).Is_("/")) Then
                    e += 2
                Else
                    Return e
                End If
            Loop
        End Function

        Private Function Call_(ByVal name As String, ParamArray args As List(Of Token)()) As List(Of Token)
            Dim r As New List(Of Token) From {New Token(Tk.Word, name), New Token(Tk.Sym, "(")}
            For i As Integer = 0 To args.Length - 1
                If i > 0 Then r.Add(New Token(Tk.Sym, ","))
                r.AddRange(args(i))
            Next
            r.Add(New Token(Tk.Sym, ")"))
            Return r
        End Function

        Private Function Slice(ByVal list As List(Of Token), ByVal s As Integer, ByVal e As Integer) As List(Of Token)
            Return list.GetRange(s, e - s + 1)
        End Function

        ' Top-level comma positions inside the call whose "(" is at open and ")" at close.
        Private Function Commas(ByVal list As List(Of Token), ByVal open As Integer, ByVal close As Integer) As List(Of Integer)
            Dim r As New List(Of Integer)
            Dim depth As Integer = 0
            For i As Integer = open + 1 To close - 1
                If list(i).Is_("(") Then depth += 1
                If list(i).Is_(")") Then depth -= 1
                If depth = 0 AndAlso list(i).Is_(",") Then r.Add(i)
            Next
            Return r
        End Function

        Private ReadOnly Renamed As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"iif", "acc_iif"}, {"weekday", "acc_weekday"}, {"format", "acc_format"}, {"mid", "acc_mid"}, {"len", "acc_len"}}

        ' Turns one statement of the program's Access / T-SQL dialect into SQLite.
        Friend Function Rewrite(ByVal sql As String) As String
            Dim t As List(Of Token) = Tokenize(sql)
            If t.Count = 0 Then Return sql
            Dim ddl As Boolean = t(0).Is_("create") OrElse t(0).Is_("alter")

            If t(0).Is_("create") Then
                Dim k As Integer = 1
                If t(k).Is_("unique") Then k += 1
                If t(k).Is_("index") AndAlso t.Count > k + 3 AndAlso t(k + 2).Is_("on") Then
                    ' Jet index names belong to their table; SQLite's to the database.
                    t(k + 1) = New Token(Tk.Word, "[" & t(k + 3).Text.Trim("["c, "]"c) & "_" & t(k + 1).Text.Trim("["c, "]"c) & "]")
                End If
            End If

            ' UPDATE [plan] SET [plan].pmanid = ..: SQLite takes the column without its table.
            If t(0).Is_("update") Then
                Dim k As Integer = t.FindIndex(Function(x) x.Is_("set"))
                While k >= 0 AndAlso k + 3 < t.Count AndAlso Not t(k).Is_("where")
                    If (t(k).Is_("set") OrElse t(k).Is_(",")) AndAlso t(k + 1).Kind = Tk.Word AndAlso t(k + 2).Is_(".") Then t.RemoveRange(k + 1, 2)
                    k += 1
                End While
            End If

            Dim i As Integer = 0
            While i < t.Count
                Dim w As Token = t(i)
                Dim nextOpen As Boolean = i + 1 < t.Count AndAlso t(i + 1).Is_("(")
                If ddl AndAlso w.Is_("identity") AndAlso nextOpen Then
                    ' INT IDENTITY(1,1) -> INTEGER PRIMARY KEY AUTOINCREMENT (Jet never reuses numbers either)
                    Dim c As Integer = CloseOf(t, i + 1)
                    t.RemoveRange(i, c - i + 1)
                    ' Any IDENTITY column becomes the primary key, and its seed and increment are
                    ' dropped, so IDENTITY(100,5) numbers 1, 2, 3. Jet keeps the seed and
                    ' increment and makes no key of the column.
                    t.InsertRange(i, {New Token(Tk.Word, "PRIMARY"), New Token(Tk.Word, "KEY"), New Token(Tk.Word, "AUTOINCREMENT")})
                    If i > 0 AndAlso t(i - 1).Is_("int") Then t(i - 1) = New Token(Tk.Word, "INTEGER")
                    i += 3
                    Continue While
                ElseIf ddl AndAlso w.Is_("constraint") AndAlso i + 3 < t.Count AndAlso t(i + 2).Is_("primary") Then
                    ' the key is already the identity column
                    Dim c As Integer = CloseOf(t, i + 4)
                    Dim s As Integer = If(i > 0 AndAlso t(i - 1).Is_(","), i - 1, i)
                    ' The named key is dropped whatever its columns are. A key on columns other
                    ' than the identity one, or in a table with no identity column, leaves the
                    ' table without that key, unlike Jet.
                    t.RemoveRange(s, c - s + 1)
                    i = s
                    Continue While
                ElseIf ddl AndAlso (w.Is_("datetime") OrElse w.Is_("date")) AndAlso Not nextOpen Then
                    t(i) = New Token(Tk.Word, DateType)
                ElseIf Not ddl AndAlso w.Kind = Tk.Word AndAlso (w.Is_("true") OrElse w.Is_("false")) AndAlso Not nextOpen AndAlso Not (i > 0 AndAlso t(i - 1).Is_(".")) Then
                    t(i) = New Token(Tk.Num, If(w.Is_("true"), "-1", "0"))
                ElseIf w.Kind = Tk.Word AndAlso nextOpen AndAlso Renamed.ContainsKey(w.Text) Then
                    t(i) = New Token(Tk.Word, Renamed(w.Text))
                ElseIf nextOpen AndAlso w.Is_("convert") Then
                    ' CONVERT(varchar(100), x, 20) -> acc_convert(x, 20)
                    Dim c As Integer = CloseOf(t, i + 1)
                    Dim cs As List(Of Integer) = Commas(t, i + 1, c)
                    Dim expr As List(Of Token) = Slice(t, cs(0) + 1, If(cs.Count > 1, cs(1) - 1, c - 1))
                    ' With no style the value is 0, which FnConvert renders as 'yyyy-MM-dd
                    ' HH:mm:ss', where SQL Server's style 0 gives 'mon dd yyyy hh:miAM'. The
                    ' varchar length and the target type are ignored, so nothing is cut to length
                    ' and a value that is no date comes back as text.
                    Dim style As List(Of Token) = If(cs.Count > 1, Slice(t, cs(1) + 1, c - 1), New List(Of Token) From {New Token(Tk.Num, "0")})
                    t.RemoveRange(i, c - i + 1)
                    t.InsertRange(i, Call_("acc_convert", expr, style))
                    i += 2
                    Continue While
                ElseIf nextOpen AndAlso w.Is_("cast") Then
                    ' cast(x as datetime) -> acc_date(x)
                    Dim c As Integer = CloseOf(t, i + 1)
                    If c - 2 > i AndAlso t(c - 2).Is_("as") AndAlso t(c - 1).Is_("datetime") Then
                        Dim expr As List(Of Token) = Slice(t, i + 2, c - 3)
                        t.RemoveRange(i, c - i + 1)
                        t.InsertRange(i, Call_("acc_date", expr))
                        i += 2
                        Continue While
                    End If
                ElseIf nextOpen AndAlso (w.Is_("datename") OrElse w.Is_("datepart")) AndAlso i + 2 < t.Count AndAlso t(i + 2).Kind = Tk.Word Then
                    ' datename(weekday, x) -> acc_datename('weekday', x)
                    t(i) = New Token(Tk.Word, "acc_" & w.Text.ToLowerInvariant())
                    t(i + 2) = New Token(Tk.Str, t(i + 2).Text.ToLowerInvariant())
                End If
                i += 1
            End While

            ' a + b -> acc_add(a, b): Jet's "+" joins strings and adds a time to a date.
            i = 0
            While i < t.Count
                If t(i).Is_("+") AndAlso i > 0 AndAlso i + 1 < t.Count AndAlso IsOperand(t(i - 1)) Then
                    Dim s As Integer = OperandStart(t, i - 1)
                    Dim e As Integer = OperandEnd(t, i + 1)
                    Dim left As List(Of Token) = Slice(t, s, i - 1)
                    Dim right As List(Of Token) = Slice(t, i + 1, e)
                    t.RemoveRange(s, e - s + 1)
                    t.InsertRange(s, Call_("acc_add", left, right))
                    i = s
                End If
                i += 1
            End While
            Return Render(t)
        End Function

        ' ---------------------------------------------------------------- functions

        Private Sub RegisterFunctions()
            If functionsRegistered Then Return
            For Each f As Type In {GetType(FnAdd), GetType(FnIif2), GetType(FnIif3), GetType(FnWeekday), GetType(FnFormat), GetType(FnMid), GetType(FnLen),
                                   GetType(FnConvert), GetType(FnDate), GetType(FnNormDate), GetType(FnDatename), GetType(FnDatepart)}
                SqliteFunction.RegisterFunction(f)
            Next
            functionsRegistered = True
        End Sub

        ' Access Format codes (case-blind; m after h or before s is minutes) as .NET ones.
        Friend Function NetFormat(ByVal fmt As String) As String
            Dim sb As New Text.StringBuilder
            Dim runs As New List(Of String)
            Dim i As Integer = 0
            While i < fmt.Length
                Dim c As Char = Char.ToLowerInvariant(fmt(i))
                Dim j As Integer = i
                If "ymdhns".IndexOf(c) >= 0 Then
                    While j < fmt.Length AndAlso Char.ToLowerInvariant(fmt(j)) = c
                        j += 1
                    End While
                Else
                    j = i + 1
                End If
                runs.Add(fmt.Substring(i, j - i).ToLowerInvariant())
                i = j
            End While
            Dim lastLetter As Char = " "c
            For r As Integer = 0 To runs.Count - 1
                Dim run As String = runs(r)
                Select Case run(0)
                    Case "y"c, "d"c
                        sb.Append(run)
                    Case "h"c
                        sb.Append(run.ToUpperInvariant())
                    Case "n"c
                        sb.Append(New String("m"c, run.Length))
                    Case "s"c
                        sb.Append(run)
                    Case "m"c
                        Dim nextLetter As Char = " "c
                        For q As Integer = r + 1 To runs.Count - 1
                            If "ymdhns".IndexOf(runs(q)(0)) >= 0 Then nextLetter = runs(q)(0) : Exit For
                        Next
                        sb.Append(If(lastLetter = "h"c OrElse nextLetter = "s"c, run, run.ToUpperInvariant()))
                    Case Else
                        sb.Append("\" & run)
                End Select
                If "ymdhns".IndexOf(run(0)) >= 0 Then lastLetter = run(0)
            Next
            Return sb.ToString()
        End Function

    End Module

    Friend MustInherit Class AccFunction
        Inherits SqliteFunction

        Protected Shared Function IsNull(ByVal v As Object) As Boolean
            Return v Is Nothing OrElse IsDBNull(v)
        End Function

        Protected Shared Function IsNumber(ByVal v As Object) As Boolean
            Return TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Double
        End Function

        Protected Shared Function Str(ByVal v As Object) As String
            If TypeOf v Is Double Then Return CDbl(v).ToString(CultureInfo.InvariantCulture)
            If TypeOf v Is Byte() Then Return Text.Encoding.UTF8.GetString(CType(v, Byte()))
            Return Convert.ToString(v, CultureInfo.InvariantCulture)
        End Function

        Protected Shared Function Truth(ByVal v As Object) As Boolean
            If IsNull(v) Then Return False
            If IsNumber(v) Then Return CDbl(v) <> 0
            Dim d As Double
            Return Double.TryParse(Str(v), NumberStyles.Any, CultureInfo.InvariantCulture, d) AndAlso d <> 0
        End Function
    End Class

    ' Jet "+": numbers add; a date plus a date or number of days is a date; text joins text.
    <SqliteFunction(Name:="acc_add", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FnAdd
        Inherits AccFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim a As Object = args(0), b As Object = args(1)
            If IsNull(a) OrElse IsNull(b) Then Return DBNull.Value
            Dim da As Date, db As Date
            Dim aDate As Boolean = Engine.IsCanonDate(a) AndAlso Engine.AsDate(a, da)
            Dim bDate As Boolean = Engine.IsCanonDate(b) AndAlso Engine.AsDate(b, db)
            If aDate AndAlso bDate Then Return Engine.Canon(da.Add(db - New Date(1899, 12, 30)))
            If aDate AndAlso IsNumber(b) Then Return Engine.Canon(da.AddDays(CDbl(b)))
            If bDate AndAlso IsNumber(a) Then Return Engine.Canon(db.AddDays(CDbl(a)))
            If IsNumber(a) AndAlso IsNumber(b) Then
                If TypeOf a Is Double OrElse TypeOf b Is Double Then Return CDbl(a) + CDbl(b)
                Return CLng(a) + CLng(b)
            End If
            Dim x As Double, y As Double
            If (IsNumber(a) OrElse IsNumber(b)) AndAlso Double.TryParse(Str(a), NumberStyles.Any, CultureInfo.InvariantCulture, x) AndAlso Double.TryParse(Str(b), NumberStyles.Any, CultureInfo.InvariantCulture, y) Then Return x + y
            Return Str(a) & Str(b)
        End Function
    End Class

    <SqliteFunction(Name:="acc_iif", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FnIif2
        Inherits AccFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return If(Truth(args(0)), args(1), DBNull.Value)
        End Function
    End Class

    <SqliteFunction(Name:="acc_iif", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend Class FnIif3
        Inherits AccFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return If(Truth(args(0)), args(1), args(2))
        End Function
    End Class

    ' Weekday(date[, firstdayofweek]): 1 = Sunday by default, 1 = Monday with 2.
    <SqliteFunction(Name:="acc_weekday", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnWeekday
        Inherits AccFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim d As Date
            If Not Engine.AsDate(args(0), d) Then Return DBNull.Value
            Dim first As Integer = If(args.Length > 1 AndAlso Not IsNull(args(1)), CInt(args(1)), 1)
            Return CLng((CInt(d.DayOfWeek) - (first - 1) + 14) Mod 7 + 1)
        End Function
    End Class

    <SqliteFunction(Name:="acc_format", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FnFormat
        Inherits AccFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsNull(args(0)) Then Return DBNull.Value
            Dim d As Date
            ' A value that is no date comes back as plain text, so numeric formats such as "0.00"
            ' are not applied. Named formats such as "Short Date" go through NetFormat letter by
            ' letter, and month and day names are English in every culture, where Access applies
            ' both kinds of format in the system locale.
            If Not Engine.AsDate(args(0), d) Then Return Str(args(0))
            Return d.ToString(Engine.NetFormat(Str(args(1))), CultureInfo.InvariantCulture)
        End Function
    End Class

    <SqliteFunction(Name:="acc_mid", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnMid
        Inherits AccFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsNull(args(0)) Then Return DBNull.Value
            Dim s As String = Str(args(0))
            Dim start As Integer = CInt(args(1)) - 1
            If start >= s.Length Then Return ""
            Dim n As Integer = If(args.Length > 2, Math.Min(CInt(args(2)), s.Length - start), s.Length - start)
            Return s.Substring(start, n)
        End Function
    End Class

    <SqliteFunction(Name:="acc_len", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnLen
        Inherits AccFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsNull(args(0)) Then Return DBNull.Value
            Return CLng(Str(args(0)).Length)
        End Function
    End Class

    ' CONVERT(varchar, x, style) for the styles used: 20/120 ODBC canonical, 8/108 time.
    <SqliteFunction(Name:="acc_convert", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FnConvert
        Inherits AccFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsNull(args(0)) Then Return DBNull.Value
            Dim d As Date
            If Not Engine.AsDate(args(0), d) Then Return Str(args(0))
            Select Case CInt(args(1))
                Case 8, 108
                    Return d.ToString("HH:mm:ss", CultureInfo.InvariantCulture)
                Case 23
                    Return d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
                ' Any other style, such as 103, gives the canonical form here, where SQL Server
                ' gives that style's own layout.
                Case Else
                    Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
            End Select
        End Function
    End Class

    ' cast(x as datetime)
    <SqliteFunction(Name:="acc_date", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnDate
        Inherits AccFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim d As Date
            ' Text that is no date, and any number, gives NULL here, where SQL Server's cast
            ' raises a conversion error for such text and reads a number as days after 1900-01-01.
            If Not Engine.AsDate(args(0), d) Then Return DBNull.Value
            Return Engine.Canon(d)
        End Function
    End Class

    ' The form date columns keep (used by their triggers); text that is no date stays as it is.
    <SqliteFunction(Name:="acc_normdate", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnNormDate
        Inherits AccFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim d As Date
            If Not TypeOf args(0) Is String OrElse Not Engine.AsDate(args(0), d) Then Return args(0)
            Return Engine.Canon(d)
        End Function
    End Class

    ' datename(weekday, x): the English day name (SQL Server's us_english).
    <SqliteFunction(Name:="acc_datename", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FnDatename
        Inherits AccFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim d As Date
            If Not Engine.AsDate(args(1), d) Then Return DBNull.Value
            ' The first argument is ignored, so datename(month, x) also gives the weekday name,
            ' and the name is English in every culture.
            Return d.DayOfWeek.ToString()
        End Function
    End Class

    ' datepart(weekday, x): 1 = Sunday (DATEFIRST 7).
    <SqliteFunction(Name:="acc_datepart", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FnDatepart
        Inherits AccFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim d As Date
            If Not Engine.AsDate(args(1), d) Then Return DBNull.Value
            ' The part name and SET DATEFIRST are ignored: datepart(year, x) also gives the
            ' weekday number, with Sunday as 1 whatever DATEFIRST is.
            Return CLng(d.DayOfWeek) + 1
        End Function
    End Class

End Namespace
