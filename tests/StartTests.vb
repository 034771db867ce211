' J1-J5: start, login, exit, language, toolbar and wizard, About.
Public Class StartTests
    ''' <summary>Opens FrmMain (its default instance, the program's main form) answering the login dialog.</summary>
    Private Function StartAs(account As String, password As String, Optional messages As List(Of String) = Nothing) As FrmMain
        Dim main As FrmMain = Nothing
        ConnDB.DisconnMyDB()
        WithModal(Sub() main = quadano.My.MyProject.Forms.FrmMain,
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
        main.Dispose()
    End Sub

    <Fact>
    Sub WrongPasswordUnknownAccountAndEmptyAccountAreRefused()
        FreshDatabase()
        ConnDB.isLogin = False
        Dim messages As New List(Of String)
        StartAs("Admin", "wrong", messages).Dispose()
        Assert.False(ConnDB.isLogin)
        Assert.Equal(Res("quadano.LoginForm1", "str5"), messages.Single())
        messages.Clear()
        StartAs("nobody", "", messages).Dispose()
        Assert.False(ConnDB.isLogin)
        Assert.Equal(Res("quadano.LoginForm1", "str7"), messages.Single())
        messages.Clear()
        StartAs("", "", messages).Dispose()
        Assert.False(ConnDB.isLogin)
        Assert.Empty(messages)
    End Sub

    <Fact>
    Sub EnglishRecaptionsTheMainForm()
        FreshDatabase()
        Dim main = StartAs("Admin", "")
        main.Show()
        Raise(main, "EnglishToolStripMenuItem_Click")
        Assert.Equal("en-US", ConnDB.GetConfigInfo("system", "Language", "", "myconfig.xml"))
        Dim english = New Resources.ResourceManager("quadano.FrmMain", GetType(FrmMain).Assembly).GetString("str0", New Globalization.CultureInfo("en-US"))
        Assert.Equal(english, main.Text)
        Assert.NotEqual(New Resources.ResourceManager("quadano.FrmMain", GetType(FrmMain).Assembly).GetString("str0", Globalization.CultureInfo.InvariantCulture), english)
        Raise(main, "中文ToolStripMenuItem_Click")
        main.Dispose()
    End Sub

    <Fact>
    Sub ToolbarAndWizardHideAndShowAndAboutOpens()
        FreshDatabase()
        Dim main = StartAs("Admin", "")
        main.Show()
        Raise(main, "隐藏导航条ToolStripMenuItem_Click")
        Assert.False(main.ToolStrip1.Visible)
        Assert.Equal("0", ConnDB.GetConfigInfo("system", "ToolStripVisible", "", "myconfig.xml"))
        Raise(main, "显示导航条ToolStripMenuItem_Click")
        Assert.True(main.ToolStrip1.Visible)
        Raise(main, "隐藏向导ToolStripMenuItem_Click")
        Assert.False(main.GroupBox1.Visible)
        Raise(main, "显示向导ToolStripMenuItem_Click")
        Assert.True(main.GroupBox1.Visible)
        Raise(main, "Button3_Click")
        Assert.False(main.GroupBox1.Visible)
        Raise(main, "关于本系统ToolStripMenuItem_Click")
        Dim about = Application.OpenForms.OfType(Of Form1).Single()
        Assert.Equal(Res("quadano.FrmMain", "str60"), about.Text)
        about.Close()
        main.Dispose()
    End Sub
End Class
