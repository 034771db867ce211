' Shows a check-address report in a ReportViewer, built from the contents of a grid on the
' FrmXCjgCx form passed to the constructor. On load, the grid rows are copied into a six-column
' string DataTable. The grid's column headers, the route combo text and the tab caption become
' report parameters, and the table is bound as the report's data source. If report processing
' fails, a localized message is shown, with an offer to open a download page when the failure is
' the known local-processing error.
Imports Microsoft.Reporting.WinForms
Imports System.Data.OleDb
Public Class FrmReport_check_address
    ''' <summary>
    ''' Source form whose DataGridView4, TabPage4 and CmbRoute supply all report content. It must be
    ''' set by the constructor before Load runs.
    ''' </summary>
    Private Fc_Form As FrmXCjgCx
    ''' <summary>
    ''' Reads localized strings from the FrmMain resources of this assembly. It is declared As
    ''' Object, so the getstring calls below are late-bound.
    ''' </summary>
    Private rm1 As Object = New System.Resources.ResourceManager("quadano.FrmMain", System.Reflection.Assembly.GetExecutingAssembly)
    Sub New(ByVal form As FrmXCjgCx)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Fc_Form = form

    End Sub
    Private Sub FrmReport_check_address_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Centres the form on the full screen bounds, though the maximize below then fills the
        ' screen.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        '加载查询代码
        Me.WindowState = FormWindowState.Maximized

        Dim myReportParameter As Microsoft.Reporting.WinForms.ReportParameter
        Dim myReportParameter2 As Microsoft.Reporting.WinForms.ReportParameter
        Dim myReportParameter3 As Microsoft.Reporting.WinForms.ReportParameter
        Dim myReportParameter4 As Microsoft.Reporting.WinForms.ReportParameter
        Dim myReportParameter5 As Microsoft.Reporting.WinForms.ReportParameter
        Dim myReportParameter6 As Microsoft.Reporting.WinForms.ReportParameter

        Dim m_Data_Memo As New DataTable

        Dim dg As DataGridView = Fc_Form.DataGridView4
        Dim tabcount As String = Fc_Form.TabPage4.Text
        ' The caption is set before the empty check, so the form is titled even when no report is
        ' built.
        Me.Text = tabcount

        ' An empty second cell in the first grid row means there are no results, so the viewer is
        ' left blank.
        If dg.Rows(0).Cells(1).Value = "" Then
            Exit Sub
        End If

        Try

            m_Data_Memo.Columns.Add(New DataColumn("row1", GetType(String)))
            m_Data_Memo.Columns.Add(New DataColumn("row2", GetType(String)))
            m_Data_Memo.Columns.Add(New DataColumn("row3", GetType(String)))
            m_Data_Memo.Columns.Add(New DataColumn("row4", GetType(String)))
            m_Data_Memo.Columns.Add(New DataColumn("row5", GetType(String)))
            m_Data_Memo.Columns.Add(New DataColumn("row6", GetType(String)))
            Dim rowalerm As Integer
            rowalerm = dg.Rows.Count

            ' Copies grid rows 0 through Count-2, so the last grid row is never copied; with 5
            ' grid rows, indices 0 to 3 give 4 report rows.
            For rowconut As Integer = 1 To rowalerm - 1
                Dim dr As DataRow = m_Data_Memo.NewRow
                dr(0) = dg.Rows.Item(rowconut - 1).Cells(0).Value
                dr(1) = dg.Rows.Item(rowconut - 1).Cells(1).Value
                dr(2) = dg.Rows.Item(rowconut - 1).Cells(2).Value
                dr(3) = dg.Rows.Item(rowconut - 1).Cells(3).Value
                dr(4) = dg.Rows.Item(rowconut - 1).Cells(4).Value
                dr(5) = dg.Rows.Item(rowconut - 1).Cells(5).Value

                '往表里添加行
                m_Data_Memo.Rows.Add(dr)
            Next

            ' The RDLC is loaded from a Reports folder beside the executable, so the file must
            ' ship there.
            Me.ReportViewer1.LocalReport.ReportPath = Application.StartupPath.ToString() & "\Reports\Rpt_Check_Address.rdlc"


            ' Parameter names must match those declared in the RDLC. The report's column titles
            ' come from the grid headers instead of being fixed in the report.
            myReportParameter = New Microsoft.Reporting.WinForms.ReportParameter("rptc_row1", dg.Columns(0).HeaderText.ToString)
            ReportViewer1.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {myReportParameter})

            myReportParameter2 = New Microsoft.Reporting.WinForms.ReportParameter("rptc_row2", dg.Columns(1).HeaderText.ToString)
            ReportViewer1.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {myReportParameter2})

            myReportParameter3 = New Microsoft.Reporting.WinForms.ReportParameter("rptc_row3", dg.Columns(2).HeaderText.ToString)
            ReportViewer1.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {myReportParameter3})

            myReportParameter4 = New Microsoft.Reporting.WinForms.ReportParameter("rptc_row4", dg.Columns(3).HeaderText.ToString)
            ReportViewer1.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {myReportParameter4})

            myReportParameter5 = New Microsoft.Reporting.WinForms.ReportParameter("rptc_row5", dg.Columns(4).HeaderText.ToString)
            ReportViewer1.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {myReportParameter5})

            myReportParameter6 = New Microsoft.Reporting.WinForms.ReportParameter("rptc_row6", dg.Columns(5).HeaderText.ToString)
            ReportViewer1.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {myReportParameter6})

            myReportParameter = New Microsoft.Reporting.WinForms.ReportParameter("rptc_txtbox1", Fc_Form.CmbRoute.Text)
            ReportViewer1.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {myReportParameter})

            myReportParameter2 = New Microsoft.Reporting.WinForms.ReportParameter("rptc_txtbox2", Fc_Form.TabPage4.Text)
            ReportViewer1.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {myReportParameter2})

            ' Clearing first leaves exactly one source, whose name must equal the dataset name in
            ' the RDLC.
            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("DataSet_check_address", m_Data_Memo))
            '报表显示方式设置
            ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)
            ReportViewer1.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.PageWidth
            ReportViewer1.ZoomPercent = 100
            ReportViewer1.RefreshReport()
        Catch ex As Exception
            ' Only this exact message text leads to the download prompt; any other error,
            ' including the same error in another language, falls to the plain message box.
            If ex.Message = "An error occurred during local report processing." Then
                ' Clicking OK opens the download page in the default browser, and Cancel just
                ' closes the prompt.
                If MsgBox(rm1.getstring("str91").ToString & "‘Microsoft .NET Framework v2.0 SP1’，" & rm1.getstring("str92").ToString, MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, "") = MsgBoxResult.Ok Then
                    System.Diagnostics.Process.Start("http://downloads.example/s/dotnetfx20sp1") 'Microsoft .NET Framework v2.0 SP1
                End If
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "")
                Return
            End If
        End Try

    End Sub
End Class
