<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmReport_check_address
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ReportDataSource4 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Me.mytable_PaddressBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.MydataDataSet_pmaninfo = New quadano.MydataDataSet_pmaninfo()
        Me.ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        CType(Me.mytable_PaddressBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MydataDataSet_pmaninfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mytable_PaddressBindingSource
        '
        Me.mytable_PaddressBindingSource.DataMember = "mytable_Paddress"
        Me.mytable_PaddressBindingSource.DataSource = Me.MydataDataSet_pmaninfo
        '
        'MydataDataSet_pmaninfo
        '
        Me.MydataDataSet_pmaninfo.DataSetName = "MydataDataSet_pmaninfo"
        Me.MydataDataSet_pmaninfo.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ReportViewer1
        '
        Me.ReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        ReportDataSource4.Name = "DataSet_check_address"
        ReportDataSource4.Value = Me.mytable_PaddressBindingSource
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource4)
        Me.ReportViewer1.LocalReport.ReportEmbeddedResource = "quadano.Rpt_Check_Address.rdlc"
        Me.ReportViewer1.Location = New System.Drawing.Point(0, 0)
        Me.ReportViewer1.Name = "ReportViewer1"
        Me.ReportViewer1.Size = New System.Drawing.Size(677, 409)
        Me.ReportViewer1.TabIndex = 0
        '
        'FrmReport_check_address
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(677, 409)
        Me.Controls.Add(Me.ReportViewer1)
        Me.Name = "FrmReport_check_address"
        Me.Text = "FrmReport_check_address"
        CType(Me.mytable_PaddressBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MydataDataSet_pmaninfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ReportViewer1 As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents mytable_PaddressBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents MydataDataSet_pmaninfo As quadano.MydataDataSet_pmaninfo
End Class
