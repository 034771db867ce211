' Closes the main window: shuts each MDI child, backs up the database once enough days have passed
' since the configured backup time, then disposes the form and ends the program.
Option Strict Off
Option Explicit On
Imports System.Xml


Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form
Private Sub tsBtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnClose.Click
Dim myerror As String
Dim dtmCloseTime As Long
Dim BackupDay As String
Dim Backuptime As String
Dim child As Form
For Each child In Me.MdiChildren
child.Close()
Next


On Error Resume Next
BackupDay = "" : myerror = "" : Backuptime = ""
    On Error Resume Next
    BackupDay = quadano.ConnDB.GetConfigInfo("system", "BackupDay", myerror, "myconfig.xml")
    Backuptime = quadano.ConnDB.GetConfigInfo("system", "Backuptime", myerror, "myconfig.xml")
' If Backuptime cannot convert to a date, the error is skipped and dtmCloseTime stays 0.
dtmCloseTime = DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(Backuptime), Now)
' For example, BackupDay "7" with Backuptime eight days ago gives 8 >= 7, so backupDB runs.
If IsNumeric(BackupDay) AndAlso dtmCloseTime >= CLng(BackupDay) Then
    backupDB()
End If
Call Dispose(True)
Me.Close()
End
End Sub
End Class
