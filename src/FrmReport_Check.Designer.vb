<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmReport_Check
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
        Dim ReportDataSource1 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Me.ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.MydataDataSet_pmaninfo = New quadano.MydataDataSet_pmaninfo()
        Me.mytable_checkBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.MydataDataSet_pmaninfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mytable_checkBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ReportViewer1
        '
        Me.ReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        ReportDataSource1.Name = "DataSet_check"
        ReportDataSource1.Value = Me.mytable_checkBindingSource
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource1)
        Me.ReportViewer1.LocalReport.ReportEmbeddedResource = "quadano.Rpt_check_records.rdlc"
        Me.ReportViewer1.Location = New System.Drawing.Point(0, 0)
        Me.ReportViewer1.Name = "ReportViewer1"
        Me.ReportViewer1.Size = New System.Drawing.Size(703, 331)
        Me.ReportViewer1.TabIndex = 0
        '
        'MydataDataSet_pmaninfo
        '
        Me.MydataDataSet_pmaninfo.DataSetName = "MydataDataSet_pmaninfo"
        Me.MydataDataSet_pmaninfo.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'mytable_checkBindingSource
        '
        Me.mytable_checkBindingSource.DataMember = "mytable_check"
        Me.mytable_checkBindingSource.DataSource = Me.MydataDataSet_pmaninfo
        '
        'FrmReport_Check
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(703, 331)
        Me.Controls.Add(Me.ReportViewer1)
        Me.Name = "FrmReport_Check"
        Me.Text = "FrmReport_Check"
        CType(Me.MydataDataSet_pmaninfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mytable_checkBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ReportViewer1 As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents mytable_checkBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents MydataDataSet_pmaninfo As quadano.MydataDataSet_pmaninfo
End Class
