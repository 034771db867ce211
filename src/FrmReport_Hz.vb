' Shows a printable summary report built from a grid on the calling query form. The constructor
' stores that form, and the Load handler copies the first four cells of each grid row into a
' four-column string table. It then passes the grid's first four header texts and the form's route
' and label text as report parameters, binds the table and renders the local report in print
' layout. Any exception inside the Try is shown in a message box, and local report processing
' errors get their own prompt.
Imports Microsoft.Reporting.WinForms
Imports System.Resources
Imports System.Data.SqlClient

Public Class FrmReport_Hz
    ''' <summary>
    ''' Calling form; Load reads its grid and label before the Try, so a Nothing form fails outside
    ''' the handler.
    ''' </summary>
    Dim Fc_Form As FrmXCjgCx
    ''' <summary>
    ''' Declared without a type, so it is Object and the GetString calls below are late-bound; the
    ''' keys are looked up in the FrmMain resources of the running assembly.
    ''' </summary>
    Dim rm1 = New ResourceManager("quadano.FrmMain", System.Reflection.Assembly.GetExecutingAssembly())
    Sub New(ByVal form As FrmXCjgCx)
        ' 调用设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Fc_Form = form
    End Sub

    ''' <summary>
    ''' Centering uses the current size, e.g. screen height 1080 and form height 600 give Top 240,
    ''' and then the window is maximized.
    ''' </summary>
    Private Sub FrmReport_Hz_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.WindowState = FormWindowState.Maximized


        Dim new_dt As New DataTable
        Dim fc_grid1 As DataGridView = Fc_Form.DataGridView5
        Me.Text = Fc_Form.Label5.Text

        Try
            ' Report fields read these column names, so renaming them means changing the report
            ' definition too.
            new_dt.Columns.Add(New DataColumn("row1", GetType(String)))
            new_dt.Columns.Add(New DataColumn("row2", GetType(String)))
            new_dt.Columns.Add(New DataColumn("row3", GetType(String)))
            new_dt.Columns.Add(New DataColumn("row4", GetType(String)))

            ' One table row per grid row, e.g. a count of 3 runs the loop for i = 0, 1 and 2.
            Dim cou As Integer = fc_grid1.Rows.Count
            Dim i As Integer
            Dim newrow1 As DataRow
            For i = 0 To cou - 1
                newrow1 = new_dt.NewRow

                newrow1(0) = fc_grid1.Rows.Item(i).Cells(0).Value
                newrow1(1) = fc_grid1.Rows.Item(i).Cells(1).Value
                newrow1(2) = fc_grid1.Rows.Item(i).Cells(2).Value
                newrow1(3) = fc_grid1.Rows.Item(i).Cells(3).Value

                new_dt.Rows.Add(newrow1)

            Next

            ' The report file must sit in a Reports folder beside the executable.
            Me.ReportViewer1.LocalReport.ReportPath = Application.StartupPath + "\Reports\" + "Rpt_hz.rdlc"

            ' Each parameter name must be declared in the report definition, or setting it fails
            ' and lands in the Catch.
            Dim reportparam As ReportParameter = New ReportParameter("rptc_row1", fc_grid1.Columns.Item(0).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {reportparam})

            Dim reportparam1 As ReportParameter = New ReportParameter("rptc_row2", fc_grid1.Columns.Item(1).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {reportparam1})
            Dim reportparam2 As ReportParameter = New ReportParameter("rptc_row3", fc_grid1.Columns.Item(2).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {reportparam2})
            Dim reportparam3 As ReportParameter = New ReportParameter("rptc_row4", fc_grid1.Columns.Item(3).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {reportparam3})

            Dim reportparam5 As ReportParameter = New ReportParameter("rptc_txtbox2", Fc_Form.CmbRoute.Text)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {reportparam5})
            Dim reportparam4 As ReportParameter = New ReportParameter("rptc_txtbox1", Fc_Form.Label5.Text)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {reportparam4})

            Me.ReportViewer1.LocalReport.DataSources.Clear()
            ' The data source name must match the dataset the report expects.
            Me.ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("DataSet_hz1", new_dt))
            Me.ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)
            Me.ReportViewer1.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.FullPage
            Me.ReportViewer1.ZoomPercent = 100
            Me.ReportViewer1.RefreshReport()

        Catch ex As System.Exception
            ' Matches the exact message text; on OK, Process.Start opens the framework download
            ' page.
            If ex.Message = "An error occurred during local report processing." Then
                If MsgBox(rm1.getstring("str91").ToString & "‘Microsoft .NET Framework v2.0 SP1’，" & rm1.getstring("str92").ToString, vbExclamation + vbOKCancel) = vbOK Then
                    System.Diagnostics.Process.Start("http://downloads.example/s/netfx20sp1")
                End If
            Else
                MsgBox(ex.Message, vbExclamation)
            End If
        End Try


    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    End Sub
End Class
