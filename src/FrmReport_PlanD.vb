' Builds a printable report from one of two grids on the owning plan form and lets the user save
' it as an Excel file. The constructor stores the owner form, and the Load handler calls
' RefreshReport. RefreshReport copies the grid chosen by the owner's tab control into a six-column
' table and passes the column headers, the selected tree node text and the tab caption as report
' parameters. It then binds the table under the name "message" and renders. exlExport renders
' whatever the viewer currently holds, so it relies on RefreshReport having loaded a report first.
Imports System.Math
Imports Microsoft.Reporting.WinForms
Imports System.IO

Public Class FrmReport_PlanD
    ''' <summary>
    ''' Owner form whose grids, tabs and route tree feed the report; it is set once, by the
    ''' constructor.
    ''' </summary>
    Dim Fc_Form As FrmPlan
    ''' <summary>
    ''' Supplies localized message strings from the main form's resources in this assembly.
    ''' </summary>
    Dim rm1 = New Resources.ResourceManager("quadano.FrmMain", System.Reflection.Assembly.GetExecutingAssembly())
    Sub New(ByVal form As FrmPlan)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Fc_Form = form
    End Sub


    Sub RefreshReport()
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.WindowState = FormWindowState.Maximized

        Dim dtb As New DataTable
        Dim dr As DataRow
        Dim rowit As Integer
        Dim datab1 As DataGridView

        ' Serves as the default when the tab index is neither 0 nor 1, for example -1 when no tab
        ' is selected.
        datab1 = Fc_Form.DataGridView1
        Try
            Select Case Fc_Form.TabControl1.SelectedIndex
                Case 0 : datab1 = Fc_Form.DataGridView1 'Tab1
                Case 1 : datab1 = Fc_Form.DataGridView2 'Tab2
            End Select

            ' Leaves the viewer untouched when the first row's second cell is blank.
            If datab1.Rows(0).Cells(1).Value = "" Then Exit Sub
            dtb.Columns.Add(New System.Data.DataColumn("row1", GetType(String)))
            dtb.Columns.Add(New System.Data.DataColumn("row2", GetType(String)))
            dtb.Columns.Add(New System.Data.DataColumn("row3", GetType(String)))
            dtb.Columns.Add(New System.Data.DataColumn("row4", GetType(String)))
            dtb.Columns.Add(New System.Data.DataColumn("row5", GetType(String)))
            dtb.Columns.Add(New System.Data.DataColumn("row6", GetType(String)))

            '输入栏位资料
            rowit = datab1.Rows.Count
            ' Adds one table row per grid row, copying only the first six cells of each.
            For i = 1 To rowit
                '录入行资料
                dr = dtb.NewRow
                dr.Item(0) = datab1.Rows(i - 1).Cells(0).Value
                dr.Item(1) = datab1.Rows(i - 1).Cells(1).Value
                dr.Item(2) = datab1.Rows(i - 1).Cells(2).Value
                dr.Item(3) = datab1.Rows(i - 1).Cells(3).Value
                dr.Item(4) = datab1.Rows(i - 1).Cells(4).Value
                dr.Item(5) = datab1.Rows(i - 1).Cells(5).Value
                dtb.Rows.Add(dr)
            Next

            ' Loads the report definition from the Reports folder beside the executable.
            Me.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\Rpt_plan_d.rdlc"
            ' Parameters row1 to row6 carry the grid's column headers, so the report captions
            ' follow the grid; each is set by its own SetParameters call.
            Dim rpdate1 = New ReportParameter("rpt_planD_row1", datab1.Columns(0).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpdate1})
            Dim rpdate2 = New ReportParameter("rpt_planD_row2", datab1.Columns(1).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpdate2})
            Dim rpdate3 = New ReportParameter("rpt_planD_row3", datab1.Columns(2).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpdate3})
            Dim rpdate4 = New ReportParameter("rpt_planD_row4", datab1.Columns(3).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpdate4})
            Dim rpdate5 = New ReportParameter("rpt_planD_row5", datab1.Columns(4).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpdate5})
            Dim rpdate6 = New ReportParameter("rpt_planD_row6", datab1.Columns(5).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpdate6})

            ' The text of the node selected in the owner's route tree.
            Dim rpdate7 = New ReportParameter("rpt_planD_txt1", Fc_Form.TreeViewRoute.SelectedNode.Text)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpdate7})
            ' The report's txt2 parameter and this window's title both take the caption of the tab
            ' whose grid was copied; for any other index neither is set.
            Select Case Fc_Form.TabControl1.SelectedIndex
                Case 0 ' Tab1
                    Dim rpdate8 = New ReportParameter("rpt_planD_txt2", Fc_Form.TabPage1.Text)
                    Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpdate8})
                    Me.Text = Fc_Form.TabPage1.Text
                Case 1 ' Tab2
                    Dim rpdate9 = New ReportParameter("rpt_planD_txt2", Fc_Form.TabPage2.Text)
                    Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpdate9})
                    Me.Text = Fc_Form.TabPage2.Text
            End Select


            ' Clearing first keeps a repeat call from leaving an earlier table bound next to the
            ' new one.
            Me.ReportViewer1.LocalReport.DataSources.Clear()
            Me.ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("message", dtb))
            Me.ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout) ' PrintLayout显示报表,Normal为默认,显示时与实际打印效果有差异,视具体情况而选择显示方式  
            Me.ReportViewer1.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.PageWidth
            Me.ReportViewer1.ZoomPercent = 100
            Me.ReportViewer1.RefreshReport()

        Catch ex As Exception
            ' Detected by its message text; 49 is OK/Cancel plus the exclamation icon, and a
            ' result of 1 (OK) opens the download page.
            If ex.Message = "An error occurred during local report processing." Then
                If MsgBox(rm1.getstring("str91").ToString + "‘Microsoft .NET Framework v2.0 SP1’，" + rm1.getstring("str92").ToString, 49, "") = 1 Then
                    Process.Start("http://downloads.example/s/report-runtime")
                End If
            Else
                MsgBox(ex.Message, 48, "")
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Saves the report currently loaded in the viewer as an Excel file chosen by the user.
    ''' </summary>
    Sub exlExport()
        Try
            Dim Bytes() As Byte = Nothing
            Dim streamIDs() As String = Nothing
            Dim mimeType As String = Nothing, encoding As String = Nothing
            Dim extension As String = Nothing
            Dim warnings() As Warning = Nothing
            streamIDs = Nothing
            mimeType = Nothing
            encoding = Nothing
            extension = Nothing
            Dim exlPath As String = Nothing, objFileStream As FileStream

            ' The dialog is disposed in Finally whether the user picks a file or cancels;
            ' cancelling returns before anything is rendered.
            Dim sfd As New SaveFileDialog()
            Try
                sfd.Filter = "Excel|*.xls|ALL|*.*"
                If sfd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                Else
                    exlPath = sfd.FileName
                End If
            Finally
                If Not sfd Is Nothing Then
                    sfd.Dispose()
                End If
            End Try

            ' Rendering to "Excel" with no device info returns the whole workbook as one byte
            ' array; the out values are not used afterwards.
            Bytes = Me.ReportViewer1.LocalReport.Render("Excel", Nothing, mimeType, encoding, extension, streamIDs, warnings)
            ' FileMode.Create overwrites an existing file, and the Finally closes the stream even
            ' if Write throws.
            objFileStream = New FileStream(exlPath, FileMode.Create)
            Try
                objFileStream.Write(Bytes, 0, Bytes.Length)
            Finally
                objFileStream.Close()
            End Try

            MessageBox.Show(rm1.getstring("str99"), "Info")
        Catch ex As Exception
            ' Any failure in rendering or writing is only shown to the user and not rethrown.
            MessageBox.Show(ex.Message, "Info")
        End Try
    End Sub


    ''' <summary>
    ''' The report is built once, when the form loads.
    ''' </summary>
    Private Sub FrmReport_PlanD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshReport()
    End Sub
End Class
