<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FVMain
    Inherits EScroSVNew.SVToolMain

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FVMain))
        Me.AuditDataSet = New DraroLio.AuditData
        CType(Me.RcData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRun.SuspendLayout()
        CType(Me.ExportBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMain.SuspendLayout()
        CType(Me.PictureBoxBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlServices.SuspendLayout()
        Me.TabPageExport.SuspendLayout()
        Me.PanelExport.SuspendLayout()
        CType(Me.AuditDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBoxBackground
        '
        Me.PictureBoxBackground.BackgroundImage = My.Resources.nhs_fv_splash
        '
        'AuditDataSet
        '
        Me.AuditDataSet.DataSetName = "AuditData"
        Me.AuditDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'FVMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(802, 653)
        Me.Name = "FVMain"
        Me.Text = "EScro SV Tool DraroLio"
        CType(Me.RcData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRun.ResumeLayout(False)
        Me.PanelRun.PerformLayout()
        CType(Me.ExportBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        CType(Me.PictureBoxBackground, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlServices.ResumeLayout(False)
        Me.TabPageExport.ResumeLayout(False)
        Me.PanelExport.ResumeLayout(False)
        CType(Me.AuditDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AuditDataSet As AuditData
End Class
