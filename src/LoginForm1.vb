Imports ADODB
Public Class LoginForm1
  ''' <summary>
  ''' rm reads this form's localized strings and images from the "quadano.LoginForm1" resource set.
  ''' Each lookup follows the current UI culture, which the Load handler sets before it reads any
  ''' text.
  ''' </summary>
  Dim rm = New Resources.ResourceManager("quadano.LoginForm1", System.Reflection.Assembly.GetExecutingAssembly())
  Dim rm1 = New Resources.ResourceManager(My.Resources.Resource1.ResourceManager.BaseName, System.Reflection.Assembly.GetExecutingAssembly())
  ''' <summary>
  ''' Looks up the trimmed account with a parameterized query and checks the password against the
  ''' first row found. On success it copies the identity and permission columns into shared
  ''' variables and closes the form. On failure it shows an error and leaves the form open for
  ''' another try.
  ''' </summary>
  Private Sub OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK.Click
    '检查用户身份，合法方可进入系统
    Dim sql As String
    Dim rc As ADODB.Recordset = New ADODB.Recordset

    '用户名不能为空
    If Trim(TxtUserAccount.Text) = "" Then
      ' A blank account returns silently, with no message and no query.
      Exit Sub
    End If

    '检查用户名是否在数据库存在
    sql = "select * from userinfo where UserAccount=?"
    Dim cmd As ADODB.Command = New ADODB.Command
    cmd.ActiveConnection = conn
    cmd.CommandText = sql
    ' The account goes in as an adVarWChar input parameter of up to 255 characters, so the typed
    ' text is never spliced into the SQL string.
    cmd.Parameters.Append(cmd.CreateParameter("UserAccount", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, Trim(TxtUserAccount.Text)))
    rc.Open(cmd, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
    ' Any row count above zero means the account exists; only the current row's fields are read
    ' below.
    If rc.RecordCount > 0 Then
      '记录存在，验证密码是否正确
      If rc.Fields("UserPassWord").Value = TxtPassWord.Text.Trim Then
        ' Code that opened this form reads isLogin after it closes; the Cancel handler sets it to
        ' False.
        isLogin = True '用户名密码正确，可以登入系统
        LoginUserAccount = TxtUserAccount.Text.Trim
        LoginUserName = rc.Fields("username").Value
        LoginJiBie = rc.Fields("jibie").Value
        '用户权限
        mySysTemSet = rc.Fields("SysTemSet").Value
        myBackUpData = rc.Fields("BackUpData").Value
        myUserSet = rc.Fields("UserSet").Value
        myInitSysTem = rc.Fields("InitSysTem").Value
        myMachConnect = rc.Fields("MachConnect").Value
        mycardset = rc.Fields("cardset").Value
        myRouteSet = rc.Fields("RouteSet").Value
        myGroupSet = rc.Fields("GroupSet").Value
        myReportLook = rc.Fields("ReportLook").Value
        myPlanSet = rc.Fields("PlanSet").Value
        myDbset = rc.Fields("Dbset").Value
        myClearOldRecord = rc.Fields("ClearOldRecord").Value
        myDelRecprd = rc.Fields("DelRecprd").Value
        myExportData = rc.Fields("ExportData").Value

        myPlanDelorAdd = rc.Fields("PlanDelorAdd").Value
        rc.Close()
        Me.Hide() 'dispose隐藏失败后，刷新空间后，会没有关闭窗体功能。利用hide 解决登录窗体重复的问题
        Me.Dispose(True) ' 否则dispose隐藏成功，但是在窗体closed里，
        Me.Close()
      Else
        '密码错误
        MessageBox.Show(rm.GetString("str5"), rm.GetString("str6"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        rc.Close()
      End If
    Else
      '记录不存在，用户名错误
      MessageBox.Show(rm.GetString("str7"), rm.GetString("str6"), MessageBoxButtons.OK, MessageBoxIcon.Error)
      rc.Close()
    End If

  End Sub

  Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel.Click
    ' Closing through Cancel clears isLogin, so the caller treats it as a refused login.
    isLogin = False
    Me.Close()
  End Sub

  Private Sub LoginForm1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim FilePath As String = ""
    Dim language As String = GetConfigInfo("system", "Language", FilePath, "myconfig.xml")
    ' The culture must be set before the rm.GetString calls below, because they resolve against
    ' CurrentUICulture.
    Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(language)
    '设定语种
    UsernameLabel.Text = rm.GetString("str0") ' "用户帐号(&M):"
    PasswordLabel.Text = rm.GetString("str1") ' "密码(&P):"
    OK.Text = rm.GetString("str2") ' "确定(&O)"
    Cancel.Text = rm.GetString("str3") ' "取消(&C)"
    Label1.Text = rm.GetString("str4") ' "请输入用户名和密码，才能进入系统！"
    ' en-US  zh-TW
    If language = "en-US" Then
      ' The old image is disposed before it is replaced; any other language keeps the designer's
      ' image.
      LogoPictureBox.Image.Dispose()
      LogoPictureBox.Image = rm.GetObject("login3-en")
    ElseIf language = "zh-TW" Then
      LogoPictureBox.Image.Dispose()
      LogoPictureBox.Image = rm.GetObject("login3-tw")
    End If
    ' The Agency setting can override the logo chosen by language, and several values leave it
    ' unchanged.
    Dim str As String = GetConfigInfo("system", "Agency", FilePath, "myconfig.xml")
    If str = "Beltevio" Then

    ElseIf str = "quabenex" Then
      LogoPictureBox.Image = rm.GetObject("quabenex")

    ElseIf str = "drarilia" Then

    ElseIf str = "belrizo" Then
      LogoPictureBox.Image = rm.GetObject("login3-tw")

    ElseIf str = "quavoria" Then

    ElseIf str = "Syronor" Then

    ElseIf str = "lorrerel" Then
      LogoPictureBox.Image = rm.GetObject("lorrerel")

      '修改按钮的位置
      OK.Top = LogoPictureBox.Height - 10
      OK.Left = TxtUserAccount.Left + 15
      Cancel.Left = OK.Left + OK.Width + 30
      Cancel.Top = OK.Top
      Label1.Left = OK.Left
      Label1.Top = OK.Top + OK.Height - 5

      UsernameLabel.Top = OK.Top
      UsernameLabel.Left = 30

      TxtUserAccount.Top = OK.Top + 2
      TxtUserAccount.Left = UsernameLabel.Left + UsernameLabel.Width + 5
      TxtUserAccount.BorderStyle = BorderStyle.FixedSingle
      PasswordLabel.Top = UsernameLabel.Top + UsernameLabel.Height + 5
      PasswordLabel.Left = UsernameLabel.Left
      TxtPassWord.Top = TxtUserAccount.Top + TxtUserAccount.Height + 5
      TxtPassWord.Left = TxtUserAccount.Left
      TxtPassWord.BorderStyle = BorderStyle.FixedSingle

      ' The form becomes borderless at a fixed 656 by 356, with the logo filling it.
      Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
      Me.Height = 356
      Me.Width = 656
      LogoPictureBox.Height = 356
      LogoPictureBox.Width = 656

      LogoPictureBox.BackColor = Color.DarkCyan
      UsernameLabel.ForeColor = Color.White
      PasswordLabel.ForeColor = UsernameLabel.ForeColor
      Label1.ForeColor = UsernameLabel.ForeColor
    End If

    '调整用户帐号label位置
    UsernameLabel.BackColor = Color.Transparent
    ' Labels parented to the picture box show the logo through their transparent background, and
    ' their positions become relative to it.
    UsernameLabel.Parent = LogoPictureBox
    PasswordLabel.BackColor = Color.Transparent
    PasswordLabel.Parent = LogoPictureBox
    Label1.BackColor = Color.Transparent
    Label1.Parent = LogoPictureBox

    ' Centres the form on the screen: a 1080-pixel-high screen gives (1080 - 356) / 2 = 362.
    Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
    Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2

    ContextMenuStrip1.ImageList = ImageList1
    Dim RecordSet As Recordset = New Recordset
    Dim sql As String
    Dim str1 As String = GetConfigInfo("system", "UserAccount", FilePath, "myconfig.xml")
    ' A missing setting returns Nothing, which leaves the account box empty.
    If str1 = Nothing Then

    Else
      TxtUserAccount.Text = GetConfigInfo("system", "UserAccount", FilePath, "myconfig.xml")
    End If

    ' Every account, ordered by id, becomes a menu item with image 0. Items(i) assumes the menu
    ' starts empty.
    sql = "select * from userinfo order by id"
    RecordSet.Open(sql, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
    If RecordSet.RecordCount > 0 Then
      For i As Integer = 0 To RecordSet.RecordCount - 1
        ContextMenuStrip1.Items.Add(RecordSet.Fields("UserAccount").Value)
        ContextMenuStrip1.Items(i).ImageIndex = 0
        RecordSet.MoveNext()
      Next i
    End If
    RecordSet.Close()
  End Sub

  Private Sub UsernameTextBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtUserAccount.Click
    Dim pot As Point
    ' Opens the account list at the mouse pointer, in screen coordinates.
    pot = New Point(Cursor.Position.X.ToString, Cursor.Position.Y.ToString)
    ContextMenuStrip1.Show(pot)
  End Sub

  Private Sub ContextMenuStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
    TxtUserAccount.Text = e.ClickedItem.Text
    ' The chosen account is saved so the next Load fills it in.
    WriteConfigInfo("system", "UserAccount", TxtUserAccount.Text.ToString.Trim, "myconfig.xml")
  End Sub
End Class
