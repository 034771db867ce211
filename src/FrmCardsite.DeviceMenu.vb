' Adds the card form's device menu and toolbar handlers, which pull card logs from a serial-port
' reader and add unknown card numbers to the cardinfo table. The detected port is kept in
' usbport1: the full string goes in Tag, which the device calls use, and a shortened form goes in
' Text. The download handlers share one import path: downLogFromDevice fills JLm, each record's
' card number is checked against cardinfo and pmaninfo, and missing ones are inserted. The grid is
' then reloaded and recoloured. Timer1 runs and the form is disabled while the device is busy.
Imports System.IO.Ports
Imports ADODB
Partial Public Class FrmCardsite
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Downloads the device log and imports card numbers not yet stored. If no port is known yet,
    ''' it first asks the user, then detects the port. Cancelling that prompt ends the handler.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Dim sql As String
        Dim rs2 As New ADODB.RecordsetClass
        Dim myPort As New IO.Ports.SerialPort
        Dim myStr, myAdr As String
        Dim s, f1 As Integer
        Dim cardn, cardname As String
        Dim TimerCnt As Integer


        Dim tim As Double

        If usbport1.Text.Trim = "" Then
            If (MessageBox.Show(rm.getstring("str26"), rm.getstring("str11"), MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.OK) Then
                myStr = GetDevicePort(myPort)
                If myStr = "" Then
                    MessageBox.Show(rm.getstring("str27"), rm.getstring("str11"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    usbport1.Tag = myStr
                    ' Tag keeps the full port string for the device calls, while Text drops its
                    ' first three characters.
                    usbport1.Text = Mid(myStr, 4)
                    MessageBox.Show(rm.getstring("str28"), rm.getstring("str11"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                Exit Sub
            End If
        End If

        ' Tested again because a failed detection leaves the text empty, and then nothing is
        ' downloaded.
        If usbport1.Text.Trim <> "" Then

            Timer1.Interval = 100
            Timer1.Enabled = True
            ' The form stays disabled until the end of the handler or the early exit below. Both
            ' paths switch Timer1 off and re-enable the form.
            Me.Enabled = False

            If downLogFromDevice(myPort, usbport1.Tag) = True Then
                TimerCnt = 0
                ' JLm(0) holds the record count, and the records start at JLm(4). For example, a
                ' count of 2 makes the loop read JLm(4) and JLm(5).
                myAdr = JLm(0)
                If myAdr = 0 Then
                    Timer1.Enabled = False
                    Me.Enabled = True
                    MessageBox.Show(rm.getstring("str29"), rm.getstring("str11"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                Else
                    For f1 = 1 To myAdr
                        s = f1 + 3
                        ' The card number is the text from character 20 onward. Anything that is
                        ' not exactly 8 characters, or that is all zeros, is stored as "Admin".
                        cardn = Mid(JLm(s), 20)
                        If Len(cardn) <> 8 Or cardn = "00000000" Then cardn = "Admin"
                        ' Searching both tables means a number already known as a person's card is
                        ' not inserted again into cardinfo. Single quotes are doubled so the
                        ' number stays inside the SQL literal.
                        sql = "select CardNum    from cardinfo where cardnum='" & Replace(cardn, "'", "''") & "'  union select CardNum    from pmaninfo where cardnum='" & Replace(cardn, "'", "''") & "' "
                        rs2.Open(sql, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
                        If rs2.RecordCount = 0 Then
                            TimerCnt += 1
                            ' New cards get sequential default names: the str31 text plus 1 for
                            ' the first insert in this run, 2 for the second, and so on.
                            cardname = rm.getstring("str31") & TimerCnt
                            sql = "insert into cardinfo ([cardnum],[cardname]) values ('" & Replace(cardn, "'", "''") & "','" & Replace(cardname, "'", "''") & "')"
                            conn.Execute(sql)
                        End If
                        ' Closing is required because rs2 is opened again on the next pass of the
                        ' loop.
                        rs2.Close()
                    Next
                    ' The grid is reloaded only when something was inserted. It waits through
                    ' TimeDelay(600) first, then scrolls to the last row and selects its fifth
                    ' cell.
                    If TimerCnt > 0 Then
                        tim = 600.0
                        TimeDelay(tim)
                        LoadSite()
                        DataGVBcolor()
                        DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.Rows.Count - 1
                        DataGridView1.Rows(DataGridView1.RowCount - 1).Selected = True
                        DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(4)
                    End If
                End If
            End If

            Timer1.Enabled = False
            Me.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Clears the log on the device through the port saved in usbport1.Tag, after the user
    ''' confirms. The form is disabled while Dellog runs.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        If (MessageBox.Show(rm.getstring("str32"), rm.getstring("str11"), MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.OK) Then
            Dim myPort As New IO.Ports.SerialPort
            Me.Enabled = False
            If Dellog(myPort, usbport1.Tag) = True Then
                MsgBox(rm.getstring("str33"), MsgBoxStyle.Information, rm.getstring("str11"))
            Else
                MessageBox.Show(rm.getstring("str34"), rm.getstring("str11"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Me.Enabled = True
        End If
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        ' Any error in this handler is skipped, and execution continues with the next statement.
        On Error Resume Next
        ' AddorXG = 2 opens FrmAddCard for the selected row. The add button sets 1 instead.
        AddorXG = 2
        DgvMyselrow = mySelRow

        Dim out As New FrmAddCard(Me)
        ' The dialog is filled from grid columns 1, 2 and 4. The card number box is then locked so
        ' it cannot be changed.
        out.TxtCardName.Text = DataGridView1.Rows(mySelRow).Cells(1).Value
        out.TxtCardNumber.Text = DataGridView1.Rows(mySelRow).Cells(2).Value
        out.txtboxMs.Text = DataGridView1.Rows(mySelRow).Cells(4).Value
        out.TxtCardNumber.Enabled = False
        out.Text = rm.getstring("str43")
        out.ShowDialog()


    End Sub

    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        AddorXG = 1

        Dim out As New FrmAddCard(Me) With {
            .Text = rm.getstring("str42")
        }
        out.ShowDialog()
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        ' The columns are cleared so that LoadSite rebuilds them from scratch.
        DataGridView1.Columns.Clear()
        LoadSite()
        DataGVBcolor()
    End Sub

    Private Sub tbtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnPrint.Click
        Dim frmrp As New FrmReport_Cardinfo(Me)
        frmrp.ShowDialog()
    End Sub

    ''' <summary>
    ''' The report form is refreshed and exported without ever being shown.
    ''' </summary>
    Private Sub ToolStripButton16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton16.Click
        Dim frmrp As New FrmReport_Cardinfo(Me)
        frmrp.RefreshReport()
        frmrp.exlExport()
    End Sub

    Private Sub ToolStripButton14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton14.Click
        ' Each delete or filter handler calls DataGVBcolor right after the grid contents change.
        delAllCard()
        DataGVBcolor()
    End Sub

    Private Sub ToolStripButton13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton13.Click
        delCard()
        DataGVBcolor()
    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        LoadSiteKongXian()
        DataGVBcolor()
    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        LoadSiteYiyong()
        DataGVBcolor()
    End Sub

    ''' <summary>
    ''' Detects the reader's port, records the progress in listStatus, and then downloads. V3
    ''' firmware uses downData_md_xt_V3. Other firmware uses the same log import as the menu
    ''' download above, with s counting the inserted cards.
    ''' </summary>
    Private Sub ToolStripButton17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton17.Click
        Dim myPort As String = ""
        Dim rs As New ADODB.RecordsetClass
        Dim sp1 As New System.IO.Ports.SerialPort
        Dim f As FrmDownData
        Dim f1, s As Integer
        Dim cardname As String

        Me.Enabled = False
        myPort = GetDevicePort(sp1)
        listStatus.Items.Clear()
        ' If no port is found, the failure is logged, an error is shown, and Windows Device
        ' Manager is opened before returning.
        If myPort = "" Then
            listStatus.Items.Add(rm.getstring("str69") & myPort)
            listStatus.Items.Add(rm.getstring("str71"))
            listStatus.Items.Add("- - - - - - - ")
            ' Selecting the last item keeps the newest status line in view.
            listStatus.SelectedIndex = listStatus.Items.Count - 1
            MessageBox.Show(rm.getstring("str27"), rm.getstring("str11"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Process.Start("devmgmt.msc")
            Me.Enabled = True
            Exit Sub
        End If

        usbport1.Tag = myPort
        usbport1.Text = Mid(myPort, 4)
        listStatus.Items.Add(rm.getstring("str69") & myPort)
        listStatus.Items.Add(rm.getstring("str72"))
        listStatus.Items.Add("- - - - - - - ")
        listStatus.SelectedIndex = listStatus.Items.Count - 1

        Timer1.Interval = 100
        Timer1.Enabled = True


        f = New FrmDownData()

        If firmware = "V3" Then
            ' The V3 path runs with Timer1 off. The other path switches it on again.
            Timer1.Enabled = False
            downData_md_xt_V3(myPort)
        Else
            Timer1.Enabled = True
            If Not downLogFromDevice(sp1, usbport1.Tag) = True Then
            Else
                s = 0
                Dim A As String = JLm(0)
                ' An empty log restores the form and stops the timer before returning. This means
                ' the final str64 status line is not added.
                If A = 0 Then
                    Timer1.Enabled = False
                    Me.Enabled = True
                    MessageBox.Show(rm.getstring("str29"), rm.getstring("str11"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                Else
                    For f1 = 1 To A
                        Dim D As Integer = f1 + 3
                        Dim B As String = Mid(JLm(D), 20)
                        If Len(B) <> 8 Or B = "00000000" Then
                            B = "Admin"
                        End If
                        ' This is the same two-table lookup as in the menu handler, built with the
                        ' same quote doubling.
                        Dim C As String = ((("select CardNum    from cardinfo where cardnum='" & Replace(B, "'", "''")) + "'  union select CardNum    from pmaninfo where cardnum='") + Replace(B, "'", "''")) + "' "
                        rs.Open(C, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
                        If rs.RecordCount = 0 Then
                            s += 1
                            cardname = rm.getstring("str31") & s
                            C = "insert into cardinfo ([cardnum],[cardname]) values ('" & Replace(B, "'", "''") & "','" & Replace(cardname, "'", "''") & "')"
                            conn.Execute(C)
                        End If
                        rs.Close()
                    Next
                    If s > 0 Then
                        Dim Ts As Double = 600.0
                        TimeDelay(Ts)
                        LoadSite()
                        DataGVBcolor()
                        DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.Rows.Count - 1
                        DataGridView1.Rows(DataGridView1.RowCount - 1).Selected = True
                        DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(4)
                    End If

                End If
            End If

        End If ' of v3
        ' Reached after the V3 download, after a failed log download, or after the import loop. It
        ' restores the form and logs str64.
        Timer1.Enabled = False
        Me.Enabled = True
        listStatus.Items.Add(rm.getstring("str64"))
    End Sub

    ''' <summary>
    ''' Reads card records from a V3 device on the given port.
    ''' </summary>
    Public Sub downData_md_xt_V3(ByVal port As String)

        Dim rCount As Long
        Dim cardno As String
        Dim completeCount As Long = 0

        ' The total record count and the device number are fetched before reading starts.
        rCount = RfCountV3
        cardno = GetDeviceNO(port)

        ' When CheckBox1 is checked, reading resumes from the count the device reports as already
        ' completed. Otherwise it starts at 0.
        If CheckBox1.Checked = True Then
            completeCount = GetCompletedCountV3(port)
        Else
            completeCount = 0
        End If


        ' A negative completed count makes ReadCRD get skipped and shows the str27 message
        ' instead.
        If completeCount >= 0 Then
            ReadCRD(completeCount, rCount, port, cardno)
        Else
            MessageBox.Show(rm.getstring("str27"), rm.getstring("str11"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub
End Class
