<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmReport_Cardinfo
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
        Dim ReportDataSource2 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Me.CardInfoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.MydataDataSet_cardinfo = New quadano.MydataDataSet_cardinfo()
        Me.ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.pmaninfoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CardInfoTableAdapter = New quadano.MydataDataSet_cardinfoTableAdapters.CardInfoTableAdapter()
        CType(Me.CardInfoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MydataDataSet_cardinfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pmaninfoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CardInfoBindingSource
        '
        Me.CardInfoBindingSource.DataMember = "CardInfo"
        Me.CardInfoBindingSource.DataSource = Me.MydataDataSet_cardinfo
        '
        'MydataDataSet_cardinfo
        '
        Me.MydataDataSet_cardinfo.DataSetName = "MydataDataSet_cardinfo"
        Me.MydataDataSet_cardinfo.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ReportViewer1
        '
        Me.ReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        ReportDataSource1.Value = Nothing
        ReportDataSource2.Name = "DataSet_cardinfo"
        ReportDataSource2.Value = Me.CardInfoBindingSource
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource1)
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource2)
        Me.ReportViewer1.LocalReport.ReportEmbeddedResource = "quadano.Rpt_cardinfo.rdlc"
        Me.ReportViewer1.Location = New System.Drawing.Point(0, 0)
        Me.ReportViewer1.Name = "ReportViewer1"
        Me.ReportViewer1.Size = New System.Drawing.Size(815, 509)
        Me.ReportViewer1.TabIndex = 0
        '
        'pmaninfoBindingSource
        '
        Me.pmaninfoBindingSource.DataMember = "pmaninfo"
        '
        'CardInfoTableAdapter
        '
        Me.CardInfoTableAdapter.ClearBeforeFill = True
        '
        'FrmReport_Cardinfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(815, 509)
        Me.Controls.Add(Me.ReportViewer1)
        Me.Name = "FrmReport_Cardinfo"
        Me.Text = "FrmReport_Cardinfo"
        CType(Me.CardInfoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MydataDataSet_cardinfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pmaninfoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ReportViewer1 As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents pmaninfoBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents CardInfoBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents MydataDataSet_cardinfo As quadano.MydataDataSet_cardinfo
    Friend WithEvents CardInfoTableAdapter As quadano.MydataDataSet_cardinfoTableAdapters.CardInfoTableAdapter
End Class
