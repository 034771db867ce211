' Fills the alarm rows from the chosen route's plan, writing each start time moved earlier by the
' typed minutes into the matching time control and ticking its checkbox.
Imports ADODB
Partial Public Class FrmAlarmClock
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Position i pairs with the checkbox at i in mChk and with the i-th plan row.
    ''' </summary>
    Dim mDtp As New ArrayList
    Dim mChk As New ArrayList
    Dim sEnd() As Byte

    Private Sub Button3_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles Button3.Click
        Dim rs As New Recordset
        Dim sql As String
        Dim stime As Date
        Dim routeID As Integer

        Dim minutes As Integer
        Try
            ' Non-numeric text makes CInt throw, ending the handler before any query.
            minutes = CInt(TextBox1.Text)
        Catch ex As Exception
            MsgBox("请输入有效的分钟数.", MsgBoxStyle.Exclamation, "提示")
            Exit Sub
        End Try
        ' Stays 0 if no route has that name, so the plan query then uses RouteID 0.
        routeID = 0
        sql = "select RouteId from route where RouteName='" + Replace(CmbRoute.Text, "'", "''") + "'"
        rs.Open(sql, ConnDB.conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        If rs.RecordCount > 0 Then
            routeID = rs.Fields("RouteID").Value
        End If
        rs.Close()
        sql = "select * from plan where RouteID=" & routeID
        rs.Open(sql, ConnDB.conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        If rs.RecordCount = 0 Then
            rs.Close()
            MsgBox("您选择的线路还未设置计划，请在【资源设置】-【计划设置】中添加.", MsgBoxStyle.Exclamation, "提示")
            Exit Sub
        End If
        For Each chk As Object In mChk
            chk.Checked = False
        Next
        For i As Integer = 0 To rs.RecordCount - 1
            ' Example: stime 08:30 with minutes 15 gives 08:15.
            stime = DateAdd("n", -minutes, CDate(rs.Fields("stime").Value))
            mChk(i).Checked = True
            mDtp(i).text = Format(stime, "HH:mm")
            rs.MoveNext()
        Next
        rs.Close()
    End Sub

End Class
