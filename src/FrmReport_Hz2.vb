' Turns the grid on the FrmXCjgCx form that opened this window into a printable local report. On
' load it copies grid columns 1 to 4 of every row into a four-column string DataTable, passes the
' grid's column headers and that form's route and label text as report parameters, binds the table
' as the report data source and renders it in print layout at 100%. The constructor must receive
' that form, because Load reads its controls directly.
Imports Microsoft.Reporting.WinForms

Public Class FrmReport_Hz2

    Dim Fc_Form As FrmXCjgCx
    ''' <summary>
    ''' Declared As Object, so the getstring calls in the error handler are late-bound; it is used
    ''' only for the message text there.
    ''' </summary>
    Dim rm1 As Object = New System.Resources.ResourceManager("quadano.FrmMain", System.Reflection.Assembly.GetExecutingAssembly())

    Public Sub New(ByVal form As FrmXCjgCx)
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        Fc_Form = form

        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub

    Private Sub FrmReport_Hz2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Centers the form (for example, screen height 1080 and form height 600 give Top 240), but
        ' the Maximized state set next overrides this until the window is restored.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2

        Me.WindowState = FormWindowState.Maximized

        Dim sdt As New DataTable
        Dim fgv As System.Windows.Forms.DataGridView = Fc_Form.DataGridView7
        Me.Text = Fc_Form.Label7.Text

        Try
            ' The report receives this table under the data source name "DataSet_hz2" added below,
            ' with these four column names.
            sdt.Columns.Add(New DataColumn("row1", GetType(System.String)))
            sdt.Columns.Add(New DataColumn("row2", GetType(System.String)))
            sdt.Columns.Add(New DataColumn("row3", GetType(System.String)))
            sdt.Columns.Add(New DataColumn("row4", GetType(System.String)))


            Dim irow As Integer = fgv.Rows.Count
            Dim i As Integer
            Dim sdr As DataRow
            ' Grid column 0 is skipped: grid cells 1 to 4 fill table columns 0 to 3. An empty grid
            ' yields an empty table and the report still renders.
            For i = 0 To irow - 1
                sdr = sdt.NewRow

                sdr(0) = fgv.Rows(i).Cells(1).Value
                sdr(1) = fgv.Rows(i).Cells(2).Value
                sdr(2) = fgv.Rows(i).Cells(3).Value
                sdr(3) = fgv.Rows(i).Cells(4).Value

                sdt.Rows.Add(sdr)
            Next

            ' The report path is set before any SetParameters call, because the parameters are
            ' checked against the report definition loaded from this path.
            Me.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\Rpt_hz2.rdlc"


            Dim para1, para2 As ReportParameter
            ' The grid's header texts become the report's column titles, so renamed grid columns
            ' show up in the report.
            Dim para_row1 As ReportParameter = New ReportParameter("rptc_row1", fgv.Columns(1).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {para_row1})
            Dim para_row2 As ReportParameter = New ReportParameter("rptc_row2", fgv.Columns(2).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {para_row2})
            Dim para_row3 As ReportParameter = New ReportParameter("rptc_row3", fgv.Columns(3).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {para_row3})
            Dim para_row4 As ReportParameter = New ReportParameter("rptc_row4", fgv.Columns(4).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {para_row4})

            para1 = New ReportParameter("rptc_txtbox2", Fc_Form.CmbRoute.Text)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {para1})
            para2 = New ReportParameter("rptc_txtbox1", Fc_Form.Label7.Text)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {para2})



            ' Clearing first keeps exactly one source named "DataSet_hz2" bound to the report.
            Me.ReportViewer1.LocalReport.DataSources.Clear()
            Me.ReportViewer1.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("DataSet_hz2", sdt))

            ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)
            ReportViewer1.ZoomMode = ZoomMode.Percent
            ReportViewer1.ZoomPercent = 100
            Me.ReportViewer1.RefreshReport()
        Catch ex As Exception
            ' Only this exact English message text triggers the prompt that offers to open a web
            ' page.
            If ex.Message = "An error occurred during local report processing." Then
                If MsgBox(rm1.getstring("str91").ToString & "‘Microsoft .NET Framework v2.0 SP1’，" & rm1.getstring("str92").ToString, MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical, "") = MsgBoxResult.Ok Then
                    System.Diagnostics.Process.Start("http://files.example/s/dotnet-fx")
                End If
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "")
            End If
        End Try

    End Sub
End Class
