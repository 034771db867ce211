Imports System.Data.OleDb
Imports System.Xml
Module ConnDB
    ''' <summary>
    ''' Resource lookup for the main form's strings. connMyDb reads the "str93" message from it when
    ''' the configured Access file is missing.
    ''' </summary>
    Private rm = New Resources.ResourceManager("quadano.FrmMain", System.Reflection.Assembly.GetExecutingAssembly)
    ''' <summary>
    ''' Shared connection: connMyDb opens it, RunSql runs its commands on it, and DisconnMyDB closes
    ''' it.
    ''' </summary>
    Public conn As New ADODB.Connection

    Private rs As New ADODB.Recordset
    Public AddorXG As Integer
    Public DgvMyselrow As Integer
    ''' <summary>
    ''' Connection string last built by connMyDb, either SQLOLEDB or Jet depending on the configured
    ''' DBType.
    ''' </summary>
    Public constr As String
    Public myGrid As String
    ''' <summary>
    ''' connMyDb sets "SQL" only when DBType is exactly "SQL"; any other value, empty included,
    ''' gives "ACCESS".
    ''' </summary>
    Public MySql As String '记录当前使用的数据库类型
    Public isConnDb As Boolean '是否连接了数据库文件
    Public TabControlVisible As Integer '记录常用操作的TabControl控件是否可见状态
    Public myReportStr1 As String = ""
    Public myReportStr2 As String = ""
    Public myReportStr3 As String = ""
    Public myReportStr4 As String = ""


    Public AccessDbpath As String '记录access数据库文件路径
    Public LoginUserAccount As String '登陆后用户帐号
    Public LoginUserName As String '登陆后用户名
    Public LoginJiBie As String '用户权限级别
    Public isLogin As Boolean '是否已登录
    '权限设置
    Public mySysTemSet As Boolean
    Public myBackUpData As Boolean
    Public myUserSet As Boolean
    Public myInitSysTem As Boolean
    Public myMachConnect As Boolean
    Public mycardset As Boolean
    Public myRouteSet As Boolean
    Public myGroupSet As Boolean
    Public myReportLook As Boolean
    Public myPlanSet As Boolean
    Public myDbset As Boolean
    Public myClearOldRecord As Boolean
    Public myDelRecprd As Boolean
    Public myExportData As Boolean
    Public myPlanDelorAdd As Boolean

    Sub Getquanx(ByVal LoginUserAccount As String)
        Dim strsql As String = ""
        Dim rssc As New ADODB.Recordset
        Try

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Function connMyDb() As Boolean
        On Error GoTo err
        Dim cfgDefault As String = ""
        Dim strdbtype As String = GetConfigInfo("system", "DBType", cfgDefault, "myconfig.xml")
        If strdbtype = "SQL" Then
            ConnDB.MySql = "SQL"
            Dim SQLServerName As String = GetConfigInfo("system", "SQLServerName", cfgDefault, "myconfig.xml")
            Dim SQLUser As String = GetConfigInfo("system", "SQLUser", cfgDefault, "myconfig.xml")
            Dim SQLPws As String = GetConfigInfo("system", "SQLpws", cfgDefault, "myconfig.xml")
            Dim SQLDBName As String = GetConfigInfo("system", "SQLDBName", cfgDefault, "myconfig.xml")
            ' Each stored value goes through Chan with jm False, which shifts every character down
            ' by 2 before it is put into the string.
            ConnDB.constr = "Provider=SQLOLEDB.1;Password=" & ConnDB.Chan(SQLPws, False) & ";Persist Security Info=True;User ID=" & ConnDB.Chan(SQLUser, False) & ";Initial Catalog=" & ConnDB.Chan(SQLDBName, False) & ";Data Source=" & ConnDB.Chan(SQLServerName, False) & ""
        Else
            ConnDB.MySql = "ACCESS"
            ''read path
            ConnDB.AccessDbpath = GetConfigInfo("system", "AccessDbPath", cfgDefault, "myconfig.xml")
            If AccessDbpath <> "" Then
                ' When a path is set but its file does not exist, the message is shown and
                ' FrmDbSet opens. After the dialog closes, End stops the whole application rather
                ' than retrying the connection.
                If Dir(AccessDbpath) = "" Then
                    MsgBox(rm.getstring("str93") & AccessDbpath)
                    Dim d As New FrmDbSet
                    d.ShowDialog()
                    End
                End If
            End If

            ' In VB a String compared to Nothing is also equal when it is "", so an empty setting
            ' falls back to data\Mydata.mdb under the startup folder.
            If AccessDbpath = Nothing Then AccessDbpath = Application.StartupPath & "\data\Mydata.mdb"
            ConnDB.constr = "provider=Microsoft.Jet.OLEDB.4.0;data source=" & AccessDbpath & ""
        End If

        ' Set before Open so that recordsets opened on this connection use client-side cursors.
        conn.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        conn.Open(ConnDB.constr, "", "", -1) '连接数据库
        ' A value of 0 removes the command timeout, so long statements wait without limit.
        conn.CommandTimeout = 0
        ConnDB.isConnDb = True '登陆状态为已连接数据库
        Return True

