' Shows a second printable summary report from another grid on the calling query form. The Load
' handler copies grid cells 1 to 4 of each row, skipping cell 0, into a four-column string table.
' It passes the matching header texts and the form's route and label text as report parameters,
' binds the table under another data source name and renders the local report. Error handling
' follows the first report form: local report processing errors get a download prompt and other
' exceptions show their message.
Imports Microsoft.Reporting.WinForms
Imports System.Resources
Imports System.Data.SqlClient

Public Class FrmReport_Hz1
    ''' <summary>
    ''' Calling form; its grid and label are read before the Try, so it must not be Nothing.
    ''' </summary>
    Dim Fc_Form As FrmXCjgCx
    ''' <summary>
    ''' Late-bound resource lookup for the two message texts used in the Catch.
    ''' </summary>
    Dim rm1 = New ResourceManager("quadano.FrmMain", System.Reflection.Assembly.GetExecutingAssembly())
    Sub New(ByVal form As FrmXCjgCx)

        ' 调用设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Fc_Form = form
    End Sub

    Private Sub FrmReport_Hz1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.WindowState = FormWindowState.Maximized

        Dim new_dt As New DataTable
        ' A different grid and label from the first report form are used here.
        Dim fc_grid1 As DataGridView = Fc_Form.DataGridView6
        Me.Text = Fc_Form.Label6.Text

        Try
            ' These column names are what the report's fields refer to.
            new_dt.Columns.Add(New DataColumn("row2", GetType(String)))
            new_dt.Columns.Add(New DataColumn("row3", GetType(String)))
            new_dt.Columns.Add(New DataColumn("row4", GetType(String)))
            new_dt.Columns.Add(New DataColumn("row5", GetType(String)))

            Dim cou As Integer = fc_grid1.Rows.Count
            Dim i As Integer
            Dim newrow1 As DataRow
            ' Cells shift left by one, e.g. a row with cells a, b, c, d, e yields row2 = b, row3 =
            ' c, row4 = d and row5 = e.
            For i = 0 To cou - 1
                newrow1 = new_dt.NewRow

                newrow1(0) = fc_grid1.Rows.Item(i).Cells(1).Value
                newrow1(1) = fc_grid1.Rows.Item(i).Cells(2).Value
                newrow1(2) = fc_grid1.Rows.Item(i).Cells(3).Value
                newrow1(3) = fc_grid1.Rows.Item(i).Cells(4).Value

                new_dt.Rows.Add(newrow1)

            Next

            ' Needs a Reports folder beside the executable.
            Me.ReportViewer1.LocalReport.ReportPath = Application.StartupPath + "\Reports\" + "Rpt_hz1.rdlc"
            ' Headers 1 to 4 match the copied cells; these parameter names use a different prefix
            ' from the text box parameters below, and each name must exist in the report
            ' definition.
            Dim reportparam1 As ReportParameter = New ReportParameter("rpt_row2", fc_grid1.Columns.Item(1).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {reportparam1})
            Dim reportparam2 As ReportParameter = New ReportParameter("rpt_row3", fc_grid1.Columns.Item(2).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {reportparam2})
            Dim reportparam3 As ReportParameter = New ReportParameter("rpt_row4", fc_grid1.Columns.Item(3).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {reportparam3})
            Dim reportparam4 As ReportParameter = New ReportParameter("rpt_row5", fc_grid1.Columns.Item(4).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {reportparam4})

            Dim reportparam5 As ReportParameter = New ReportParameter("rptc_txtbox2", Fc_Form.CmbRoute.Text)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {reportparam5})
            Dim reportparam6 As ReportParameter = New ReportParameter("rptc_txtbox1", Fc_Form.Label6.Text)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {reportparam6})

            Me.ReportViewer1.LocalReport.DataSources.Clear()
            ' This name must match the dataset defined in the report file.
            Me.ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("DataSet1", new_dt))
            Me.ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)
            Me.ReportViewer1.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.FullPage
            Me.ReportViewer1.ZoomPercent = 100
            Me.ReportViewer1.RefreshReport()

        Catch ex As System.Exception
            ' Only this exact message gets the prompt to open the framework download page; any
            ' other exception shows its own message.
            If ex.Message = "An error occurred during local report processing." Then
                If MsgBox(rm1.getstring("str91").ToString & "‘Microsoft .NET Framework v2.0 SP1’，" & rm1.getstring("str92").ToString, vbExclamation + vbOKCancel) = vbOK Then
                    System.Diagnostics.Process.Start("http://downloads.example/s/netfx20sp1")
                End If
            Else
                MsgBox(ex.Message, vbExclamation)
            End If
        End Try


    End Sub

End Class
