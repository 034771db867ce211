' Handles the card grid of FrmCardsite and the reader device commands tied to it. A grid selection
' stores the current cell in mySelRow and mySelCol, and the other handlers read those fields:
' edits write back to cardinfo, and the move command transfers that row's card into pmaninfo.
' Device commands read or clear the reader's log and add unknown card numbers to cardinfo. After
' any action that reloads, sorts or deletes rows, DataGVBcolor is called to re-shade rows.
Imports System.IO.Ports
Partial Public Class FrmCardsite
    Inherits System.Windows.Forms.Form

    Dim mySelCol As Integer '当前选中的单元格列数
    ''转卡操作
    Sub AlterCardToPman()
        Dim strSQL As String
        Dim Msg As Integer
        If DataGridView1.Rows.Count = 0 Then Exit Sub
        ' Style 65 shows OK and Cancel with an information icon, and a return of 2 means Cancel,
        ' so nothing is changed.
        Msg = MsgBox(rm.getstring("str23") & DataGridView1.Rows(mySelRow).Cells(1).Value & rm.getstring("str24"), 65, rm.getstring("str11"))
        If Msg = 2 Then Exit Sub

        ' The card is moved only if cardinfo holds this number with grid 0 and the number is not
        ' Admin; otherwise the else branch reports it.
        strSQL = "select cardnum from cardinfo  where [cardnum]='" & SqlText(DataGridView1.Rows(mySelRow).Cells(2).Value) & "' and cardnum<> 'Admin'  and grid=" & 0
        rs = New ADODB.Recordset
        rs.Open(strSQL, conn, 1, 1)
        If rs.RecordCount > 0 Then
            rs.Close()
            ' The insert runs before the delete, so the card is already in pmaninfo with cardtype
            ' 2 when its cardinfo row, found by cardid from cell 5, is removed.
            strSQL = "insert into pmaninfo (cardNum,CardName,cardtype) values ('" & SqlText(DataGridView1.Rows(mySelRow).Cells(2).Value) & "','" & SqlText(DataGridView1.Rows(mySelRow).Cells(1).Value) & "',2)"
            conn.Execute(strSQL)
            strSQL = "delete from cardinfo where cardid=" & DataGridView1.Rows(mySelRow).Cells(5).Value
            conn.Execute(strSQL)
            ' The bound row itself is deleted: Mono's Rows.RemoveAt on a bound grid leaves the data in place.
            CType(DataGridView1.Rows(mySelRow).DataBoundItem, DataRowView).Delete()
        Else
            rs.Close()
            MsgBox(DataGridView1.Rows(mySelRow).Cells(1).Value & rm.getstring("str25"), 64, rm.getstring("str11"))
        End If
    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim strCardNum As String
        Dim rsEdit As New ADODB.Recordset()           '添加 rsEdit 为 Recordset 类型的变量。
        Dim CardID As Long
        Dim usercard As String
        Dim ColName As String
        Dim strSQL As String
        Dim strA As String
        Dim strXX As Integer
        ' Login level C may edit the grid, but the change is never written to the database.
        If LoginJiBie = "C" Then Exit Sub

        strCardNum = DataGridView1.Rows(mySelRow).Cells(2).Value
        If strCardNum = "" Then Exit Sub
        If IsDBNull(DataGridView1.Rows(mySelRow).Cells(1).Value) Then Exit Sub '/查询空记录时，弹出窗口 /
        CardID = DataGridView1.Rows(mySelRow).Cells(5).Value  'cardid

        ' Only column 4 is checked for DBNull, because its value is read into a String on the next
        ' step.
        If mySelCol = 4 Then
            If IsDBNull(DataGridView1.Rows(mySelRow).Cells(mySelCol).Value) Then Exit Sub
        End If
        usercard = DataGridView1.Rows(mySelRow).Cells(mySelCol).Value
        ColName = ""
        ' Columns map to cardinfo fields: 1 CardName, 2 CardNum, 4 CardAddMs, 6 SpaceTime; cell 5
        ' holds the cardid key and is not edited here.
        Select Case mySelCol
            Case 1
                ColName = "CardName"
            Case 2
                ColName = "CardNum"
            Case 6
                ColName = "SpaceTime"
            Case 4
                ColName = "CardAddMs"
        End Select
        ' For example, editing column 1 to "Gate A" on cardid 7 gives: update cardinfo set
        ' CardName='Gate A' where cardid=7.
        strSQL = "update cardinfo set " & ColName & "='" & SqlText(usercard) & "' where cardid=" & CardID
        conn.Execute(strSQL)
    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        ' When CurrentCell is Nothing, such as after the rows are cleared, reading it fails, and
        ' both indexes fall back to 0.
        On Error GoTo ErrorHandle
        '单元格行进行切换的时候
        mySelRow = DataGridView1.CurrentCell.RowIndex
        mySelCol = DataGridView1.CurrentCell.ColumnIndex
        Exit Sub