' This label is reached only through On Error, because the success path returns first. Any
' failure, in reading the config or in Open, marks the database as not connected and returns
' False.
err:
        If Err.Number <> 0 Then
            ConnDB.isConnDb = False '登陆状态为未连接数据库
            Return False
        End If
    End Function


    Public Sub DisconnMyDB()
        On Error GoTo err
        ' Errors from Close, such as closing a connection that is not open, are swallowed by the
        ' empty handler.
        conn.Close()
        Exit Sub
err:
    End Sub

    ''' <summary>
    ''' Pairs a display text with a stored value. ToString returns the text, so list controls show
    ''' it while value keeps the key. The constructor takes the value first, then the text.
    ''' </summary>
    Public Class item
        Public text As String
        Public value As String

        Public Sub New(ByVal v As String, ByVal t As String)
            value = v
            text = t
        End Sub

        Public Overrides Function ToString() As String
            Return text
        End Function
    End Class


    Public Sub connOELDb()

    End Sub

    Public Sub TimeDelay(ByRef Interval As Double) '两位时间延迟
        Dim SumDays As Double
        Dim StartDate As New DateTime
        StartDate = DateTime.Now
        ' A tick is 100 ns, so Interval is in milliseconds: Interval 50 gives 500000 ticks, which
        ' is 50 ms.
        SumDays = Interval * 10000
        ' Busy-waits while pumping messages with DoEvents, so other UI events can run during the
        ' delay.
        Do Until DateTime.Now.Ticks - StartDate.Ticks >= SumDays
            System.Windows.Forms.Application.DoEvents()
        Loop
    End Sub


    ''' <summary>
    ''' Shifts each UTF-16 character by Key. With jm False it subtracts 2 and with True it adds 2,
    ''' so Chan("CD", True) gives "EF" and Chan("EF", False) gives "CD" back. Empty input returns
    ''' "".
    ''' </summary>
    Public Function Chan(ByVal str As String, ByVal jm As Boolean) As String
        Dim i As Long
        Dim Key As Byte = 2
        Chan = ""
        If Len(str) > 0 Then
            For i = 1 To Len(str)
                If IsNothing(jm) Or jm = False Then
                    Chan = Chan + ChrW((AscW(Mid$(str, i, 1)) - Key))
                Else
                    Chan = Chan + ChrW((AscW(Mid$(str, i, 1)) + Key))
                End If
            Next i
        Else
            Chan = ""
            GoTo Exit_P
        End If
Exit_P:
        Chan = Chan
    End Function

    ''' <summary>Runs one statement with its values bound to the ? marks in order.</summary>
    Public Sub RunSql(ByVal sql As String, ByVal ParamArray values() As Object)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = conn
        cmd.CommandText = sql
        For Each v As Object In values
            ' Only boxed Integer values bind as 4-byte integers; every other value, Long and
            ' Nothing included, is declared adVarWChar.
            If TypeOf v Is Integer Then
                cmd.Parameters.Append(cmd.CreateParameter("p", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 4, v))
            Else
                ' Len of Nothing or "" is 0, so Math.Max keeps the declared parameter size at
                ' least 1.
                cmd.Parameters.Append(cmd.CreateParameter("p", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(v)), v))
            End If
        Next
        cmd.Execute()
    End Sub

    Public Function GetConfigInfo(ByVal aSection As String, ByVal aKey As String, ByVal aValue As String, ByVal aFileName As String) As String
        If aSection = "" Then Return ""
        If aFileName = "" Then Return ""
        Dim cfgXML As New clsXMLCfgFile(aFileName)
        ' Returns element 1 of what clsXMLCfgFile.GetConfigInfo yields, as a string. An empty
        ' section or file name returns "" without creating the reader.
        Return cfgXML.GetConfigInfo(aSection, aKey, aValue)(1).ToString()
    End Function

    Public Function WriteConfigInfo(ByVal aSection As String, ByVal aKey As String, ByVal aValue As String, ByVal aFileName As String) As Boolean
        ' An empty section or file name returns False without creating the writer.
        If aSection = "" Then Return False
        If aFileName = "" Then Return False
        Dim cfgXML As New clsXMLCfgFile(aFileName)
        Return cfgXML.WriteConfigInfo(aSection, aKey, aValue)
    End Function
End Module
