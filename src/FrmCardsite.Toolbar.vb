' Loads cardinfo rows into DataGridView1 through OleDb, either for the selected route node or for
' a search term. It also imports unknown addresses from ReadRecord as new cardinfo rows through
' ADODB and opens the add, edit, report and export forms. Each grid loader builds two parallel
' queries: one with rm resource headers that feeds the grid, and one with fixed short aliases that
' is only written to TextBox1. The query dialect depends on MySql: "SQL" gets CASE, and any other
' value gets iif. After a row is added through InsertCardInfo, the handlers wait with
' TimeDelay(600), reload with LoadSite, recolor with DataGVBcolor, and select the last grid row.
Imports System.Data.OleDb

Partial Public Class FrmCardsite
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Search text read by ToolStripButton2; the filter uses the untrimmed text.
    ''' </summary>
    Public WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    ''' <summary>
    ''' Receives the fixed-alias copy of the last grid query built by loadRouteAdd or
    ''' ToolStripButton2; that copy is never executed.
    ''' </summary>
    Public WithEvents TextBox1 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Fills the grid with cardinfo rows whose grid value matches the ToolTipText of the selected
    ''' route node; an empty ToolTipText lists every row.
    ''' </summary>
    Public Sub loadRouteAdd()
        ' An empty tree leaves the grid untouched.
        If TreeViewRoute.Nodes.Count = 0 Then Exit Sub
        Dim conn1 As OleDbConnection = Nothing 'conn连接oleDb源，数据串
        Try
            Dim mySqlRout As DataTable 'dt用于接收dataGridView1的数据源，实体化一个表
            Dim adp As OleDbDataAdapter 'adp用于接收选择的sql命令串行
            Dim cmd As OleDbCommand 'Command对象，用来选择数据库执行sql命令用的
            Dim ds As DataSet 'ds用来存放数据
            Dim strss, strSqlDb As String
            Dim tssql As String
            Dim xian As String 'o线   
            strss = TreeViewRoute.SelectedNode.ToolTipText
            xian = TreeViewRoute.SelectedNode.Text
            If strss = "" Then
                tssql = ""
            Else
                ' The ToolTipText is pasted in verbatim, so "3" gives "where grid =3".
                tssql = "where grid =" & strss & ""
            End If
            cmd = New OleDbCommand
            adp = New OleDbDataAdapter
            ds = New DataSet
            conn1 = New OleDbConnection(constr)
            conn1.Open()
            Dim strtxb As String = ""
            If MySql = "SQL" Then
                ' The first column is a correlated count of cardids not above the row's own
                ' cardid, so cardids 5, 9 and 12 number as 1, 2 and 3 regardless of gaps. The
                ' status column maps grid>0 and grid=0 to two resource labels; any other grid
                ' value, including null, matches no WHEN and yields null.
                strSqlDb = "SELECT  (Select count(cardid) from cardinfo AS T2 where T2.cardid<= T1.cardid) as [" & rm.getstring("str16") & "]," _
                 & "cardname as [" & rm.getstring("str17") & "],CardNum as [" & rm.getstring("str18") & "],(CASE  WHEN grid>0 THEN '" & rm.getstring("str19") & "' " _
                        & " when grid=0 then '" & rm.getstring("str20") & "' END) [" & rm.getstring("str21") & "] ,cardaddms as [" & rm.getstring("str22") & "],cardid FROM cardinfo  as t1 " _
                        & "  " & tssql & " order by cardID"
                ' Same query with the aliases sn, cname, cNum, yn and bz and literal status
                ' labels, kept for display in TextBox1.
                strtxb = " SELECT  (Select count(cardid) from cardinfo AS T2 where T2.cardid<= T1.cardid) as [sn]," _
                                 & "cardname as [cname],CardNum as [cNum],(CASE  WHEN grid>0 THEN '已用' " _
                                 & " when grid=0 then '空闲' END) [yn] ,cardaddms as [bz],cardid FROM cardinfo  as t1   " _
                                 & " " & tssql & "  order by cardID"
            Else
                ' Jet/Access form of the same query; the inner iif has no false branch, so a
                ' negative or null grid gives a null status.
                strSqlDb = "SELECT (Select count(cardid) from cardinfo AS T2 where T2.cardid<= T1.cardid   ) as [" _
                 & rm.getstring("str16") & "], cardname as [" & rm.getstring("str17") & "] ,CardNum  as [" & rm.getstring("str18") & "]," _
                 & "iif(grid>0,'" & rm.getstring("str19") & "'  ,iif(grid=0,'" & rm.getstring("str20") & "' ))  as [" & rm.getstring("str21") & "],cardaddms as [" & rm.getstring("str22") & "],cardid " _
          & "FROM cardinfo as t1 " & tssql & " order by cardID"

                strtxb = "SELECT (Select count(cardid) from cardinfo AS T2 where T2.cardid<= T1.cardid   ) as [sn], cardname as [cname] ,CardNum  as [CNum]," & _
                                         "iif(grid>0,'已用'  ,iif(grid=0,'空闲' ))  as [yn],cardaddms as [bz],cardid " & _
                       "FROM cardinfo as t1   " & tssql & "  order by cardID"

            End If

            TextBox1.Text = strtxb
            cmd.CommandText = strSqlDb
            cmd.Connection = conn1
            adp = New OleDbDataAdapter(cmd)
            mySqlRout = New DataTable
            adp.Fill(mySqlRout) '所有的数据存储到dt表中
            DataGridView1.DataSource = mySqlRout ' 设置dataGriview的数据源为dt表中的数据
            DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1.RowHeadersWidth = 20
            ' The widths are set by index and follow the select order: serial, name, number,
            ' status, remark, cardid.
            DataGridView1.Columns.Item(0).Width = 40
            DataGridView1.Columns.Item(1).Width = 150
            DataGridView1.Columns.Item(2).Width = 100
            DataGridView1.Columns.Item(3).Width = 80
            DataGridView1.Columns.Item(4).Width = 150
            ' cardid stays in the table but is hidden, so each row keeps its key.
            DataGridView1.Columns.Item(5).Visible = False
            DataGridView1.Columns.Item(5).ReadOnly = True
            ' Columns 0, 2, 3 and 5 are made read-only; only name (1) and remark (4) stay
            ' editable.
            DataGridView1.Columns.Item(3).ReadOnly = True
            DataGridView1.Columns.Item(2).ReadOnly = True
            DataGridView1.Columns.Item(0).ReadOnly = True
            conn1.Close()
            mySqlRout = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Closes the connection when an exception skipped the Close above; calling Close on an
            ' already closed OleDbConnection does nothing.
            If conn1 IsNot Nothing Then conn1.Close()
        End Try
    End Sub

    '同步读写记录为地点
    Private Sub ToolStripButton1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Counts inserted addresses and numbers their generated names.
        Dim Addcount As Integer
        Dim valuen As String

        ' rs is reused for every lookup, so it must be closed at the end of each pass before it is
        ' reopened.
        Dim rs, rsXm As New ADODB.RecordsetClass
        Dim sqlStr As String = "select Xaddress from ReadRecord order by id"
        ' A keyset cursor gives RecordCount up front, and the loop runs on that count while
        ' MoveNext advances the row.
        rsXm.Open(sqlStr, conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        If rsXm.RecordCount > 0 Then
            Dim i As Integer
            For i = 0 To rsXm.RecordCount - 1
                ' Shows 1-based progress.
                Label1.Text = i + 1
                valuen = rsXm.Fields("Xaddress").Value
                ' Any address whose length is not 12, including "00000000", is stored as "Admin".
                If Len(valuen) <> 12 Or valuen = "00000000" Then valuen = "Admin"
                ' The address counts as known if it is in cardinfo or pmaninfo; single quotes are
                ' doubled before splicing.
                sqlStr = "select CardNum    from cardinfo where cardnum='" & Replace(valuen, "'", "''") & "'  union select CardNum    from pmaninfo where cardnum='" & Replace(valuen, "'", "''") & "' "
                rs.Open(sqlStr, conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly) '判断存在
                If rs.RecordCount = 0 Then
                    Addcount += 1
                    ' The third new address, for example, is named str30 & "3" & str31.
                    Dim strName As String = rm.getstring("str30") & Addcount & rm.getstring("str31")
                    InsertCardInfo(valuen, strName) '写入
                End If
                rs.Close()
                rsXm.MoveNext()
            Next
            rsXm.Close()
            ' The grid is reloaded and re-selected only when at least one row was inserted.
            If Addcount > 0 Then
                TimeDelay(600)
                LoadSite()
                DataGVBcolor()
                ' Scrolls to the last row, selects it and puts the current cell on its remark
                ' column (index 4).
                DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.Rows.Count - 1
                DataGridView1.Rows(DataGridView1.RowCount - 1).Selected = True
                DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(4)
            End If
        Else
            ' An empty ReadRecord only closes the recordset.
            rsXm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Copies the number (cell 2) and name (cell 1) of row mySelRow into a new cardinfo row, then
    ''' rebuilds the grid and selects its last row.
    ''' </summary>
    Private Sub 点击添加为公共地点钮ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sqlStr As String
        With DataGridView1
            ' A row with an empty number adds nothing.
            If .Rows(mySelRow).Cells(2).Value = "" Then Exit Sub
            ' Prefixing "" turns a Nothing cell into an empty string before the call.
            InsertCardInfo("" & .Rows(mySelRow).Cells(2).Value, "" & .Rows(mySelRow).Cells(1).Value)
            TimeDelay(600)
            ' The columns are cleared so that LoadSite builds them again.
            DataGridView1.Columns.Clear()
            LoadSite()
            DataGVBcolor()
            DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.Rows.Count - 1
            DataGridView1.Rows(DataGridView1.RowCount - 1).Selected = True
            DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(4)
        End With
    End Sub

    '搜索地点  1
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' Lists cardinfo rows whose number or name contains the search text, with the same columns
        ' and layout as loadRouteAdd.
        Dim d, strSql, strSqlDb, strtxb As String
        Dim mySqlRout As DataTable
        Dim adp As OleDbDataAdapter
        Dim cmd As OleDbCommand
        Dim conn1 As OleDbConnection
        Dim ds As DataSet
        Dim rs As ADODB.Recordset
        d = Trim(ToolStripTextBox1.Text)
        ' Whitespace-only input exits, and the grid keeps its rows.
        If d = "" Then Exit Sub
        rs = New ADODB.RecordsetClass
        If Trim(ToolStripTextBox1.Text) = "" Then
            strSql = ""
        Else
            ' "A1" gives "where CardNum like '%A1%' or CardName like '%A1%'", with vbTab serving
            ' as the separator before "or".
            strSql = "where CardNum like '%" & Replace(ToolStripTextBox1.Text, "'", "''") & "%'" & vbTab & "or CardName   like '%" & Replace(ToolStripTextBox1.Text, "'", "''") & "%'"
        End If
        cmd = New OleDbCommand
        adp = New OleDbDataAdapter
        ds = New DataSet
        conn1 = New OleDbConnection(constr)
        conn1.Open()
        If MySql = "SQL" Then
            strSqlDb = "SELECT  (Select count(cardid) from cardinfo AS T2 where T2.cardid<= T1.cardid) as [" & rm.getstring("str16") & "]," _
                               & "cardname as [" & rm.getstring("str17") & "],CardNum as [" & rm.getstring("str18") & "],(CASE  WHEN grid>0 THEN '" & rm.getstring("str19") & "' " _
                                    & " when grid=0 then '" & rm.getstring("str20") & "' END) [" & rm.getstring("str21") & "] ,cardaddms as [" & rm.getstring("str22") & "],cardid " _
                                  & "FROM cardinfo  as t1  " & strSql & "  order by cardID"
            strtxb = " SELECT  (Select count(cardid) from cardinfo AS T2 where T2.cardid<= T1.cardid) as [sn]," _
                             & "cardname as [cname],CardNum as [cNum],(CASE  WHEN grid>0 THEN '已用' " _
                             & " when grid=0 then '空闲' END) [yn] ,cardaddms as [bz],cardid FROM cardinfo  as t1   " _
                             & " " & strSql & "  order by cardID"
        Else
            strSqlDb = "SELECT (Select count(cardid) from cardinfo AS T2 where T2.cardid<= T1.cardid   ) as [" _
                           & rm.getstring("str16") & "], cardname as [" & rm.getstring("str17") & "] ,CardNum  as [" & rm.getstring("str18") & "]," _
                           & "iif(grid>0,'" & rm.getstring("str19") & "'  ,iif(grid=0,'" & rm.getstring("str20") & "' ))  as [" & rm.getstring("str21") & "],cardaddms as [" & rm.getstring("str22") & "],cardid " _
                            & "FROM cardinfo as t1 " & strSql & "  order by cardID"
            strtxb = "SELECT (Select count(cardid) from cardinfo AS T2 where T2.cardid<= T1.cardid   ) as [sn], cardname as [cname] ,CardNum  as [CNum]," & _
                     "iif(grid>0,'已用'  ,iif(grid=0,'空闲' ))  as [yn],cardaddms as [bz],cardid " & _
                     "FROM cardinfo as t1   " & strSql & "  order by cardID"
        End If
        cmd.CommandText = strSqlDb
        cmd.Connection = conn1
        TextBox1.Text = strtxb
        adp = New OleDbDataAdapter(cmd)
        mySqlRout = New DataTable
        adp.Fill(mySqlRout)
        DataGridView1.DataSource = mySqlRout
        DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.RowHeadersWidth = 20
        ' Same widths and read-only columns as loadRouteAdd, so both views look the same.
        DataGridView1.Columns.Item(0).Width = 40
        DataGridView1.Columns.Item(1).Width = 150
        DataGridView1.Columns.Item(2).Width = 100
        DataGridView1.Columns.Item(3).Width = 80
        DataGridView1.Columns.Item(4).Width = 150
        DataGridView1.Columns.Item(5).Visible = False
        DataGridView1.Columns.Item(5).ReadOnly = True
        DataGridView1.Columns.Item(3).ReadOnly = True
        DataGridView1.Columns.Item(2).ReadOnly = True
        DataGridView1.Columns.Item(0).ReadOnly = True
        conn1.Close()

    End Sub

    ''' <summary>
    ''' Builds the report form without showing it, refreshes it, then exports.
    ''' </summary>
    Private Sub ToolStripButton3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Dim bb As New FrmReport_Cardinfo(Me)
        bb.RefreshReport()
        bb.exlExport()
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' The shared flag AddorXG is 1 here and 2 in the edit handler; it is set before FrmAddCard
        ' is created.
        AddorXG = 1
        Dim ff As New FrmAddCard(Me)
        ff.Text = rm.getstring("str42")
        ff.ShowDialog()
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' Any failure, such as having no row at mySelRow, is skipped, and the dialog opens with
        ' whatever fields were filled.
        On Error Resume Next
        AddorXG = 2
        ' Keeps the selected row index in DgvMyselrow for use while the dialog is open.
        DgvMyselrow = mySelRow
        Dim ff As New FrmAddCard(Me)
        ff.TxtCardName.Text = DataGridView1.Rows(mySelRow).Cells(1).Value
        ff.TxtCardNumber.Text = DataGridView1.Rows(mySelRow).Cells(2).Value
        ff.txtboxMs.Text = DataGridView1.Rows(mySelRow).Cells(4).Value
        ' The card number is locked, so an edit can change only the name and the remark.
        ff.TxtCardNumber.Enabled = False
        ff.Text = rm.getstring("str43")
        ff.ShowDialog()
    End Sub

    '报表预览
    Private Sub ToolStripButton6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        Dim bb As New FrmReport_Cardinfo(Me)
        ' Opens the report as a modal preview.
        bb.ShowDialog()
    End Sub
    '恢复已删除的地点
    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        ' A grid with no columns has no rows to read, so the handler returns before indexing.
        If DataGridView1.Columns.Count = 0 Then Exit Sub
        With DataGridView1
            If .Rows(mySelRow).Cells(2).Value = "" Then Return
            ' Re-adds the selected row's number and name as a new cardinfo row, then reloads the
            ' grid as the menu handler does.
            InsertCardInfo("" & .Rows(mySelRow).Cells(2).Value, "" & .Rows(mySelRow).Cells(1).Value)
            TimeDelay(600)
            DataGridView1.Columns.Clear()
            LoadSite()
            DataGVBcolor()
            DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.Rows.Count - 1
            DataGridView1.Rows(DataGridView1.RowCount - 1).Selected = True
            DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(4)
        End With
    End Sub

    ''' <summary>
    ''' Inserts one cardinfo row on the shared ADODB connection conn; the ? placeholders bind by
    ''' position, in the order the parameters are appended.
    ''' </summary>
    Private Sub InsertCardInfo(ByVal cardNum As String, ByVal cardName As String)
        ' A Nothing argument becomes "" so that Length below can be read.
        If cardNum Is Nothing Then cardNum = ""
        If cardName Is Nothing Then cardName = ""
        Dim cmdIns As New ADODB.Command
        cmdIns.ActiveConnection = conn
        cmdIns.CommandText = "insert into cardinfo ([cardnum],[cardname]) values (?,?)"
        ' The declared size is the text length but at least 1: "" gets size 1, and "A12" gets 3.
        cmdIns.Parameters.Append(cmdIns.CreateParameter("cardnum", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, cardNum.Length), cardNum))
        cmdIns.Parameters.Append(cmdIns.CreateParameter("cardname", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, cardName.Length), cardName))
        cmdIns.Execute()
    End Sub

End Class
