Imports System.Reflection
' Shared set-up of the tests: a fresh database made by the program's own code, and answers to
' the modal forms and message boxes the program opens.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module TestSupport
    ''' <summary>Deletes data\ and creates data\Mydata.mdb again through CreatAccessDB.Creattable.</summary>
    Sub FreshDatabase()
        ConnDB.DisconnMyDB()
        ConnDB.isConnDb = False
        Dim dataDir = IO.Path.Combine(Application.StartupPath, "data")
        If IO.Directory.Exists(dataDir) Then IO.Directory.Delete(dataDir, True)
        ConnDB.WriteConfigInfo("system", "Language", "zh-CN", "myconfig.xml")
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("zh-CN")
        ConnDB.WriteConfigInfo("system", "DBType", "ACCESS", "myconfig.xml")
        ConnDB.WriteConfigInfo("system", "AccessDbPath", "", "myconfig.xml")
        Dim created As Boolean
        Dim messages = MessagesOf(Sub() created = CreatAccessDB.Creattable())
        Assert.True(created, String.Join(" | ", messages))
        ConnDB.DisconnMyDB()
        Assert.True(ConnDB.connMyDb())
    End Sub

    ''' <summary>
    ''' Starts the program's main window afresh (FrmMain's default instance, which the forms read),
    ''' answering its login with account and password; the login's message boxes go to messages.
    ''' Forms of an earlier test are disposed first.
    ''' </summary>
    Function StartMain(Optional account As String = "Admin", Optional password As String = "", Optional messages As List(Of String) = Nothing) As FrmMain
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        Dim forms = quadano.My.MyProject.Forms
        If forms.m_FrmMain IsNot Nothing Then forms.m_FrmMain.Dispose()
        ' FrmMain.New opens the connection itself, as at the program's start.
        ConnDB.DisconnMyDB()
        ConnDB.isLogin = False
        Dim main As FrmMain = Nothing
        WithModal(Sub() main = forms.FrmMain,
                  Sub(f)
                      If TypeOf f Is LoginForm1 Then
                          Dim login = DirectCast(f, LoginForm1)
                          login.TxtUserAccount.Text = account
                          login.TxtPassWord.Text = password
                          Dim texts = MessagesOf(Sub() Raise(login, "OK_Click"))
                          If messages IsNot Nothing Then messages.AddRange(texts)
                          If login.Visible Then login.Close()
                      Else
                          f.Close()
                      End If
                  End Sub)
        If ConnDB.isLogin Then main.Show()
        Return main
    End Function

    ''' <summary>Runs action; each modal form seen meanwhile is handed once to answer, which fills or closes it, and disposed at the end unless keep holds it.</summary>
    Sub WithModal(action As Action, answer As Action(Of Form), Optional keep As List(Of Form) = Nothing)
        Dim seen As New HashSet(Of Form)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.Modal AndAlso f.Visible AndAlso seen.Add(f) Then answer(f)
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Stop()
            t.Dispose()
            ' Mono disposes no dialog after ShowDialog; left to the finalizer, it crashes the run.
            For Each f In seen
                If Not f.IsDisposed AndAlso (keep Is Nothing OrElse Not keep.Contains(f)) Then f.Dispose()
            Next
        End Try
    End Sub

    ''' <summary>Runs action, closes every message box it shows and returns their texts.</summary>
    Function MessagesOf(action As Action) As List(Of String)
        Dim texts As New List(Of String)
        ' a dialog that was open before the action stays open
        Dim open = Application.OpenForms.Cast(Of Form).ToList()
        WithModal(action, Sub(f)
                              If f.GetType().Name <> "MessageBoxForm" Then Return
                              texts.Add(MessageText(f))
                              f.Close()
                          End Sub, open)
        Return texts
    End Function

    ''' <summary>The text of a message box form (Mono's MessageBoxForm keeps it in msgbox_text).</summary>
    Function MessageText(f As Form) As String
        Dim fld = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(fld Is Nothing, f.Text, CStr(fld.GetValue(f)))
    End Function

    ''' <summary>Answers Mono's open or save file dialog d with file; False when d is no file dialog.</summary>
    Function ChooseFile(d As Form, file As String) As Boolean
        Dim dialog = d.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Select(Function(x) x.GetValue(d)).OfType(Of FileDialog).FirstOrDefault()
        If dialog Is Nothing Then Return False
        Dim field = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
        DirectCast(field("fileNameComboBox"), ComboBox).Text = file
        DirectCast(field("openSaveButton"), Button).PerformClick()
        Return True
    End Function

    ''' <summary>A string of the program's resources, as its forms read them.</summary>
    Function Res(baseName As String, key As String) As String
        Return New Resources.ResourceManager(baseName, GetType(FrmMain).Assembly).GetString(key)
    End Function

    ''' <summary>Calls a private event handler of a form, as the control's event would.</summary>
    Sub Raise(target As Object, handler As String)
        target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, {target, EventArgs.Empty})
    End Sub

    ''' <summary>The wand simulator's state file of this run (its records, names, counter, clock, alarms).</summary>
    Friend ReadOnly WandState As String = IO.Path.Combine(IO.Path.GetTempPath(), "quadano-wand-" & Process.GetCurrentProcess().Id & ".state")

    ''' <summary>Runs a command in the repository's root (where stubs/wand/start.sh is); returns its exit code.</summary>
    Function RepoShell(cmd As String) As Integer
        Dim root = Application.StartupPath
        While root IsNot Nothing AndAlso Not IO.File.Exists(IO.Path.Combine(root, "stubs/wand/start.sh"))
            root = IO.Path.GetDirectoryName(root)
        End While
        Dim p = Process.Start(New ProcessStartInfo("bash", "-c """ & cmd & " >/dev/null 2>&1""") With {.WorkingDirectory = root, .UseShellExecute = False})
        p.WaitForExit()
        Return p.ExitCode
    End Function

    ''' <summary>Starts the wand simulator (start.sh) holding records ("yyyy-MM-dd HH:mm:ss CARD").</summary>
    Sub StartWand(records As String(), ParamArray args As String())
        Assert.True(CStr(Environment.GetEnvironmentVariable("LD_PRELOAD")).Contains("ptyshim"), "run the tests with stubs/wand's ptyshim.so in LD_PRELOAD")
        Dim recs = WandState & ".rcd"
        IO.File.WriteAllLines(recs, records)
        Assert.Equal(0, RepoShell(String.Join(" ", {"stubs/wand/start.sh", "--records", recs, "--state", WandState}.Concat(args))))
    End Sub

    ''' <summary>Stops the simulator and removes its files.</summary>
    Sub StopWand()
        RepoShell("stubs/wand/start.sh stop")
        For Each f In {WandState, WandState & ".rcd"}
            If IO.File.Exists(f) Then IO.File.Delete(f)
        Next
    End Sub

    ''' <summary>The simulator's state lines "key=value" (record=, name=, alarm=, device=, counter=, clock=).</summary>
    Function Wand(key As String) As List(Of String)
        Return IO.File.ReadAllLines(WandState).Where(Function(l) l.StartsWith(key & "=")).Select(Function(l) l.Substring(key.Length + 1)).ToList()
    End Function

    ''' <summary>Runs one statement of test data with its values (dates, texts, numbers) bound to the ? marks.</summary>
    Sub Exec(sql As String, ParamArray values As Object())
        Dim cmd As New ADODB.Command With {.ActiveConnection = ConnDB.conn, .CommandText = sql}
        For Each v In values
            Dim t = If(TypeOf v Is Date, ADODB.DataTypeEnum.adDate, If(TypeOf v Is String, ADODB.DataTypeEnum.adVarWChar, ADODB.DataTypeEnum.adInteger))
            cmd.Parameters.Append(cmd.CreateParameter("", t, ADODB.ParameterDirectionEnum.adParamInput, 0, v))
        Next
        cmd.Execute()
    End Sub

    ''' <summary>One value of the database, through the program's own connection.</summary>
    Function Scalar(sql As String) As Object
        Dim rs As New ADODB.Recordset
        rs.Open(sql, ConnDB.conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        Dim v = If(rs.EOF, Nothing, rs.Fields(0).Value)
        rs.Close()
        Return v
    End Function
End Module
