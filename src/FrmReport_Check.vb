' Shows rows from a FrmXCjgCx form's second grid as a printable local report. The constructor
' stores that form, and the Load handler reads it. Load copies each row's first ten cells into a
' string DataTable, passes the column headers, the route combo text and the tab caption as report
' parameters, then binds the table and renders the report. Any failure is caught and shown in a
' message box.
Imports Microsoft.Reporting.WinForms
Imports System.Data.sqlclient
Public Class FrmReport_Check
    ''' <summary>
    ''' Set only by the constructor and read in Load, so it must be non-null before the form is
    ''' shown.
    ''' </summary>
    Dim Fc_Form As FrmXCjgCx
    ''' <summary>
    ''' Reads localized strings from the quadano.FrmMain resources in this assembly; used only in
    ''' the error handler.
    ''' </summary>
    Dim rm1 = New System.Resources.ResourceManager("quadano.FrmMain", System.Reflection.Assembly.GetExecutingAssembly)

    Public Sub New(ByVal form As FrmXCjgCx)
        ' 此调用是设计器所必需的
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Fc_Form = form
    End Sub

    Private Sub FrmReport_Check_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Centering happens before maximizing, so it only sets the non-maximized position.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.WindowState = FormWindowState.Maximized

        Try
            Dim datar As DataRow
            Dim myrow As Integer
            Dim row As Integer
            Dim dt As New DataTable


            With Fc_Form.DataGridView2
                Me.Text = Fc_Form.TabPage2.Text
                ' An empty second cell in the first grid row leaves the viewer empty. A grid with
                ' no rows makes Rows(0) throw, which ends in the error message box.
                If .Rows(0).Cells(1).Value = "" Then
                    Exit Sub
                End If

                ' Column order matches the cell indexes 0 to 9 copied below. The report reads
                ' these columns through the DataSet_check source.
                dt.Columns.Add((New DataColumn("row1", GetType(String))))
                dt.Columns.Add((New DataColumn("row2", GetType(String))))
                dt.Columns.Add((New DataColumn("row3", GetType(String))))
                dt.Columns.Add((New DataColumn("row4", GetType(String))))
                dt.Columns.Add((New DataColumn("row5", GetType(String))))
                dt.Columns.Add((New DataColumn("row6", GetType(String))))
                dt.Columns.Add((New DataColumn("row7", GetType(String))))
                dt.Columns.Add((New DataColumn("row8", GetType(String))))
                dt.Columns.Add((New DataColumn("row9", GetType(String))))
                dt.Columns.Add((New DataColumn("row10", GetType(String))))

                myrow = .Rows.Count
                ' Copies grid rows 0 to Count-2 and leaves out the last grid row. For example, 5
                ' grid rows give 4 table rows, and 1 grid row gives none.
                For row = 1 To myrow - 1
                    datar = dt.NewRow
                    datar(0) = .Rows(row - 1).Cells(0).Value
                    datar(1) = .Rows(row - 1).Cells(1).Value
                    datar(2) = .Rows(row - 1).Cells(2).Value
                    datar(3) = .Rows(row - 1).Cells(3).Value
                    datar(4) = .Rows(row - 1).Cells(4).Value
                    datar(5) = .Rows(row - 1).Cells(5).Value
                    datar(6) = .Rows(row - 1).Cells(6).Value
                    datar(7) = .Rows(row - 1).Cells(7).Value
                    datar(8) = .Rows(row - 1).Cells(8).Value
                    datar(9) = .Rows(row - 1).Cells(9).Value
                    dt.Rows.Add(datar)
                Next

            End With
            ' The report definition is loaded from a Reports folder beside the executable.
            ReportViewer1.LocalReport.ReportPath = Application.StartupPath + "\Reports\Rpt_check_records.rdlc"
            ' Each call sets one parameter. rptc_row1 to rptc_row10 carry the header texts of grid
            ' columns 0 to 9, so the grid needs at least ten columns.
            Dim rptp5 = New ReportParameter("rptc_row1", Fc_Form.DataGridView2.Columns(0).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rptp5})
            Dim rptp6 = New ReportParameter("rptc_row2", Fc_Form.DataGridView2.Columns(1).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rptp6})
            Dim rptp7 = New ReportParameter("rptc_row3", Fc_Form.DataGridView2.Columns(2).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rptp7})
            Dim rptp8 = New ReportParameter("rptc_row4", Fc_Form.DataGridView2.Columns(3).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rptp8})
            Dim rptp9 = New ReportParameter("rptc_row5", Fc_Form.DataGridView2.Columns(4).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rptp9})
            Dim rptp10 = New ReportParameter("rptc_row6", Fc_Form.DataGridView2.Columns(5).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rptp10})
            Dim rptp11 = New ReportParameter("rptc_row7", Fc_Form.DataGridView2.Columns(6).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rptp11})
            Dim rptp12 = New ReportParameter("rptc_row8", Fc_Form.DataGridView2.Columns(7).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rptp12})
            ' The text-box parameters take the route chosen on the source form and the tab
            ' caption, which is also this window's title.
            Dim rptp1 = New ReportParameter("rptc_txtbox1", Fc_Form.CmbRoute.Text)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rptp1})
            Dim rptp2 = New ReportParameter("rptc_txtbox2", Fc_Form.TabPage2.Text)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rptp2})
            Dim rptp3 = New ReportParameter("rptc_row9", Fc_Form.DataGridView2.Columns(8).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rptp3})
            Dim rptp4 = New ReportParameter("rptc_row10", Fc_Form.DataGridView2.Columns(9).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rptp4})
            ' Clearing first leaves the new table as the only bound source.
            Me.ReportViewer1.LocalReport.DataSources.Clear()
            Me.ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("DataSet_check", dt))
            Me.ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)
            ReportViewer1.ZoomMode = ZoomMode.Percent
            ReportViewer1.ZoomPercent = 100
            ReportViewer1.RefreshReport()
        Catch ex As Exception
            ' Only this exact message leads to an OK/Cancel prompt built from two resource
            ' strings. Choosing OK opens a web address with the default handler. Any other error
            ' just shows its own message.
            If ex.Message = "An error occurred during local report processing." Then
                If MsgBox(rm1.getstring("str91").ToString + "‘Microsoft .NET Framework v2.0 SP1’，" + rm1.getstring("str92").ToString, MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, "") = MsgBoxResult.Ok Then
                    System.Diagnostics.Process.Start("http://pan.baidu.com/s/17B0To")
                End If
            Else
                MsgBox(ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "")
            End If
        End Try
    End Sub
End Class
