<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmReport_Hz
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
        Me.components = New System.ComponentModel.Container
        Dim ReportDataSource1 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
        Me.mytble_hz1BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.MydataDataSet_pmaninfo = New quadano.MydataDataSet_pmaninfo
        Me.ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer
        Me.Button1 = New System.Windows.Forms.Button
        CType(Me.mytble_hz1BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MydataDataSet_pmaninfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mytble_hz1BindingSource
        '
        Me.mytble_hz1BindingSource.DataMember = "mytble_hz1"
        Me.mytble_hz1BindingSource.DataSource = Me.MydataDataSet_pmaninfo
        '
        'MydataDataSet_pmaninfo
        '
        Me.MydataDataSet_pmaninfo.DataSetName = "MydataDataSet_pmaninfo"
        Me.MydataDataSet_pmaninfo.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ReportViewer1
        '
        Me.ReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        ReportDataSource1.Name = "DataSet_hz1"
        ReportDataSource1.Value = Me.mytble_hz1BindingSource
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource1)
        Me.ReportViewer1.LocalReport.ReportEmbeddedResource = "quadano.Rpt_hz.rdlc"
        Me.ReportViewer1.Location = New System.Drawing.Point(0, 0)
        Me.ReportViewer1.Name = "ReportViewer1"
        Me.ReportViewer1.Size = New System.Drawing.Size(670, 414)
        Me.ReportViewer1.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(307, 75)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(115, 47)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'FrmReport_Hz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(670, 414)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ReportViewer1)
        Me.Name = "FrmReport_Hz"
        Me.Text = "FrmReport_Hz"
        CType(Me.mytble_hz1BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MydataDataSet_pmaninfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ReportViewer1 As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents mytble_hz1BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents MydataDataSet_pmaninfo As quadano.MydataDataSet_pmaninfo
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
