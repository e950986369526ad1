<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NPTForceClaimOptions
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBoxDrug = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.DateTimePickerScript = New System.Windows.Forms.DateTimePicker
        Me.DateTimePickerMonitoring = New System.Windows.Forms.DateTimePicker
        Me.ButtonOk = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.LabelName = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.LabelDateOfBirth = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TextBox3rdParty = New System.Windows.Forms.TextBox
        Me.CheckBox3rdParty = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.DateTimePickerMonitoring2 = New System.Windows.Forms.DateTimePicker
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.CmboMonitoring1 = New System.Windows.Forms.ComboBox
        Me.CmboMonitoring2 = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(135, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "1) Name of drug prescribed"
        '
        'TextBoxDrug
        '
        Me.TextBoxDrug.Location = New System.Drawing.Point(168, 82)
        Me.TextBoxDrug.Name = "TextBoxDrug"
        Me.TextBoxDrug.Size = New System.Drawing.Size(149, 20)
        Me.TextBoxDrug.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "a) Date of last prescription"
        '
        'DateTimePickerScript
        '
        Me.DateTimePickerScript.Checked = False
        Me.DateTimePickerScript.Location = New System.Drawing.Point(164, 22)
        Me.DateTimePickerScript.Name = "DateTimePickerScript"
        Me.DateTimePickerScript.ShowCheckBox = True
        Me.DateTimePickerScript.Size = New System.Drawing.Size(149, 20)
        Me.DateTimePickerScript.TabIndex = 3
        '
        'DateTimePickerMonitoring
        '
        Me.DateTimePickerMonitoring.Checked = False
        Me.DateTimePickerMonitoring.Location = New System.Drawing.Point(164, 22)
        Me.DateTimePickerMonitoring.Name = "DateTimePickerMonitoring"
        Me.DateTimePickerMonitoring.ShowCheckBox = True
        Me.DateTimePickerMonitoring.Size = New System.Drawing.Size(149, 20)
        Me.DateTimePickerMonitoring.TabIndex = 5
        '
        'ButtonOk
        '
        Me.ButtonOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOk.Enabled = False
        Me.ButtonOk.Location = New System.Drawing.Point(163, 377)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOk.TabIndex = 6
        Me.ButtonOk.Text = "Next"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(245, 377)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 7
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'LabelName
        '
        Me.LabelName.AutoSize = True
        Me.LabelName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelName.Location = New System.Drawing.Point(10, 9)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Size = New System.Drawing.Size(79, 13)
        Me.LabelName.TabIndex = 8
        Me.LabelName.Text = "PatientName"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(214, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "DOB:"
        '
        'LabelDateOfBirth
        '
        Me.LabelDateOfBirth.AutoSize = True
        Me.LabelDateOfBirth.Location = New System.Drawing.Point(252, 9)
        Me.LabelDateOfBirth.Name = "LabelDateOfBirth"
        Me.LabelDateOfBirth.Size = New System.Drawing.Size(65, 13)
        Me.LabelDateOfBirth.TabIndex = 10
        Me.LabelDateOfBirth.Text = "00/00/0000"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(307, 29)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "The following information is required to create a forced claim for near-patient t" & _
            "esting."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBox3rdParty)
        Me.GroupBox1.Controls.Add(Me.CheckBox3rdParty)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.DateTimePickerScript)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 108)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(326, 83)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "2) Prescribing (either a or b is required)"
        '
        'TextBox3rdParty
        '
        Me.TextBox3rdParty.Location = New System.Drawing.Point(213, 51)
        Me.TextBox3rdParty.Name = "TextBox3rdParty"
        Me.TextBox3rdParty.Size = New System.Drawing.Size(100, 20)
        Me.TextBox3rdParty.TabIndex = 6
        '
        'CheckBox3rdParty
        '
        Me.CheckBox3rdParty.AutoSize = True
        Me.CheckBox3rdParty.Location = New System.Drawing.Point(35, 53)
        Me.CheckBox3rdParty.Name = "CheckBox3rdParty"
        Me.CheckBox3rdParty.Size = New System.Drawing.Size(177, 17)
        Me.CheckBox3rdParty.TabIndex = 5
        Me.CheckBox3rdParty.Text = "Prescription issued by third party"
        Me.CheckBox3rdParty.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 54)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "b)"
        '
        'DateTimePickerMonitoring2
        '
        Me.DateTimePickerMonitoring2.Checked = False
        Me.DateTimePickerMonitoring2.Location = New System.Drawing.Point(164, 79)
        Me.DateTimePickerMonitoring2.Name = "DateTimePickerMonitoring2"
        Me.DateTimePickerMonitoring2.ShowCheckBox = True
        Me.DateTimePickerMonitoring2.Size = New System.Drawing.Size(149, 20)
        Me.DateTimePickerMonitoring2.TabIndex = 14
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.CmboMonitoring2)
        Me.GroupBox2.Controls.Add(Me.CmboMonitoring1)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.DateTimePickerMonitoring2)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.DateTimePickerMonitoring)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 199)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(326, 171)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "3) Monitoring (BOTH a and b are required)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 82)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(145, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "b) Date of 2nd last monitoring"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(124, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "a) Date of last monitoring"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(25, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(69, 13)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Carried out in"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(25, 110)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(69, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Carried out in"
        '
        'CmboMonitoring1
        '
        Me.CmboMonitoring1.FormattingEnabled = True
        Me.CmboMonitoring1.Items.AddRange(New Object() {"Primary care", "Secondary care"})
        Me.CmboMonitoring1.Location = New System.Drawing.Point(164, 48)
        Me.CmboMonitoring1.Name = "CmboMonitoring1"
        Me.CmboMonitoring1.Size = New System.Drawing.Size(149, 21)
        Me.CmboMonitoring1.TabIndex = 15
        '
        'CmboMonitoring2
        '
        Me.CmboMonitoring2.FormattingEnabled = True
        Me.CmboMonitoring2.Items.AddRange(New Object() {"Primary care", "Secondary care"})
        Me.CmboMonitoring2.Location = New System.Drawing.Point(164, 106)
        Me.CmboMonitoring2.Name = "CmboMonitoring2"
        Me.CmboMonitoring2.Size = New System.Drawing.Size(149, 21)
        Me.CmboMonitoring2.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(18, 134)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(295, 29)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "NOTE: If a 2nd monitoring date cannot be provided, please explain why on the next" & _
            " screen."
        '
        'NPTForceClaimOptions
        '
        Me.AcceptButton = Me.ButtonOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(335, 411)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.LabelDateOfBirth)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LabelName)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.TextBoxDrug)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "NPTForceClaimOptions"
        Me.Text = "Additional information required"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerScript As System.Windows.Forms.DateTimePicker
    Friend WithEvents TextBox3rdParty As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox3rdParty As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Protected WithEvents Label1 As System.Windows.Forms.Label
    Protected WithEvents TextBoxDrug As System.Windows.Forms.TextBox
    Protected WithEvents DateTimePickerMonitoring As System.Windows.Forms.DateTimePicker
    Protected WithEvents ButtonOk As System.Windows.Forms.Button
    Protected WithEvents ButtonCancel As System.Windows.Forms.Button
    Protected WithEvents LabelName As System.Windows.Forms.Label
    Protected WithEvents Label4 As System.Windows.Forms.Label
    Protected WithEvents LabelDateOfBirth As System.Windows.Forms.Label
    Protected WithEvents Label5 As System.Windows.Forms.Label
    Protected WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Protected WithEvents DateTimePickerMonitoring2 As System.Windows.Forms.DateTimePicker
    Protected WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Protected WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CmboMonitoring2 As System.Windows.Forms.ComboBox
    Friend WithEvents CmboMonitoring1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
