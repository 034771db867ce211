''' <summary>
''' Takes a wand number and a name and writes them to MachineInfo through the shared connection. The
''' dialog only ends with OK once both fields pass the checks below. A rejected entry leaves the
''' dialog open for correction.
''' </summary>
Public Class FrmMachineAdd

    ''' <summary>
    ''' Saves the wand (number and name) into MachineInfo and closes; callers look the number up
    ''' again afterwards. A number already there is not added twice.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' IsNumeric on its own already rejects blank text. It also accepts values such as "1.5",
        ' which CLng rounds, so that wand is stored as number 2.
        If Trim(TxtMachineNumber.Text) = "" Or Not IsNumeric(TxtMachineNumber.Text) Then
            MsgBox("巡检器编号必须是数字", MsgBoxStyle.Exclamation, "提示")
            Exit Sub
        End If
        If Trim(TxtMachineName.Text) = "" Then
            MsgBox("请输入巡检器名称", MsgBoxStyle.Exclamation, "提示")
            Exit Sub
        End If
        Dim cmd As New ADODB.Command
        Dim rs As New ADODB.Recordset
        cmd.ActiveConnection = conn
        cmd.CommandText = "select id from MachineInfo where MachineNumber = ?"
        cmd.Parameters.Append(cmd.CreateParameter("MachineNumber", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 4, CLng(TxtMachineNumber.Text)))
        ' A keyset cursor makes RecordCount return the real row count. A forward-only cursor would
        ' report -1, and the existence check below would then fail.
        rs.Open(cmd, Type.Missing, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        Dim exists As Boolean = rs.RecordCount > 0
        rs.Close()
        If Not exists Then
            cmd = New ADODB.Command
            cmd.ActiveConnection = conn
            cmd.CommandText = "insert into MachineInfo (MachineName, MachineNumber, Grid) values (?, ?, 0)"
            cmd.Parameters.Append(cmd.CreateParameter("MachineName", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 20, Trim(TxtMachineName.Text)))
            cmd.Parameters.Append(cmd.CreateParameter("MachineNumber", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 4, CLng(TxtMachineNumber.Text)))
            cmd.Execute()
        End If
        ' OK is returned both after an insert and when the number already existed, so the caller
        ' cannot tell the two cases apart.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
