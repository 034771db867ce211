' Handles the download form's grid-editing buttons: one opens a modal report on this form, one
' rewrites the date part of selected rows' time cell from TextBox1, one saves through
' CmdSaveRecord, and one moves stored patrol times back a day in the database. Both editing paths
' read the target date from TextBox1 and show any exception in a message box.
Partial Public Class FrmDownData
    Inherits System.Windows.Forms.Form

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        Dim Frm As FrmReport_DownData = New FrmReport_DownData(Me)
        Frm.ShowDialog()
    End Sub

    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        Try
            Dim i, rowIndex As Long

            Dim ptime As Date
            '更新选定行的考勤时间
            If TextBox1.Text = "" Then Exit Sub
            ' CDate only checks the text here, and an unparseable date throws into the message
            ' box.
            ptime = CDate(TextBox1.Text)

            For i = 0 To DataGridView1.SelectedRows.Count - 1
                ' Cell 0 holds a 1-based row number, so subtracting 1 gives the grid index.
                rowIndex = CLng(DataGridView1.SelectedRows(i).Cells(0).Value - 1)
                ' Mid from position 12 keeps the time after the date, so "2020-03-05 08:30:00"
                ' keeps "08:30:00" behind the new date.
                DataGridView1.Rows(rowIndex).Cells(3).Value = TextBox1.Text + " " + Mid(DataGridView1.Rows(rowIndex).Cells(3).Value, 12)
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        Call CmdSaveRecord()
    End Sub

    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        Dim rs As New ADODB.Recordset
        Try
            Dim sql As String

            sql = "select * from patroltime where   machinenumber =" & CLng(TextBox4.Text) & " and patroltime BETWEEN #2020-03-01 00:01# and   #" & CDate(TextBox1.Text) & "#"

            Dim icount As Integer = 0
            ' A keyset cursor lets RecordCount report the real row count that drives the loop.
            rs.Open(sql, conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

            Dim resultCount As Integer = rs.RecordCount
            Dim i As Integer
            If resultCount > 0 Then
                For i = 0 To resultCount - 1
                    Dim t1 As Date = rs.Fields("patroltime").Value
                    ' Each matched record is moved one day earlier and written back by its id.
                    Dim t As Date = DateAdd("d", -1, CDate(rs.Fields("patroltime").Value))

                    sql = "update patroltime set patroltime='" & t & "' where id=" & rs.Fields("id").Value
                    conn.Execute(sql)

                    rs.MoveNext()
                Next
            End If

            rs.Close()

            MsgBox("更新完成")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Closes the recordset if an exception left it open.
            If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        End Try
    End Sub
End Class
