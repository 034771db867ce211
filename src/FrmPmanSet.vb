Imports ADODB
''' <summary>
''' 人员钮管理: staff buttons (table pmaninfo, CardType 2).
''' </summary>
Public Class FrmPmanSet
    Dim rm

    Public Sub New()
        rm = New Resources.ResourceManager("quadano.FrmPmanset", System.Reflection.Assembly.GetExecutingAssembly())
        InitializeComponent()
    End Sub
End Class
