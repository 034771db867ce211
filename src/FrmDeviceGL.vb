Imports ADODB
''' <summary>
''' 巡更棒管理: wands (table MachineInfo).
''' </summary>
Public Class FrmDeviceGL
End Class
