' Form that clears chosen categories of data from the database. On load it reads the language from
' myconfig.xml, sets the UI culture, and labels every control from resource strings. Button1 ticks
' every checkbox. Button2 asks for confirmation, then runs a delete statement for each ticked
' category in a fixed order, and finally reports completion.
Imports System.Resources
Public Class FrmInitDb
    ''' <summary>
    ''' Strings are looked up by key in the embedded resource "quadano.Frminitdb". Each GetString
    ''' call picks the language from the thread's current UI culture at the moment of the call.
    ''' </summary>
    Dim rm As Object = New ResourceManager("quadano.Frminitdb", System.Reflection.Assembly.GetExecutingAssembly())

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.ChkAdd.Checked = True
        Me.chkman.Checked = True
        Me.ChkRoute.Checked = True
        Me.ChkPlan.Checked = True
        Me.Chkptime.Checked = True
        Me.Chckusers.Checked = True
        Me.Chkdevice.Checked = True
    End Sub

    Private Sub FrmInitDb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Centers the form using the full screen bounds, so the taskbar area is included.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.Icon = FrmMain.Icon

        Dim strXmlFile As String = ""
        Dim strLanguage As String = ConnDB.GetConfigInfo("system", "Language", strXmlFile, "myconfig.xml")
        ' The culture must be set before the GetString calls below; otherwise the labels would
        ' come out in the previous culture's language.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(strLanguage)

        Me.Text = rm.GetString("str0")
        Me.GroupBox1.Text = rm.GetString("str1")
        Me.ChkAdd.Text = rm.GetString("str2")
        Me.chkman.Text = rm.GetString("str3")
        Me.ChkRoute.Text = rm.GetString("str4")
        Me.ChkPlan.Text = rm.GetString("str5")
        Me.Chkptime.Text = rm.GetString("str6")
        Me.Chckusers.Text = rm.GetString("str7")
        Me.Chkdevice.Text = rm.GetString("str8")
        Me.Button1.Text = rm.GetString("str9")
        Me.Button2.Text = rm.GetString("str11")


    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim strSql As String
        Dim r As Integer
        ' Cancel returns before anything is deleted; any other result goes ahead with the
        ' deletions.
        r = MessageBox.Show(rm.GetString("str12"), rm.GetString("str13"), MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
        If r = DialogResult.Cancel Then
            Exit Sub
        End If
        '1.删除卡片信息，系统自动为空
        If Me.ChkAdd.Checked Then
            strSql = "delete from cardinfo"
            ConnDB.conn.Execute(strSql)
        End If
        '2.删除除Admin之外的管理员信息
        If Me.chkman.Checked Then
            strSql = "delete from pmaninfo where cardnum<>'Admin'"
            ConnDB.conn.Execute(strSql)
        End If
        '3.删除路线信息，默认保留巡更路线
        If Me.ChkRoute.Checked Then
            strSql = "delete from [route] "
            ConnDB.conn.Execute(strSql)
            ' Leaves the route table with a single row, rid 0, named from resource str34.
            ' Resetting cardinfo.Grid to 0 then points every card at that row.
            ConnDB.conn.Execute("insert into Route(rid,RouteName) values(0,'" & rm.GetString("str34") & "')")
            '清空卡片信息中的路线关联
            strSql = "update cardinfo set Grid=0"
            ConnDB.conn.Execute(strSql)
        End If

        '4.删除全部管理组
        strSql = "delete from [Group]"
        ConnDB.conn.Execute(strSql)
        '清空管理员信息中的组关联
        strSql = "update pmaninfo set Grid=0"
        ConnDB.conn.Execute(strSql)
        '5.删除计划信息
        If Me.ChkPlan.Checked Then
            strSql = "delete from [plan]"
            ConnDB.conn.Execute(strSql)
            strSql = "delete from linShi1"
            ConnDB.conn.Execute(strSql)
            strSql = "delete from linShi2"
            ConnDB.conn.Execute(strSql)
        End If
        '6.删除巡更时间段信息
        If Me.Chkptime.Checked Then
            strSql = "delete from PatrolTime"
            ConnDB.conn.Execute(strSql)
        End If

        '7.删除除了Admin之外的所有用户，并清空Admin的密码
        If Me.Chckusers.Checked Then
            strSql = "delete from UserInfo where UserAccount<>'Admin' "
            ConnDB.conn.Execute(strSql)
            ' The Admin account is kept but its password becomes an empty string.
            strSql = "Update UserInfo set UserPassWord='' where UserAccount='Admin' "
            ConnDB.conn.Execute(strSql)
        End If
        '8.删除全部设备信息
        If Me.Chkdevice.Checked Then
            strSql = "delete from machineinfo"
            ConnDB.conn.Execute(strSql)
        End If
        ' This message appears only after every selected statement has executed.
        MsgBox(rm.GetString("str14"), MsgBoxStyle.Information, rm.GetString("str13"))

    End Sub
End Class
