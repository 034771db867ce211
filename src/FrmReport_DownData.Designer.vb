<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmReport_DownData
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ReportDataSource1 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Me.ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.MydataDataSet_pmaninfo = New quadano.MydataDataSet_pmaninfo()
        Me.mytble_DownDataBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.MydataDataSet_pmaninfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mytble_DownDataBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ReportViewer1
        '
        Me.ReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        ReportDataSource1.Name = "DataSet_downdata"
        ReportDataSource1.Value = Me.mytble_DownDataBindingSource
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource1)
        Me.ReportViewer1.LocalReport.ReportEmbeddedResource = "quadano.Rpt_downData.rdlc"
        Me.ReportViewer1.Location = New System.Drawing.Point(0, 0)
        Me.ReportViewer1.Name = "ReportViewer1"
        Me.ReportViewer1.Size = New System.Drawing.Size(759, 397)
        Me.ReportViewer1.TabIndex = 0
        '
        'MydataDataSet_pmaninfo
        '
        Me.MydataDataSet_pmaninfo.DataSetName = "MydataDataSet_pmaninfo"
        Me.MydataDataSet_pmaninfo.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'mytble_DownDataBindingSource
        '
        Me.mytble_DownDataBindingSource.DataMember = "mytble_DownData"
        Me.mytble_DownDataBindingSource.DataSource = Me.MydataDataSet_pmaninfo
        '
        'FrmReport_DownData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(759, 397)
        Me.Controls.Add(Me.ReportViewer1)
        Me.Name = "FrmReport_DownData"
        Me.Text = "FrmReport_DownData"
        CType(Me.MydataDataSet_pmaninfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mytble_DownDataBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ReportViewer1 As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents mytble_DownDataBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents MydataDataSet_pmaninfo As quadano.MydataDataSet_pmaninfo
End Class
