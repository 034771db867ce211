Imports ADODB
''' <summary>
''' 巡更棒管理: the wands, table MachineInfo. MachineNumber is the number a wand reports, the name
''' is what downloads and queries show, and Grid is the route whose buttons the wand reads.
''' </summary>
Public Class FrmDeviceGL
    ''' <summary>
    ''' Manages the wand list. On load the form is centred, the route list and the wand grid are
    ''' filled, and the editing group is enabled according to myMachConnect. Choosing a grid row
    ''' copies that wand's name, number and route into the edit controls and stores the row in
    ''' mySelRow, which the edit and delete buttons then act on. Add and edit first pass InputOK,
    ''' then write through RunSql, rebuild the grid and reselect the wand by its number.
    ''' </summary>
    Dim mySelRow As Integer

    Private Sub FrmDeviceGL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form is centred on the screen. With a 1080-pixel screen and a 400-pixel form, Top is
        ' 340.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.Icon = FrmMain.Icon
        LoadRoute()
        LoadMachine()
        GroupBox1.Enabled = myMachConnect
    End Sub

    ''' <summary>Fills CmbRoute with the routes; each item's value is the RouteId.</summary>
    Sub LoadRoute()
        Dim rs As New ADODB.Recordset
        CmbRoute.Items.Clear()
        ' The two 1s are adOpenKeyset and adLockReadOnly.
        rs.Open("select RouteId,RouteName from Route order by RouteId", conn, 1, 1)
        Do While Not rs.EOF
            CmbRoute.Items.Add(New ConnDB.item(rs.Fields("RouteId").Value, rs.Fields("RouteName").Value))
            rs.MoveNext()
        Loop
        rs.Close()
        ' If there are no routes, nothing is selected, and InputOK then rejects every add or edit.
        If CmbRoute.Items.Count > 0 Then CmbRoute.SelectedIndex = 0
    End Sub

    ''' <summary>Lists the wands in id order: number, name, number, route, then the hidden id and Grid.</summary>
    Sub LoadMachine()
        Dim rs As New ADODB.Recordset
        ' The columns are rebuilt on every call. The hidden columns 4 (Id) and 5 (Grid) are read
        ' by the edit, delete and selection handlers, so their positions must not move.
        DataGridView1.Columns.Clear()
        DataGridView1.Columns.Add("sn", "序号")
        DataGridView1.Columns.Add("MachineName", "巡更棒名称")
        DataGridView1.Columns.Add("MachineNumber", "巡更棒号")
        DataGridView1.Columns.Add("RouteName", "所属线路")
        DataGridView1.Columns.Add("Id", "")
        DataGridView1.Columns.Add("Grid", "")
        DataGridView1.Columns(0).Width = 50
        DataGridView1.Columns(1).Width = 140
        DataGridView1.Columns(2).Width = 100
        DataGridView1.Columns(3).Width = 120
        DataGridView1.Columns(4).Visible = False
        DataGridView1.Columns(5).Visible = False
        DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.RowHeadersWidth = 20
        ' The left join keeps wands whose Grid has no matching route, showing them with an empty
        ' route name.
        rs.Open("select MachineInfo.Id,MachineName,MachineNumber,Grid,RouteName from MachineInfo left join Route on MachineInfo.Grid=Route.RouteId order by MachineInfo.Id", conn, 1, 1)
        ' The serial number counts rows in display order and is independent of Id.
        Dim i As Integer = 0
        Do While Not rs.EOF
            i += 1
            DataGridView1.Rows.Add(i, rs.Fields("MachineName").Value, rs.Fields("MachineNumber").Value, rs.Fields("RouteName").Value, rs.Fields("Id").Value, rs.Fields("Grid").Value)
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    ''' <summary>
    ''' True when name, a whole number and a route are given and no other wand (id other than
    ''' exceptId) has that number; a download finds a wand by its number alone.
    ''' </summary>
    Private Function InputOK(ByVal exceptId As Integer) As Boolean
        Dim num As String = Trim(TxtMachineNumber.Text)
        If Trim(TxtMachineName.Text) = "" Or num = "" Or CmbRoute.SelectedItem Is Nothing Then
            MsgBox("请输入巡更棒名称、巡更棒号并选择线路！", 48, "提示")
            Return False
        End If
        ' Allowing at most nine digits keeps CInt in range: 999999999 is below the Integer limit
        ' of 2147483647.
        If Not System.Text.RegularExpressions.Regex.IsMatch(num, "^[0-9]{1,9}$") Then
            MsgBox("巡更棒号只能是数字！", 48, "提示")
            Return False
        End If
        Dim rs As New ADODB.Recordset
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = conn
        cmd.CommandText = "select Id from MachineInfo where MachineNumber=? and Id<>?"
        ' The number is compared as an integer, so "007" and "7" count as the same wand.
        cmd.Parameters.Append(cmd.CreateParameter("n", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 4, CInt(num)))
        cmd.Parameters.Append(cmd.CreateParameter("i", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 4, exceptId))
        ' A keyset cursor makes RecordCount accurate, so it can be used as the duplicate test.
        rs.Open(cmd, , CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        Dim used As Boolean = rs.RecordCount > 0
        rs.Close()
        If used Then
            MsgBox(num & " 巡更棒号已存在，不能重复！", 48, "提示")
            Return False
        End If
        Return True
    End Function

    Private Sub SelectMachine(ByVal num As Integer)
        ' If several rows match, the last one wins. If none match, the current selection stays as
        ' it was.
        For Each r As DataGridViewRow In DataGridView1.Rows
            If r.Cells(2).Value = num Then
                ' Setting CurrentCell raises SelectionChanged, which refills the edit controls
                ' from this row.
                DataGridView1.CurrentCell = r.Cells(1)
                mySelRow = r.Index
            End If
        Next
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' -1 is passed as exceptId so that every existing wand counts as a possible duplicate.
        If Not InputOK(-1) Then Exit Sub
        Dim num As Integer = CInt(Trim(TxtMachineNumber.Text))
        RunSql("insert into MachineInfo (MachineName,MachineNumber,Grid) values (?,?,?)", Trim(TxtMachineName.Text), num, CInt(CmbRoute.SelectedItem.value))
        LoadMachine()
        SelectMachine(num)
    End Sub

    Private Sub btnXG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXG.Click
        If DataGridView1.Rows.Count = 0 Then Exit Sub
        ' The Id is read before validation so the wand being edited may keep its own number.
        Dim id As Integer = CInt(DataGridView1.Rows(mySelRow).Cells(4).Value)
        If Not InputOK(id) Then Exit Sub
        Dim num As Integer = CInt(Trim(TxtMachineNumber.Text))
        RunSql("update MachineInfo set MachineName=?,MachineNumber=?,Grid=? where Id=?", Trim(TxtMachineName.Text), num, CInt(CmbRoute.SelectedItem.value), id)
        LoadMachine()
        SelectMachine(num)
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        If DataGridView1.Rows.Count = 0 Then Exit Sub
        ' 65 is OK/Cancel with the information icon.
        If MsgBox("确定要删除巡更棒 " & DataGridView1.Rows(mySelRow).Cells(1).Value & " 吗？", 65, "提示") = MsgBoxResult.Cancel Then Exit Sub
        RunSql("delete from MachineInfo where Id=?", CInt(DataGridView1.Rows(mySelRow).Cells(4).Value))
        LoadMachine()
    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        ' CurrentCell is Nothing while LoadMachine has cleared the grid, and this handler can run
        ' during that time.
        If DataGridView1.CurrentCell Is Nothing Then Exit Sub
        mySelRow = DataGridView1.CurrentCell.RowIndex
        TxtMachineName.Text = "" & DataGridView1.Rows(mySelRow).Cells(1).Value
        TxtMachineNumber.Text = "" & DataGridView1.Rows(mySelRow).Cells(2).Value
        For Each it As ConnDB.item In CmbRoute.Items
            ' Grid is compared as text with each route value. If no route matches, the combo keeps
            ' its previous choice.
            If it.value = "" & DataGridView1.Rows(mySelRow).Cells(5).Value Then CmbRoute.SelectedItem = it
        Next
    End Sub
End Class
