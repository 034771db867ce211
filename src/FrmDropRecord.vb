Public Class FrmDropRecord
    Dim rm = New Resources.ResourceManager("quadano.FrmDropRecord", System.Reflection.Assembly.GetExecutingAssembly)

    Private Sub FrmDropRecord_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = FrmMain.Icon
        Me.Text = rm.GetString("str0")
        Me.Label1.Text = rm.GetString("str1")
        Me.Label2.Text = rm.GetString("str2")
        Me.btnQuery.Text = rm.GetString("str3")
        Me.btnPrint.Text = rm.GetString("str4")
        ' FrmReport_Drop copies the first four columns and takes their headers as report labels.
        Me.DataGridView1.Columns(0).HeaderText = rm.GetString("str5")
        Me.DataGridView1.Columns(1).HeaderText = rm.GetString("str6")
        Me.DataGridView1.Columns(2).HeaderText = rm.GetString("str7")
        Me.DataGridView1.Columns(3).HeaderText = rm.GetString("str8")
        Me.DTPStime.Value = DateAdd("d", -7, Today)
        Me.DTPEtime.Value = Today
    End Sub

    ''' <summary>
    ''' Lists the drop/impact records of the drop table from the start day 00:00:00 up to the end of the
    ''' end day, oldest first, with the wand name from MachineInfo.
    ''' </summary>
    Public Sub LoadDropRecords()
        Dim cmd As New ADODB.Command
        Dim rs As New ADODB.Recordset
        Dim i As Integer
        cmd.ActiveConnection = conn
        ' The SQL Server schema (FrmDbSet) holds the drop table as DropInfo1 only.
        Dim t As String = IIf(ConnDB.MySql = "SQL", "DropInfo1", "DropInfo")
        cmd.CommandText = "select " & t & ".DropTime, " & t & ".machinenumber, MachineInfo.MachineName from " & t & " left join MachineInfo on " & t & ".machinenumber = MachineInfo.MachineNumber" &
            " where " & t & ".DropTime >= ? and " & t & ".DropTime < ? order by " & t & ".DropTime"
        cmd.Parameters.Append(cmd.CreateParameter("Stime", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , DTPStime.Value.Date))
        cmd.Parameters.Append(cmd.CreateParameter("Etime", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , DTPEtime.Value.Date.AddDays(1)))
        rs.Open(cmd, Type.Missing, 1, 1)
        DataGridView1.Rows.Clear()
        For i = 1 To rs.RecordCount
            DataGridView1.Rows.Add(i, rs.Fields("machinenumber").Value & "", rs.Fields("MachineName").Value & "", Format(CDate(rs.Fields("DropTime").Value), "yyyy-MM-dd HH:mm:ss"))
            rs.MoveNext()
        Next
        rs.Close()
        If DataGridView1.Rows.Count = 0 Then
            MsgBox(rm.GetString("str9"), MsgBoxStyle.Information, rm.GetString("str10"))
        End If
    End Sub

    Private Sub btnQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery.Click
        LoadDropRecords()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim mfrm As New FrmReport_Drop(Me)
        mfrm.ShowDialog()
    End Sub
End Class
