' J1-J5: start, login, exit, language, toolbar and wizard, About.
Public Class StartTests
    ''' <summary>Opens FrmMain as the program does, answering the login dialog with account and password.</summary>
    Private Function StartAs(account As String, password As String, Optional messages As List(Of String) = Nothing) As FrmMain
        Dim main As FrmMain = Nothing
        ConnDB.DisconnMyDB()
        WithModal(Sub() main = New FrmMain(),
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
        Return main
    End Function

    <Fact>
    Sub FirstStartCreatesTheDatabaseAndAdminLogsIn()
        Dim dataDir = IO.Path.Combine(Application.StartupPath, "data")
        If IO.Directory.Exists(dataDir) Then IO.Directory.Delete(dataDir, True)
        ConnDB.WriteConfigInfo("system", "DBType", "ACCESS", "myconfig.xml")
        ConnDB.WriteConfigInfo("system", "AccessDbPath", "", "myconfig.xml")
        ConnDB.isLogin = False
        Dim main = StartAs("Admin", "")
        Assert.True(IO.File.Exists(IO.Path.Combine(dataDir, "Mydata.mdb")))
        Assert.True(ConnDB.isLogin)
        Assert.Equal("Admin", ConnDB.LoginUserAccount)
        Assert.Equal(1, CInt(Scalar("select count(*) from userinfo where UserAccount='Admin'")))
        main.Show()
        Assert.NotEqual("", main.Text)
        main.Close()
    End Sub

    <Fact>
    Sub WrongPasswordUnknownAccountAndEmptyAccountAreRefused()
        FreshDatabase()
        ConnDB.isLogin = False
        Dim messages As New List(Of String)
        StartAs("Admin", "wrong", messages)
        Assert.False(ConnDB.isLogin)
        Assert.Equal(Res("quadano.LoginForm1", "str5"), messages.Single())
        messages.Clear()
        StartAs("nobody", "", messages)
        Assert.False(ConnDB.isLogin)
        Assert.Equal(Res("quadano.LoginForm1", "str7"), messages.Single())
        messages.Clear()
        StartAs("", "", messages)
        Assert.False(ConnDB.isLogin)
        Assert.Empty(messages)
    End Sub
End Class
