' An about dialog that centers itself on screen, switches the UI culture to the configured
' language and fills its labels from localized resources and assembly info. It then lays those
' labels over a picture box; clicking OK disposes the form.
Imports System.Threading
Imports System.IO
Imports System.Text


Public Class Form1
    ''' <summary>
    ''' All dialog strings come from the FrmMain resource set, so keys str60 to str64 must be
    ''' defined there.
    ''' </summary>
    Dim rm = New System.Resources.ResourceManager("quadano.FrmMain", System.Reflection.Assembly.GetExecutingAssembly())
    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Dispose()
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Centers on the full screen bounds: a 1080-pixel-high screen and a 400-pixel form give
        ' Top = 340.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.Icon = FrmMain.Icon
        Dim Agency As String
        Dim _DefaultLanguage As String = ""
        ' The UI culture is set before any rm lookup, because ResourceManager chooses strings by
        ' the current thread's UI culture.
        Dim _Language As String = ConnDB.GetConfigInfo("system", "Language", _DefaultLanguage, "myconfig.xml")
        Dim culture As System.Globalization.CultureInfo = New System.Globalization.CultureInfo(_Language)
        Thread.CurrentThread.CurrentUICulture = culture
        Dim Title As String
        If My.Application.Info.Title <> "" Then
            Title = My.Application.Info.Title
        Else
            Title = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = System.String.Format(rm.getstring("str60"))
        '    ' Document any version information.
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = System.String.Format(rm.getstring("str61") & ":{0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = rm.getstring("str62") & ": Copyright © 2014-2020"
        Me.LabelCompanyName.Text = ""
        ' clsXMLCfgFile trims the key, so this reads the Agency setting.
        Agency = ConnDB.GetConfigInfo("system", " Agency", _DefaultLanguage, "myconfig.xml")
        ' A matching Agency value replaces the localized description and product name with fixed
        ' text.
        If Agency = "lorrerel" Then
            Me.TextBoxDescription.Text = "歡迎訪問我公司網站www.twjiahui.example，獲取更多產品的最新資訊和線上技術支援."
            Me.LabelProductName.Text = "家慧科技巡邏管理系統"
        Else
            Me.TextBoxDescription.Text = rm.getstring("str63")
        End If
        Me.Label1.Text = ""
        Me.OKButton.Text = rm.getstring("str64")
        Me.LabelProductName.BackColor = Color.Transparent
        ' The Transparent back colour only shows the picture once the label is a child of the
        ' picture box, not of the form.
        Me.LabelProductName.Parent = Me.PictureBox1
        Me.LabelVersion.BackColor = Color.Transparent
        Me.LabelVersion.Parent = Me.PictureBox1
        Me.LabelCopyright.BackColor = Color.Transparent
        Me.LabelCopyright.Parent = Me.PictureBox1
        Me.TextBoxDescription.BackColor = Color.Transparent
        Me.TextBoxDescription.Parent = Me.PictureBox1
    End Sub
End Class
