' J1-J5: start, login, exit, language, toolbar and wizard, About.
Public Class StartTests
    <Fact>
    Sub FirstStartCreatesTheDatabaseAndAdminLogsIn()
        ' Removing the data folder and blanking AccessDbPath means this start must create
        ' data/Mydata.mdb itself.
        Dim dataDir = IO.Path.Combine(Application.StartupPath, "data")
        If IO.Directory.Exists(dataDir) Then IO.Directory.Delete(dataDir, True)
        ConnDB.WriteConfigInfo("system", "DBType", "ACCESS", "myconfig.xml")
        ConnDB.WriteConfigInfo("system", "AccessDbPath", "", "myconfig.xml")
        ' Cleared first so the check below proves that this start logged in.
        ConnDB.isLogin = False
        Dim main = StartMain("Admin", "")
        Assert.True(IO.File.Exists(IO.Path.Combine(dataDir, "Mydata.mdb")))
        Assert.True(ConnDB.isLogin)
        Assert.Equal("Admin", ConnDB.LoginUserAccount)
        ' The new database must hold exactly one Admin row.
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
        ' The messages list gathers every message box text. A wrong password gives str5 and an
        ' unknown account str7; an empty account shows nothing and stays logged out.
        StartMain("Admin", "wrong", messages).Dispose()
        Assert.False(ConnDB.isLogin)
        Assert.Equal(Res("quadano.LoginForm1", "str5"), messages.Single())
        messages.Clear()
        StartMain("nobody", "", messages).Dispose()
        Assert.False(ConnDB.isLogin)
        Assert.Equal(Res("quadano.LoginForm1", "str7"), messages.Single())
        messages.Clear()
        StartMain("", "", messages).Dispose()
        Assert.False(ConnDB.isLogin)
        Assert.Empty(messages)
    End Sub

    <Fact>
    Sub EnglishRecaptionsTheMainForm()
        FreshDatabase()
        Dim main = StartMain("Admin", "")
        main.Show()
        Raise(main, "EnglishToolStripMenuItem_Click")
        Assert.Equal("en-US", ConnDB.GetConfigInfo("system", "Language", "", "myconfig.xml"))
        ' The English caption is str0 from FrmMain's resources, read for en-US.
        Dim english = New Resources.ResourceManager("quadano.FrmMain", GetType(FrmMain).Assembly).GetString("str0", New Globalization.CultureInfo("en-US"))
        Assert.Equal(english, main.Text)
        ' The English text differs from the invariant one, so the caption match shows the form
        ' really was recaptioned.
        Assert.NotEqual(New Resources.ResourceManager("quadano.FrmMain", GetType(FrmMain).Assembly).GetString("str0", Globalization.CultureInfo.InvariantCulture), english)
        ' Switches back to Chinese, because the choice is stored in myconfig.xml as the English
        ' check shows.
        Raise(main, "中文ToolStripMenuItem_Click")
        main.Dispose()
    End Sub

    <Fact>
    Sub ToolbarAndWizardHideAndShowAndAboutOpens()
        FreshDatabase()
        Dim main = StartMain("Admin", "")
        main.Show()
        Raise(main, "隐藏导航条ToolStripMenuItem_Click")
        Assert.False(main.ToolStrip1.Visible)
        ' Hiding the toolbar stores "0" under ToolStripVisible.
        Assert.Equal("0", ConnDB.GetConfigInfo("system", "ToolStripVisible", "", "myconfig.xml"))
        Raise(main, "显示导航条ToolStripMenuItem_Click")
        Assert.True(main.ToolStrip1.Visible)
        Raise(main, "隐藏向导ToolStripMenuItem_Click")
        Assert.False(main.GroupBox1.Visible)
        Raise(main, "显示向导ToolStripMenuItem_Click")
        Assert.True(main.GroupBox1.Visible)
        ' Button3 also hides the wizard group box.
        Raise(main, "Button3_Click")
        Assert.False(main.GroupBox1.Visible)
        Raise(main, "关于本系统ToolStripMenuItem_Click")
        ' About opens modeless as Form1, and there must be exactly one.
        Dim about = Application.OpenForms.OfType(Of Form1).Single()
        Assert.Equal(Res("quadano.FrmMain", "str60"), about.Text)
        about.Close()
        main.Dispose()
    End Sub
End Class
