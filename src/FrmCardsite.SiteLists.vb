' Fills the form's card grid, DataGridView1, from the cardinfo table through OLE DB in three
' variants: every card, cards whose grid is above zero, and cards whose grid equals zero. Each
' method opens its own connection from constr and picks iif or CASE syntax from the MySql field.
' It then binds the result to the grid and applies the same column widths and read-only flags.
' Headers come from rm.getstring keys str16 to str22, while the grid layout depends on the fixed
' order of the six selected fields.
Imports System
Imports System.Data
Imports System.Drawing.Printing
Imports System.Windows
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Public Class FrmCardsite

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads all cards. The serial column counts rows whose cardid is not greater than the current
    ''' one, so cardids 3, 7 and 9 get 1, 2 and 3; equal cardids would share a number.
    ''' </summary>
    Sub LoadSite()
        Dim SQLStr As String = ""
        Dim SQLStr1 As String = ""
        Dim cmd As New System.Data.OleDb.OleDbCommand
        Dim da As New System.Data.OleDb.OleDbDataAdapter
        Dim ds As New DataSet
        Dim dc As New System.Data.OleDb.OleDbConnection(constr)
        dc.Open()
        Try
            ' Only the exact value "SQL" selects CASE syntax, and any other value takes the iif
            ' branch.
            If MySql = "SQL" Then
                ' The status column shows the str19 text when grid is above zero and the str20
                ' text when it is zero; a negative or null grid matches neither branch and gives
                ' NULL.
                SQLStr = "SELECT  (Select count(cardid) from cardinfo AS T2 where T2.cardid<= T1.cardid) as [" & rm.getstring("str16") & "],cardname as [" & rm.getstring("str17") & "],CardNum as [" & rm.getstring("str18") & "]," & "(CASE  WHEN grid>0 THEN '" & rm.getstring("str19") & "'  when grid=0 then '" & rm.getstring("str20") & "' END) [" & rm.getstring("str21") & "] ,cardaddms as [" & rm.getstring("str22") & "],cardid FROM cardinfo  as t1   order by cardID"

                ' Same query with fixed aliases sn, cname, cNum, yn and bz and literal status
                ' labels instead of looked-up ones; it is only written to TextBox1, not run here.
                SQLStr1 = "SELECT  (Select count(cardid) from cardinfo AS T2 where T2.cardid<= T1.cardid) as [sn],cardname as [cname],CardNum as [cNum],(CASE  WHEN grid>0 THEN '已用'  when grid=0 then '空闲' END) [yn] ,cardaddms as [bz],cardid FROM cardinfo  as t1    order by cardID"

            Else
                SQLStr = "SELECT (Select count(cardid) from cardinfo AS T2 where T2.cardid<= T1.cardid   ) as [" & rm.getstring("str16") & "], cardname as [" & rm.getstring("str17") & "] ,CardNum  as [" & rm.getstring("str18") & "],iif(grid>0,'" & rm.getstring("str19") & "'  ,iif(grid=0,'" & rm.getstring("str20") & "' ))  as [" & rm.getstring("str21") & "],cardaddms as [" & rm.getstring("str22") & "],cardid FROM cardinfo as t1   order by cardID"

                SQLStr1 = "SELECT (Select count(cardid) from cardinfo AS T2 where T2.cardid<= T1.cardid   ) as [sn], cardname as [cname] ,CardNum  as [CNum],iif(grid>0,'已用'  ,iif(grid=0,'空闲' ))  as [yn],cardaddms as [bz],cardid FROM cardinfo as t1  order by cardID"
            End If

            cmd.CommandText = SQLStr
            cmd.Connection = dc
            ' TextBox1 holds the fixed-alias query, whose column names stay the same whatever
            ' rm.getstring returns.
            TextBox1.Text = SQLStr1
            da = New System.Data.OleDb.OleDbDataAdapter(cmd)
            Dim dt As New DataTable
            ' The connection is already open, so Fill runs on it and leaves it open. The Finally
            ' block closes it even if Fill or the grid setup throws, and the exception still
            ' reaches the caller.
            da.Fill(dt)
            DataGridView1.DataSource = dt
            DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1.RowHeadersWidth = 20

            ' Columns are generated when DataSource is set, so these index-based settings must
            ' come after binding. They assume the select order: serial count, cardname, CardNum,
            ' status, cardaddms, cardid.
            DataGridView1.Columns(0).Width = 40
            DataGridView1.Columns(1).Width = 150
            DataGridView1.Columns(2).Width = 100
            DataGridView1.Columns(3).Width = 80
            DataGridView1.Columns(4).Width = 150
            DataGridView1.Columns(5).Visible = False
            DataGridView1.Columns(5).ReadOnly = True

            ' Status, number and serial columns are read-only, leaving only cardname and cardaddms
            ' editable; nothing in this method writes edits back.
            DataGridView1.Columns(3).ReadOnly = True


            DataGridView1.Columns(2).ReadOnly = True

            DataGridView1.Columns(0).ReadOnly = True

        Finally
            dc.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Loads only rows with Grid&gt;0. The same condition sits inside the counting subquery, so
    ''' serial numbers run without gaps over the filtered rows. With cardids 3 (grid 0), 7 (grid 2)
    ''' and 9 (grid 1), card 7 gets 1 and card 9 gets 2. No fixed-alias copy goes to TextBox1 here.
    ''' </summary>
    Sub LoadSiteYiyong()
        Dim cmd As New System.Data.OleDb.OleDbCommand
        Dim da As New System.Data.OleDb.OleDbDataAdapter
        Dim ds As New DataSet
        Dim dc As New System.Data.OleDb.OleDbConnection(constr)

        dc.Open()
        Try
            Dim SQLStr As String
            If MySql = "SQL" Then
                SQLStr = "SELECT  (Select count(cardid) from cardinfo AS T2 where T2.cardid<= T1.cardid  and Grid>0) as [" & rm.getstring("str16") & "],cardname as [" & rm.getstring("str17") & "],CardNum as [" & rm.getstring("str18") & "]," & "(CASE  WHEN grid>0 THEN '" & rm.getstring("str19") & "'  when grid=0 then '" & rm.getstring("str20") & "' END) [" & rm.getstring("str21") & "] ,cardaddms as [" & rm.getstring("str22") & "],cardid FROM cardinfo  as t1 where Grid>0   order by cardID"

            Else
                SQLStr = "SELECT (Select count(cardid) from cardinfo AS T2 where T2.cardid<= T1.cardid  and Grid>0 ) as [" & rm.getstring("str16") & "], cardname as [" & rm.getstring("str17") & "] ,CardNum  as [" & rm.getstring("str18") & "],iif(grid>0,'" & rm.getstring("str19") & "'  ,iif(grid=0,'" & rm.getstring("str20") & "' ))  as [" & rm.getstring("str21") & "],cardaddms as [" & rm.getstring("str22") & "],cardid FROM cardinfo as t1 where Grid>0  order by cardID"

            End If

            cmd.CommandText = SQLStr
            cmd.Connection = dc
            da = New System.Data.OleDb.OleDbDataAdapter(cmd)
            Dim dt As New DataTable
            da.Fill(dt)
            DataGridView1.DataSource = dt
            DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1.RowHeadersWidth = 20

            DataGridView1.Columns(0).Width = 40
            DataGridView1.Columns(1).Width = 150
            DataGridView1.Columns(2).Width = 100
            DataGridView1.Columns(3).Width = 80
            DataGridView1.Columns(4).Width = 150
            DataGridView1.Columns(5).Visible = False
            DataGridView1.Columns(5).ReadOnly = True

            DataGridView1.Columns(3).ReadOnly = True


            DataGridView1.Columns(2).ReadOnly = True

            DataGridView1.Columns(0).ReadOnly = True

        Finally
            dc.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of LoadSiteYiyong for rows with Grid=0, so the status column holds the str20 text.
    ''' With cardids 3 (grid 0), 7 (grid 2) and 9 (grid 0), card 3 gets 1 and card 9 gets 2.
    ''' </summary>
    Sub LoadSiteKongXian()
        Dim cmd As New System.Data.OleDb.OleDbCommand
        Dim da As New System.Data.OleDb.OleDbDataAdapter
        Dim ds As New DataSet
        Dim dc As New System.Data.OleDb.OleDbConnection(constr)

        dc.Open()
        Try
            Dim SQLStr As String
            If MySql = "SQL" Then
                ' Dropping Grid=0 from the subquery would number the rows against all cards,
                ' giving 1 and 3 in the example above instead of 1 and 2.
                SQLStr = "SELECT  (Select count(cardid) from cardinfo AS T2 where T2.cardid<= T1.cardid  and Grid=0) as [" & rm.getstring("str16") & "],cardname as [" & rm.getstring("str17") & "],CardNum as [" & rm.getstring("str18") & "]," & "(CASE  WHEN grid>0 THEN '" & rm.getstring("str19") & "'  when grid=0 then '" & rm.getstring("str20") & "' END) [" & rm.getstring("str21") & "] ,cardaddms as [" & rm.getstring("str22") & "],cardid FROM cardinfo  as t1 where Grid=0   order by cardID"

            Else
                SQLStr = "SELECT (Select count(cardid) from cardinfo AS T2 where T2.cardid<= T1.cardid  and Grid=0 ) as [" & rm.getstring("str16") & "], cardname as [" & rm.getstring("str17") & "] ,CardNum  as [" & rm.getstring("str18") & "],iif(grid>0,'" & rm.getstring("str19") & "'  ,iif(grid=0,'" & rm.getstring("str20") & "' ))  as [" & rm.getstring("str21") & "],cardaddms as [" & rm.getstring("str22") & "],cardid FROM cardinfo as t1 where Grid=0  order by cardID"

            End If

            cmd.CommandText = SQLStr
            cmd.Connection = dc
            da = New System.Data.OleDb.OleDbDataAdapter(cmd)
            Dim dt As New DataTable
            da.Fill(dt)
            DataGridView1.DataSource = dt
            DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1.RowHeadersWidth = 20

            DataGridView1.Columns(0).Width = 40
            DataGridView1.Columns(1).Width = 150
            DataGridView1.Columns(2).Width = 100
            DataGridView1.Columns(3).Width = 80
            DataGridView1.Columns(4).Width = 150
            DataGridView1.Columns(5).Visible = False
            DataGridView1.Columns(5).ReadOnly = True

            DataGridView1.Columns(3).ReadOnly = True


            DataGridView1.Columns(2).ReadOnly = True

            DataGridView1.Columns(0).ReadOnly = True

        Finally
            dc.Close()
        End Try
    End Sub


End Class
