' Rules of the database stand-in (stubs/Database) that the jobs rest on, run through the
' program's own connection (ConnDB.conn) on a database made by CreatAccessDB.Creattable.
Public Class DatabaseTests
    Public Sub New()
        ' xUnit makes a new instance for each test, so every test starts on a freshly made
        ' database.
        FreshDatabase()
    End Sub

    Private Function Scalar(sql As String) As Object
        Dim rs As New ADODB.Recordset
        ' In ADO, cursor type 1 is a keyset cursor and lock type 1 is read-only; only the first
        ' field of the first row is returned.
        rs.Open(sql, ConnDB.conn, 1, 1)
        Dim v As Object = rs.Fields(0).Value
        rs.Close()
        Return v
    End Function

    <Fact>
    Sub DateLiteralsBoundABetweenRangeAndReadBackAsDates()
        ' Five values straddle the day: one second before it, its midnight, an m/d/yyyy time,
        ' quoted text with a leading space, and the next midnight.
        For Each t In {"#2024-01-07 23:59:59#", "#2024-01-08 00:00:00#", "#1/8/2024 8:30:00#", "' 2024/1/8 23:59:59'", "#2024-01-09 00:00:00#"}
            ConnDB.conn.Execute("insert into PatrolTime (PatrolTime,AddCardId,Pmanid,AddCardNum,PmanName,MachineNumber) values(" & t & ",0,0,'1','a',1)")
        Next
        ' Three values fall in the range, because both ends of BETWEEN are inclusive, while the
        ' first and last values lie outside it.
        Assert.Equal(3, Scalar("select count(*) from PatrolTime where PatrolTime BETWEEN #2024-01-08 00:00:00# AND #2024-01-08 23:59:59#"))
        ' id 3 is the third insert on the fresh table, the m/d/yyyy value, and it must read back
        ' as a Date at 8:30.
        Assert.Equal(New Date(2024, 1, 8, 8, 30, 0), Scalar("select PatrolTime from PatrolTime where id=3"))
    End Sub

    <Fact>
    Sub AccessFunctionsAnswerAsJetDoes()
        ' The times are written with a space after #, which gives times of day with no date.
        ConnDB.conn.Execute("insert into [plan]([stime],[etime],[routeid],[pmanid],[fortype],[fortypenum],[nextday]) values(# 22:00:00#,# 2:00:00#,1,1,'W',2,1)")
        ' That Monday is 2 with Weekday's default Sunday start, and 1 when argument 2 makes the
        ' week start on Monday.
        Assert.Equal(2, Scalar("select weekday(#2024-01-08#) from [plan]"))
        Assert.Equal(1, Scalar("select weekday(#2024-01-08#,2) from [plan]"))
        Assert.Equal("22:00", Scalar("select format([Stime],'HH:mm') from [plan]"))
        ' Adding a time of day to a date gives that date at that time, so 2:00 is added onto the
        ' ninth.
        Assert.Equal("2024-01-09 02:00", Scalar("select format(#1/9/2024 # + [plan].etime,'yyyy-MM-dd HH:mm') from [plan]"))
        ' IIf with no false part gives the text when the test is true and Null when it is false.
        Assert.Equal("次日", Scalar("select iif(nextday=1,'次日') from [plan]"))
        Assert.True(IsDBNull(Scalar("select iif(nextday=0,'x') from [plan]")))
    End Sub

    <Fact>
    Sub CardNum2to3JoinsTheMidPiecesWithPlus()
        ConnDB.conn.Execute("insert into cardinfo ([cardnum],[cardname]) values ('000785634120','n')")
        ' MessagesOf takes any message boxes the conversion raises, so the test does not stop on
        ' them.
        MessagesOf(Sub() CreatAccessDB.CardNum2to3())
        Assert.Equal("12345678", Scalar("select cardnum from cardinfo"))
    End Sub

    <Fact>
    Sub CommandParametersAndRecordsetUpdateReachTheTable()
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ConnDB.conn
        cmd.CommandText = "insert into cardinfo ([cardnum],[cardname],grid,[order]) values (?,?,5,7)"
        ' The number with an apostrophe goes in as a parameter and needs no quoting; the query
        ' below doubles the quote instead.
        cmd.Parameters.Append(cmd.CreateParameter("cardnum", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 4, "O'K1"))
        cmd.Parameters.Append(cmd.CreateParameter("cardname", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 1, "n"))
        cmd.Execute()
        Dim rs As New ADODB.Recordset
        ' Lock type 3 is ADO's optimistic lock, which lets Update write the changed [order] from 7
        ' to 1.
        rs.Open("select * from cardinfo where grid=5", ConnDB.conn, 1, 3)
        rs.Fields("order").Value = 1
        rs.Update()
        rs.Close()
        Assert.Equal(1, Scalar("select [order] from cardinfo where cardnum='O''K1'"))
    End Sub

    <Fact>
    Sub CompactDatabaseKeepsTheData()
        ConnDB.conn.Execute("insert into Route(RouteName) values('r2')")
        ' The connection is closed first, so the file can be compacted, deleted and replaced.
        ConnDB.DisconnMyDB()
        Dim db = IO.Path.Combine(Application.StartupPath, "data", "Mydata.mdb")
        Dim tmp = IO.Path.Combine(Application.StartupPath, "data", "ts_temp.mdb")
        Dim engine As JRO.JetEngine = New JRO.JetEngineClass
        engine.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & db & " ", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & tmp & " ")
        IO.File.Delete(db)
        IO.File.Move(tmp, db)
        Assert.True(ConnDB.connMyDb())
        ' Two rows, the one the fresh database already holds plus r2, show that the compacted copy
        ' kept the data.
        Assert.Equal(2, Scalar("select count(*) from Route"))
    End Sub
End Class
