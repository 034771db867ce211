''' <summary>
''' A settings form that reads four system values from myconfig.xml through ConnDB into its
''' controls, lets the user choose a background image file and a download folder, and writes those
''' values back on save. It can also delete PatrolTime rows older than a chosen date. On load it
''' sets the thread's UI culture from the stored Language value before reading any caption from the
''' form's resource manager, so every caption, prompt and file filter follows that culture. The
''' three XML helpers work on files in the application's startup folder.
''' </summary>
Public Class FrmSysTemset
    ''' <summary>
    ''' rm is declared without a type, so it is Object and the lowercase getstring calls bind late
    ''' at run time.
    ''' </summary>
    Dim rm = New Resources.ResourceManager("quadano.FrmSysTemset", _
        System.Reflection.Assembly.GetExecutingAssembly)
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The dialog always opens at the application folder, not at the path already in the text
        ' box.
        FolderBrowserDialog1.SelectedPath = Application.StartupPath
        If FolderBrowserDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtSaveFilePath.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dlg As New OpenFileDialog
        dlg.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        dlg.Filter = rm.getstring("str13")
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Dim Filename As String = dlg.FileName
            txtBmpFilePath.Text = Filename
        End If
    End Sub

    Private Sub createXML(ByVal xmlFileName As String)
        Try
            ' The file is created or overwritten with only an empty Config root element.
            Dim xmlWriter As New System.Xml.XmlTextWriter(Application.StartupPath & "\" & xmlFileName, System.Text.Encoding.GetEncoding("utf-8"))

            xmlWriter.Formatting = System.Xml.Formatting.Indented
            xmlWriter.WriteRaw("<?xml version=""1.0"" encoding=""utf-8"" ?>")
            xmlWriter.WriteStartElement("Config")

            xmlWriter.WriteFullEndElement()
            xmlWriter.Close()

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Walks two levels below the root. Each grandchild whose name equals elementNameArry(j) gets
    ''' innerTextArry(j), so the two arrays are paired by index and innerTextArry must be at least
    ''' as long. For example, names {"UserID"} and texts {"x"} set every UserID grandchild to "x".
    ''' The path joins the startup folder with an empty string, so xmlFileName must carry its own
    ''' leading separator. Nothing happens if the file is missing.
    ''' </summary>
    Public Sub modifXML(ByVal xmlFileName As String, ByVal rootName As String, ByVal elementNameArry() As String, ByVal innerTextArry() As String)
        If My.Computer.FileSystem.FileExists(Application.StartupPath.Trim & "" & xmlFileName) Then
            Dim doc As New System.Xml.XmlDocument()
            doc.Load(Application.StartupPath.Trim & "" & xmlFileName)

            Dim parentNodeList As System.Xml.XmlNodeList
            ' If rootName matches no node, SelectSingleNode returns Nothing and reading ChildNodes
            ' throws, with no Try to catch it.
            parentNodeList = doc.SelectSingleNode(rootName).ChildNodes

            For Each parentNode As System.Xml.XmlNode In parentNodeList
                Dim parentEle As System.Xml.XmlElement
                ' A child that is not an element, such as a comment or text node, fails this cast.
                parentEle = parentNode

                Dim childNodeList As System.Xml.XmlNodeList
                childNodeList = parentEle.ChildNodes
                For Each childNode As System.Xml.XmlNode In childNodeList
                    Dim childEle As System.Xml.XmlElement
                    childEle = childNode

                    For j As Integer = 0 To elementNameArry.Length - 1
                        If (childEle.Name = elementNameArry(j)) Then
                            childEle.InnerText = innerTextArry(j)
                        End If
                    Next
                Next
            Next


            doc.Save(Application.StartupPath.Trim & "" & xmlFileName)
        End If
    End Sub
    ''' <summary>
    ''' The reader tracks the last element name it saw and appends the text under DataSource,
    ''' InitialCatalog, UserID and Password in document order. For example, DataSource "srv" then
    ''' InitialCatalog "db" gives "Data Source=srv;Initial Catalog=db".
    ''' </summary>
    Private Sub readXMl(ByVal xmlFileName As String)
        Try
            If My.Computer.FileSystem.FileExists(Application.StartupPath & "" & xmlFileName) Then
                Dim doc As New System.Xml.XmlDocument
                doc.Load(Application.StartupPath.Trim & "" & xmlFileName)
                Dim xmlReader As New System.Xml.XmlNodeReader(doc)
                Dim Nodename As String
                Dim ConnStr As String = ""
                While xmlReader.Read
                    Select Case xmlReader.NodeType
                        Case System.Xml.XmlNodeType.Element
                            Nodename = xmlReader.Name
                        Case System.Xml.XmlNodeType.Text
                            If Nodename.Equals("DataSource") Then
                                ConnStr = ConnStr & "Data Source=" & xmlReader.Value
                            End If
                            If Nodename.Equals("InitialCatalog") Then
                                ConnStr = ConnStr & ";Initial Catalog=" & xmlReader.Value
                            End If
                            If Nodename.Equals("UserID") Then
                                ConnStr = ConnStr & ";User ID=" & xmlReader.Value
                            End If
                            If Nodename.Equals("Password") Then
                                ConnStr = ConnStr & ";Password=" & xmlReader.Value
                            End If
                    End Select
                End While

            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub
    Private Sub FrmSysTemset_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Dividing with / yields a Double, which is rounded on assignment. A 1080-pixel screen and
        ' a 500-pixel form give Top 290.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.Icon = FrmMain.Icon


        Dim ConnStr As String = ""
        Dim Language As String
        ' Language must be a valid culture name, or CultureInfo throws. It is set before the
        ' getstring calls below because they resolve against CurrentUICulture.
        Language = ConnDB.GetConfigInfo("system", "Language", ConnStr, "myconfig.xml")
        Threading.Thread.CurrentThread.CurrentUICulture = _
    New System.Globalization.CultureInfo(Language)

        Me.Text = rm.getstring("str0")

        Me.grpbox.Text = rm.getstring("str1")
        Me.Label1.Text = rm.getstring("str2")
        Me.Label2.Text = rm.getstring("str3")
        Me.Label3.Text = rm.getstring("str4")
        Me.Label4.Text = rm.getstring("str5")
        Me.Label5.Text = rm.getstring("str6")
        Me.BtnSaveOK.Text = rm.getstring("str7")
        Me.btnclose.Text = rm.getstring("str8")
        Me.GroupBox1.Text = rm.getstring("str9")
        Me.Label6.Text = rm.getstring("str10")
        Me.Label7.Text = rm.getstring("str11")
        Me.btnclear.Text = rm.getstring("str12")


        Dim i As Integer
        Me.cmbDay.Items.Clear()
        ' Offers 1 to 30 days. Setting Text afterwards still shows a stored value that is not in
        ' the list.
        For i = 1 To 30
            Me.cmbDay.Items.Add(i)
        Next
        Me.txtGuestLtd.Text = ConnDB.GetConfigInfo("system", "GuestLtd", ConnStr, "myconfig.xml")
        Me.cmbDay.Text = ConnDB.GetConfigInfo("system", "BackupDay", ConnStr, "myconfig.xml")

        txtBmpFilePath.Text = ConnDB.GetConfigInfo("system", "BackgroundImageFilePath", ConnStr, "myconfig.xml")
        Me.txtSaveFilePath.Text = ConnDB.GetConfigInfo("system", "DownloadDataFileSavePath", ConnStr, "myconfig.xml")

        Dim t As DateTime = DateTime.Now
        ' The default purge cutoff is seven days before now.
        DTPDay.Value = t.AddDays(-7) '初7天前,要显示的默认时间

    End Sub

    Private Sub BtnSaveOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSaveOK.Click
        Try
            ' Each value is trimmed and written in a separate call, so an exception partway
            ' through leaves the earlier values already written.
            ConnDB.WriteConfigInfo("system", "GuestLtd", Me.txtGuestLtd.Text.ToString.Trim, "myconfig.xml")
            ConnDB.WriteConfigInfo("system", "BackupDay", Me.cmbDay.Text.ToString.Trim, "myconfig.xml")
            ConnDB.WriteConfigInfo("system", "BackgroundImageFilePath", Me.txtBmpFilePath.Text.ToString.Trim, "myconfig.xml")
            ConnDB.WriteConfigInfo("system", "DownloadDataFileSavePath", Me.txtSaveFilePath.Text.ToString.Trim, "myconfig.xml")
            MessageBox.Show(rm.getstring("str17"), rm.getstring("str15"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub btnclear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclear.Click

        Dim res As Integer
        res = MessageBox.Show(rm.getstring("str14"), rm.getstring("str15"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
        ' 2 is DialogResult.Cancel, so the purge runs only on OK.
        If res = 2 Then
            Exit Sub
        End If

        Dim strSQL As String
        If ConnDB.MySql = "SQL" Then
            ' SQL Server takes a quoted date string, while the other branch uses # date
            ' delimiters. In both, the rows deleted are those before 00:00:01 on the picked day.
            strSQL = "delete from PatrolTime where PatrolTime<  ' " & Format(DTPDay.Value, "yyyy-MM-dd 00:00:01") & "'"
        Else
            strSQL = "delete from PatrolTime where PatrolTime<  # " & Format(DTPDay.Value, "yyyy-MM-dd 00:00:01") & "# "

        End If

        ' Unlike the save handler, this call has no Try, so a database error escapes the click
        ' handler.
        ConnDB.conn.Execute(strSQL)

        ' Style 64 is the information icon.
        MsgBox(rm.getstring("str16"), 64, rm.getstring("str15"))

    End Sub

    Private Sub btnclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub
End Class
