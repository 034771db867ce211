Imports Microsoft.Reporting.WinForms
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.Common
Imports System.Data.SqlDbType
Imports System.IO
''' <summary>
''' Shows a card-info report in a ReportViewer and can export it to an Excel file. The FrmCardsite
''' passed to the constructor supplies both the window title (its selected tree node's text) and the
''' query text (its TextBox1). When the form loads, RefreshReport runs that query over OLE DB into a
''' DataSet, sets localized report parameters from resource strings, and passes the data to
''' GetReport, which binds the first table to the RDLC file and redraws the viewer. exlExport
''' renders whatever the viewer currently holds, so it relies on RefreshReport having bound the
''' report first.
''' </summary>
Public Class FrmReport_Cardinfo
    ''' <summary>
    ''' Kept for RefreshReport, which reads its selected node and TextBox1; a missing selected node
    ''' throws before the Try block, so the error escapes from Load.
    ''' </summary>
    Dim Fc_Form As FrmCardsite
    Dim rm = New System.Resources.ResourceManager("quadano.FrmCardsite", _
                System.Reflection.Assembly.GetExecutingAssembly())
    Dim rm1 = New System.Resources.ResourceManager("quadano.FrmMain", _
                          System.Reflection.Assembly.GetExecutingAssembly())

    Sub New(ByVal form As FrmCardsite)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Fc_Form = form
    End Sub

    Public Sub RefreshReport()
        ' Centers the form on screen, for example a 1080-pixel screen and a 600-pixel form give
        ' Top = 240; the maximize below overrides this, so it only shows once the window is
        ' restored.
        Me.Top = (My.Computer.Screen.Bounds.Height() - Me.Height()) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width() - Me.Width()) / 2
        Me.Text = Fc_Form.TreeViewRoute.SelectedNode.Text

        Me.WindowState = FormWindowState.Maximized

        Try
            Dim myCmd As New OleDbCommand
            Dim myDataAdapter As New OleDbDataAdapter
            Dim ds As New DataSet
            Dim myConn As New OleDbConnection(ConnDB.constr)
            Dim mySqlstr As String = Fc_Form.TextBox1.Text.ToString()
            Dim myDap As New OleDbDataAdapter(mySqlstr, myConn)

            Dim myDs As New DataSet

            ' The Finally closes the connection even when Fill fails, and that exception then
            ' reaches the outer Catch and is shown in a message box.
            Try
                myConn.Open()
                myDap.Fill(myDs)
            Finally
                myConn.Close()
            End Try
            ReportViewer1.ProcessingMode = ProcessingMode.Local
            Dim reportPath As String = "Reports/Rpt_cardinfo.rdlc"
            Dim reportDSName As String = "DataSet_cardinfo"

            ' Each parameter name has to match one declared in the report, and every value comes
            ' from a resource lookup except the title.
            Dim prt1 As New ReportParameter("rptc_txtbox1", Me.Text)
            ReportViewer1.LocalReport.SetParameters(prt1)

            Dim prt8 As New ReportParameter("rptc_txtbox8", rm.GetString("str37").ToString())
            ReportViewer1.LocalReport.SetParameters(prt8)

            Dim prt_t1 As New ReportParameter("Rpt_cardinfo_t1", rm.GetString("str16").ToString())
            ReportViewer1.LocalReport.SetParameters(prt_t1)
            Dim prt_t2 As New ReportParameter("Rpt_cardinfo_t2", rm.GetString("str17").ToString())
            ReportViewer1.LocalReport.SetParameters(prt_t2)
            Dim prt_t3 As New ReportParameter("Rpt_cardinfo_t3", rm.GetString("str18").ToString())
            ReportViewer1.LocalReport.SetParameters(prt_t3)
            Dim prt_t4 As New ReportParameter("Rpt_cardinfo_t4", rm.GetString("str21").ToString())
            ReportViewer1.LocalReport.SetParameters(prt_t4)
            Dim prt_t5 As New ReportParameter("Rpt_cardinfo_t5", rm.GetString("str22").ToString())
            ReportViewer1.LocalReport.SetParameters(prt_t5)

            Call GetReport(myDs, mySqlstr, reportPath, reportDSName, False)
        Catch ex As Exception
            ' The download prompt appears only when the message equals this exact text; any other
            ' error just shows its own message.
            If ex.Message = "An error occurred during local report processing." Then
                If MsgBox(rm1.GetString("str91").ToString() _
                    + "‘Microsoft .NET Framework v2.0 SP1’，" + rm1.GetString("str92").ToString(), _
                    MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "") = MsgBoxResult.Ok Then
                    Call Process.Start("https://downloads.example/netfx20sp1")
                End If
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "")
            End If
        End Try

    End Sub

    ''' <summary>
    ''' 导出Excel
    ''' </summary>
    Public Sub exlExport()

        Dim bytes As Byte()
        Dim FileStr As FileStream
        Dim warnings As Microsoft.Reporting.WinForms.Warning() = Nothing
        Dim streamids As String() = Nothing
        Dim mimeType As String = Nothing
        Dim encoding As String = Nothing
        Dim extension As String = Nothing
        Dim FileName As String = Nothing

        Try
            Const ex As String = "Excel"
            Using sfdFile As New System.Windows.Forms.SaveFileDialog

                With sfdFile
                    .Filter = "Excel|*.xls|ALL|*.*"
                    ' Cancelling leaves the method before anything is rendered or written.
                    If .ShowDialog = DialogResult.Cancel Then Exit Sub
                    FileName = .FileName
                End With
            End Using

            ' Renders the loaded local report in the Excel format with default device settings;
            ' the ByRef arguments receive the MIME type, encoding, extension, stream ids and
            ' warnings.
            bytes = ReportViewer1.LocalReport.Render(ex, Nothing, mimeType, encoding, extension, streamids, warnings)

            'Create File To Save the Export
            FileStr = New FileStream(FileName, FileMode.Create)

            'Write The File And Close It 
            Try
                FileStr.Write(bytes, 0, bytes.Length)
            Finally
                FileStr.Close()
            End Try
            System.Windows.Forms.MessageBox.Show(rm1.GetString("str99"), "Info")
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Info")
        End Try
    End Sub

    Private Sub FrmReport_Cardinfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call RefreshReport()
    End Sub

    Private Sub GetReport(ByVal ds As DataSet, ByVal Commandtext As String, ByVal RDLCFile As String, ByVal ReportDS As String, ByVal isLandscape As Boolean)
        ReportViewer1.ProcessingMode = ProcessingMode.Local

        ' Clearing first keeps repeated refreshes from stacking several data sources on the
        ' report.
        ReportViewer1.LocalReport.DataSources.Clear()

        With ReportViewer1.LocalReport
            .ReportPath = RDLCFile

            ' Only the first table of the DataSet is bound, under the data set name the RDLC file
            ' expects.
            .DataSources.Add(New ReportDataSource(ReportDS, ds.Tables(0)))
        End With

        ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)
        ReportViewer1.ZoomMode = ZoomMode.FullPage
        ReportViewer1.ZoomPercent = 100
        ReportViewer1.RefreshReport()

    End Sub

End Class