ErrorHandle:
        mySelCol = 0
        mySelRow = 0
    End Sub

    Sub DataGVBcolor()
        Dim ii, jj As Integer
        For ii = 0 To DataGridView1.Rows.Count - 1
            ' A row whose cell 3 equals the str19 text gets a PowderBlue background on every cell.
            ' The colour is set per cell, so it must be applied again after each reload or sort.
            If DataGridView1.Rows(ii).Cells(3).Value = rm.getstring("str19") Then
                For jj = 0 To DataGridView1.Columns.Count - 1
                    DataGridView1.Rows(ii).Cells(jj).Style.BackColor = System.Drawing.Color.PowderBlue
                Next
            End If

        Next
    End Sub

    Private Sub tlbtnFree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlbtnFree.Click
        LoadSiteKongXian()
        DataGVBcolor()
    End Sub

    Private Sub tsbtnDell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnDell.Click
        delCard()
        DataGVBcolor()
    End Sub


    Private Sub tsbtnAlterCardToPman_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnAlterCardToPman.Click
        AlterCardToPman()
    End Sub

    Private Sub DataGridView1_Sorted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.Sorted
        DataGVBcolor()
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        Dim RSDT As New ADODB.Recordset
        Dim myport As New SerialPort
        Dim strSQL As String
        Dim cardno As String
        Dim ShowMsg As String
        Dim i As Integer
        ' With no port known, the user can ask for detection; usbport1.Tag keeps the full string
        ' GetDevicePort returns, and Text shows it from the 4th character on.
        If usbport1.Text.Trim = "" Then
            If MessageBox.Show(rm.getstring("str26"), rm.getstring("str11"), MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
                ShowMsg = GetDevicePort(myport)
                If ShowMsg = "" Then
                    MessageBox.Show(rm.getstring("str27"), rm.getstring("str11"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    usbport1.Tag = ShowMsg
                    usbport1.Text = Mid(ShowMsg, 4)
                    MessageBox.Show(rm.getstring("str28"), rm.getstring("str11"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                Exit Sub
            End If
        End If
        If usbport1.Text.Trim <> "" Then
            ' The form is disabled during the download, while Timer1 updates Label1 every 100 ms.
            Timer1.Interval = 100
            Timer1.Enabled = True
            Me.Enabled = False
            If downLogFromDevice(myport, usbport1.Tag) Then
                Dim TCNT As Integer = 0
                Dim LogCnt As String = ""
                ' JLm(0) holds the number of log entries; a value of 0 means the device has no
                ' records.
                LogCnt = JLm(0) '第一个
                If LogCnt = 0 Then
                    Timer1.Enabled = False
                    Me.Enabled = True
                    MessageBox.Show(rm.getstring("str29"), rm.getstring("str11"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                Dim l As Integer
                For l = 1 To LogCnt
                    Dim TSTR As String = ""
                    ' Entries start at index 4, so entry 1 is JLm(4). The card number is the text
                    ' from character 20 on; anything other than 8 characters, or 00000000, is
                    ' counted as Admin.
                    i = l + 3
                    TSTR = Mid(JLm(i), 20)
                    If Len(TSTR) <> 8 Or TSTR = "00000000" Then
                        TSTR = "Admin"
                    End If
                    ' A number is added only if neither cardinfo nor pmaninfo has it. Duplicates
                    ' within one download are skipped too, because each earlier insert is visible
                    ' to later checks.
                    strSQL = "select CardNum    from cardinfo where cardnum='" & SqlText(TSTR) & "'  union select CardNum    from pmaninfo where cardnum='" & SqlText(TSTR) & "' "
                    RSDT.Open(strSQL, conn, 1, 1)
                    If RSDT.RecordCount = 0 Then  '//没有找到，则加入到新卡库中//
                        TCNT = TCNT + 1
                        ' TCNT numbers the new cards of this download only, so the third unknown
                        ' card is named str30 & 3 & str31.
                        cardno = rm.getstring("str30") & TCNT & rm.getstring("str31")
                        strSQL = "insert into cardinfo ([cardnum],[cardname]) values ('" & SqlText(TSTR) & "','" & cardno & "')"
                        conn.Execute(strSQL)
                    End If
                    RSDT.Close()
                Next

                If TCNT > 0 Then
                    ' After the delay the grid is reloaded and recoloured, then scrolled to the
                    ' last row, with cell 4 made current.
                    Call TimeDelay(600)
                    LoadSite()
                    DataGVBcolor()
                    DataGridView1.FirstDisplayedScrollingRowIndex = (DataGridView1.Rows.Count - 1) '滚动分组到浏览页''将第一行滚动到视图中
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Selected = True
                    DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(4)
                End If
            End If
            Timer1.Enabled = False
            Me.Enabled = True
        End If
    End Sub

    Private Sub 删除设备里记录ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除设备里记录ToolStripMenuItem1.Click
        If MessageBox.Show(rm.getstring("str32"), rm.getstring("str11"), MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            Dim myport As New SerialPort
            Me.Enabled = False
            ' The log is cleared through the port held in usbport1.Tag, and the form stays
            ' disabled until Dellog returns.
            If Dellog(myport, usbport1.Tag) Then
                MsgBox(rm.getstring("str33"), 64, rm.getstring("str11"))
            Else
                MessageBox.Show(rm.getstring("str34"), rm.getstring("str11"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Me.Enabled = True
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Label1.Text = cslng
    End Sub

    Private Sub FrmCardsite_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
    End Sub

    Private Sub FrmCardsite_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The grid and tree keep a 50-pixel bottom margin, the grid a 20-pixel right margin, and
        ' Label1 stays 50 pixels from the right edge.
        DataGridView1.Height = Me.Height - DataGridView1.Top - 50
        DataGridView1.Width = Me.Width - DataGridView1.Left - 20
        TreeViewRoute.Height = Me.Height - TreeViewRoute.Top - 50
        Label1.Left = Me.Width - 50

    End Sub

    Private Sub TreeViewRoute_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewRoute.AfterSelect
        ' Columns are cleared first so that loadRouteAdd builds the grid again for the node just
        ' selected.
        DataGridView1.Columns.Clear()

        loadRouteAdd() '因为每个联的节点是不一样的所以要获取选择节点

        DataGVBcolor()
    End Sub

    Private Function SqlText(ByVal value As Object) As String
        ' Appending "" turns the value into a string, and each single quote is doubled so the text
        ' fits inside a quoted SQL literal: it's becomes it''s.
        Return Replace(value & "", "'", "''")
    End Function
End Class
