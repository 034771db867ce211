' Main MDI window that connects to the database at startup, asks for a login, and then routes
' menu, toolbar and guide-panel buttons to the program's other forms. The constructor first tries
' an existing connection; if that fails, it tries to create the Access tables and connect again
' before showing the login. The language and guide-panel handlers store the choice in myconfig.xml
' through ConnDB, so the help button reads back the same "Language" key that the language items
' write. The compaction handler closes the shared ConnDB connection, rewrites the Access file and
' reconnects, so no other database work may run during it.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared without a type, so the getstring calls on it are late-bound; every message box in
    ''' this class takes its title from key str37.
    ''' </summary>
    Private rm = New Resources.ResourceManager("quadano.FrmMain", System.Reflection.Assembly.GetExecutingAssembly())
    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
    ' The login dialog is modal and opens only after a connection exists; when both the connection
    ' and the table creation fail, only the error box is shown and the form still finishes
    ' constructing.
    If ConnDB.connMyDb = True Then
            Creatfiled()
            Dim mylogin As New LoginForm1()
            mylogin.ShowDialog()

        ElseIf CreatAccessDB.Creattable = True Then
            ConnDB.connMyDb()
            Dim mylogin As New LoginForm1()
            mylogin.ShowDialog()

        Else
            MessageBox.Show(rm.getstring("str47"), rm.getstring("str37"), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If
    End Sub

    Private Sub 退出本系统ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出本系统ToolStripMenuItem.Click
        ' Children are closed before the main form so that each one gets its own Close handling
        ' first.
        Dim frm As Form
        For Each frm In Me.MdiChildren
            frm.Close()
        Next
        Me.Close()
    End Sub

    Private Sub 登陆用户设置ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 登陆用户设置ToolStripMenuItem.Click
        Dim mufrm As New FrmUserGL
  
        mufrm.Show()
    End Sub

    Private Sub 中文ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 中文ToolStripMenuItem.Click
        ' The culture is built from the value read back from the config file rather than from the
        ' literal, so the UI follows whatever was actually stored; if the read yields an empty
        ' string, CultureInfo("") gives the invariant culture.
        ConnDB.WriteConfigInfo("system", "Language", "zh-CN", "myconfig.xml")
        Dim defaultvalue As String = ""
        Dim str As String = ConnDB.GetConfigInfo("system", "Language", defaultvalue, "myconfig.xml")
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(str)
        ' LoadLanguage runs only after CurrentUICulture is set, so it picks up the new culture.
        LoadLanguage()
    End Sub

    Private Sub 繁体ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 繁体ToolStripMenuItem.Click
        ConnDB.WriteConfigInfo("system", "Language", "zh-TW", "myconfig.xml")
        Dim defaultvalue As String = ""
        Dim str As String = ConnDB.GetConfigInfo("system", "Language", defaultvalue, "myconfig.xml")
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(str)
        LoadLanguage()
       
    End Sub

    Private Sub EnglishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnglishToolStripMenuItem.Click
        ConnDB.WriteConfigInfo("system", "Language", "en-US", "myconfig.xml")
        Dim defaultvalue As String = ""
        Dim str As String = ConnDB.GetConfigInfo("system", "Language", defaultvalue, "myconfig.xml")
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(str)
        LoadLanguage()

    End Sub

    Private Sub 显示向导ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 显示向导ToolStripMenuItem.Click
        Me.GroupBox1.Visible = True
        ' 1 and 0 persist the guide panel's visibility, while the Button3 handler below hides the
        ' panel without saving that choice.
        ConnDB.WriteConfigInfo("system", "Groupbox1", 1, "myconfig.xml")
    End Sub

    Private Sub 隐藏向导ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 隐藏向导ToolStripMenuItem.Click
        Me.GroupBox1.Visible = False
        ConnDB.WriteConfigInfo("system", "Groupbox1", 0, "myconfig.xml")
    End Sub

 
    Private Sub FrmMain_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' Centres the panel in the form on every resize; for example, a Height of 600 and a panel
        ' Height of 200 give Top = 200, and a fractional result such as 200.5 is converted to
        ' Integer on assignment.
        GroupBox1.Top = (Me.Height - GroupBox1.Height) / 2
        GroupBox1.Left = (Me.Width - GroupBox1.Width) / 2
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        ' Each click creates a new, non-modal instance, and MdiParent is not set, so repeated
        ' clicks open extra windows rather than reusing one.
        Dim fg As New FrmCardsite
        fg.Show()
    End Sub

    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        Dim fg As New FrmRoute
        fg.Show()
    End Sub

    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
     
        Dim fg As New FrmDeviceGL
        fg.Show()
    End Sub

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        Dim fg As New FrmPmanSet
        fg.Show()
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
     
        Dim fg As New FrmPlan
        fg.Show()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
      
        Dim xcForm As New FrmXCjgCx
        ' The tab is selected before Show, so the form opens on its first tab.
        xcForm.TabControl1.SelectTab(0)
        xcForm.Show()
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
  
        Dim fg As New FrmDownData
        fg.Show()
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Me.GroupBox1.Visible = False
    End Sub


    Private Sub tsBtnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnHelp.Click
        Dim strExeHelpFileName As String = ""
        Dim defaultvalue As String = ""
        Dim str As String
        Try
            ' Any language other than zh-CN or zh-TW, including en-US, tr-TR, es-ES or an empty
            ' value, falls through to the English help file.
            str = ConnDB.GetConfigInfo("system", "Language", defaultvalue, "myconfig.xml")
            Select Case str
                Case "zh-CN"
                    strExeHelpFileName = Application.StartupPath & "\" & "help_cn.chm"
                Case "zh-TW"
                    strExeHelpFileName = Application.StartupPath & "\" & "help_tw.chm"
                Case Else
                    strExeHelpFileName = Application.StartupPath & "\" & "help_en.chm"
            End Select
            ' Process.Start opens the .chm with its associated viewer; if the file is missing or
            ' cannot be opened, the exception message is shown in the Catch.
            System.Diagnostics.Process.Start(strExeHelpFileName)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub TrTRToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrTRToolStripMenuItem.Click
        ConnDB.WriteConfigInfo("system", "Language", "tr-TR", "myconfig.xml")
        Dim defaultvalue As String = ""
        Dim str As String = ConnDB.GetConfigInfo("system", "Language", defaultvalue, "myconfig.xml")
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(str)
        LoadLanguage()
       
    End Sub

    Private Sub EsESToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EsESToolStripMenuItem.Click
        ConnDB.WriteConfigInfo("system", "Language", "es-ES", "myconfig.xml")
        Dim defaultvalue As String = ""
        Dim str As String = ConnDB.GetConfigInfo("system", "Language", defaultvalue, "myconfig.xml")
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(str)
        LoadLanguage()

    End Sub
    ''' <summary>
    ''' Activates an existing MDI child whose Name equals MDIChildFormName; if none matches, it
    ''' attaches and shows the passed form instead. For example, with children named A and B and the
    ''' name "B", the loop exits at index 1, B is activated, and the passed form is never shown.
    ''' </summary>
    Private Sub CheckForm(ByVal MDIChildForm As Form, ByVal MDIChildFormName As String)
        Dim blnFormStatus As Boolean
        Dim intForm As Integer
        Dim mdichld As Form
        If Me.MdiChildren.Length < 1 Then
            ShowForm(MDIChildForm)
        Else
            For intForm = 0 To Me.MdiChildren.Length - 1 Step 1
                mdichld = Me.MdiChildren.GetValue(intForm)
                If mdichld.Name = MDIChildFormName Then
                    ' Exit For leaves intForm at the matching index, which the Else branch below
                    ' uses; because the flag is reassigned on every pass, it is True only when the
                    ' loop ended on a match.
                    blnFormStatus = True
                    Exit For
                Else
                    blnFormStatus = False
                End If
            Next intForm
            If blnFormStatus = False Then
                ShowForm(MDIChildForm)
            Else
                Dim frmName As Form = Me.MdiChildren(intForm)
                frmName.Activate()
            End If
        End If
    End Sub
    Private Sub ShowForm(ByVal MDIChildForm As Form)
        With MDIChildForm
            ' MdiParent must be set before Show so that the form opens inside this window.
            .MdiParent = Me
            .Show()
        End With
    End Sub

    Private Sub tsBtnReport_Click(sender As System.Object, e As System.EventArgs) Handles tsBtnReport.Click
        Dim xcForm As New FrmXCjgCx
        ' Tab index 3 is chosen before a modal ShowDialog, unlike the non-modal Button2 path that
        ' opens the same form on tab 0.
        xcForm.TabControl1.SelectTab(3)
        xcForm.ShowDialog()
    End Sub

    Private Sub ToolStripButton3_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton3.Click
        Dim fg As New FrmRecordList
        fg.ShowDialog()
    End Sub

    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton1.Click
        Dim fg As New FrmPlanCheck
        fg.ShowDialog()
    End Sub


    Private Sub ToolStripButton4_Click_1(sender As System.Object, e As System.EventArgs) Handles ToolStripButton4.Click
        Dim xcForm As New FrmXCjgCx
        xcForm.TabControl1.SelectTab(3)
        xcForm.Button1.Visible = True
        ' The shared ConnDB flag and the visible button are both set before Show is called.
        ConnDB.TabControlVisible = 0
        xcForm.Show()
    End Sub

    Private Sub ToolStripButton5_Click_1(sender As System.Object, e As System.EventArgs) Handles ToolStripButton5.Click
  
        Dim fg As New FrmSummaryreport
        fg.ShowDialog()
    End Sub

    Private Sub 压缩数据库ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 压缩数据库ToolStripMenuItem.Click
        Dim PathStr As String = Application.StartupPath & ""
  
        ' Every failing statement below is skipped, so the outcome is judged from the Err object
        ' and from file-existence checks rather than from exceptions.
        On Error Resume Next '忽略错误 
        Dim strengen As JRO.JetEngine
        Dim myDb As String
        Dim path As String
        Dim constr1 As String
        Dim constr2 As String
        Dim compacted As Boolean = False
        Dim compactError As String = ""
        If ConnDB.MySql = "ACCESS" Then
            ' A backup is taken, and the shared connection is closed, before the file is touched.
            CreatAccessDB.mybackupDB()
            ConnDB.DisconnMyDB()
            If ConnDB.AccessDbpath = Nothing Then
                ConnDB.AccessDbpath = System.Windows.Forms.Application.StartupPath & "\data\Mydata.mdb"
            End If
            myDb = ConnDB.AccessDbpath   '要压缩文件的路径 

            path = PathStr & "\data\ts_temp.mdb"   '内存压缩文件路径或名称 
            ' CompactDatabase needs a destination that does not yet exist, so any leftover
            ' temporary file is removed first.
            If IO.File.Exists(path) = True Then
                IO.File.Delete(path)
            End If
            strengen = New JRO.JetEngineClass  ''实例化一个Jet组件对象; 
            constr1 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & myDb & " "
            constr2 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path & " "
            ' Clearing here means that only errors raised from the compaction step onward decide
            ' the value of compacted.
            Err.Clear()
            strengen.CompactDatabase(constr1, constr2)   ''调用CompactDatabase方法; 
            ' The original file is deleted only when compaction produced the temporary file, so a
            ' failed compaction leaves the original file in place.
            If IO.File.Exists(path) = True Then
                IO.File.Delete(myDb)
            End If
            System.IO.File.Copy(path, myDb)
            compacted = (Err.Number = 0)
            compactError = Err.Description
            ' The temporary file is removed only once a file exists at the database path again.
            If System.IO.File.Exists(myDb) Then
                System.IO.File.Delete(path)
            End If
            ' A failed reconnection is reported before any compaction error, and success is
            ' reported only when both steps passed.
            If ConnDB.connMyDb() = False Then
                MessageBox.Show(rm.getstring("str94"), rm.getstring("str37"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf compacted = False Then
                MessageBox.Show(compactError, rm.getstring("str37"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(rm.getstring("str95"), rm.getstring("str37"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show(rm.getstring("str97"), rm.getstring("str37"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub 巡检记录ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 巡检记录ToolStripMenuItem.Click
        Dim fg As New FrmRecordList
        fg.ShowDialog()
    End Sub

    Private Sub 计划考核ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 计划考核ToolStripMenuItem.Click
        Dim fg As New FrmPlanCheck
        fg.ShowDialog()
    End Sub

    Private Sub 统计汇总ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 统计汇总ToolStripMenuItem.Click
        Dim fg As New FrmSummaryreport
        fg.ShowDialog()
    End Sub


    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs)
        ' Shows the form's default instance modally instead of creating a new instance.
        FrmXCjgCx.ShowDialog()
    End Sub

    Private Sub 跌落撞击查询ToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles 跌落撞击查询ToolStripMenuItem1.Click
        Dim fg As New FrmDropRecord
        fg.ShowDialog()
    End Sub

    Private Sub 跌落撞击查询ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 跌落撞击查询ToolStripMenuItem.Click
        ' This menu item opens the alarm-clock form, while the item with the suffix 1 opens the
        ' drop-record form.
        Dim fg As New FrmAlarmClock
        fg.ShowDialog()
    End Sub
End Class
