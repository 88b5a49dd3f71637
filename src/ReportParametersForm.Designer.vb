<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportParametersForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportParametersForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.durationRadioButton = New System.Windows.Forms.RadioButton()
        Me.accountCodeRadioButton = New System.Windows.Forms.RadioButton()
        Me.phoneNumRadioButton = New System.Windows.Forms.RadioButton()
        Me.lineNumRadioButton = New System.Windows.Forms.RadioButton()
        Me.extNumRadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.transferredCheckBox = New System.Windows.Forms.CheckBox()
        Me.outboundCheckBox = New System.Windows.Forms.CheckBox()
        Me.inboundCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.fromTimeDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.fromDateDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.toDateDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.toTimeDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.fromLineTextBox = New System.Windows.Forms.TextBox()
        Me.toExtTextBox = New System.Windows.Forms.TextBox()
        Me.fromExtTextBox = New System.Windows.Forms.TextBox()
        Me.toLineTextBox = New System.Windows.Forms.TextBox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.CancelReportButton = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.durationRadioButton)
        Me.GroupBox1.Controls.Add(Me.accountCodeRadioButton)
        Me.GroupBox1.Controls.Add(Me.phoneNumRadioButton)
        Me.GroupBox1.Controls.Add(Me.lineNumRadioButton)
        Me.GroupBox1.Controls.Add(Me.extNumRadioButton)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(151, 150)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Report Type"
        '
        'durationRadioButton
        '
        Me.durationRadioButton.AutoSize = True
        Me.durationRadioButton.Location = New System.Drawing.Point(18, 117)
        Me.durationRadioButton.Name = "durationRadioButton"
        Me.durationRadioButton.Size = New System.Drawing.Size(85, 17)
        Me.durationRadioButton.TabIndex = 4
        Me.durationRadioButton.Text = "Call Duration"
        Me.durationRadioButton.UseVisualStyleBackColor = True
        '
        'accountCodeRadioButton
        '
        Me.accountCodeRadioButton.AutoSize = True
        Me.accountCodeRadioButton.Location = New System.Drawing.Point(18, 94)
        Me.accountCodeRadioButton.Name = "accountCodeRadioButton"
        Me.accountCodeRadioButton.Size = New System.Drawing.Size(93, 17)
        Me.accountCodeRadioButton.TabIndex = 3
        Me.accountCodeRadioButton.Text = "Account Code"
        Me.accountCodeRadioButton.UseVisualStyleBackColor = True
        '
        'phoneNumRadioButton
        '
        Me.phoneNumRadioButton.AutoSize = True
        Me.phoneNumRadioButton.Location = New System.Drawing.Point(18, 71)
        Me.phoneNumRadioButton.Name = "phoneNumRadioButton"
        Me.phoneNumRadioButton.Size = New System.Drawing.Size(96, 17)
        Me.phoneNumRadioButton.TabIndex = 2
        Me.phoneNumRadioButton.Text = "Phone Number"
        Me.phoneNumRadioButton.UseVisualStyleBackColor = True
        '
        'lineNumRadioButton
        '
        Me.lineNumRadioButton.AutoSize = True
        Me.lineNumRadioButton.Location = New System.Drawing.Point(18, 48)
        Me.lineNumRadioButton.Name = "lineNumRadioButton"
        Me.lineNumRadioButton.Size = New System.Drawing.Size(85, 17)
        Me.lineNumRadioButton.TabIndex = 1
        Me.lineNumRadioButton.Text = "Line Number"
        Me.lineNumRadioButton.UseVisualStyleBackColor = True
        '
        'extNumRadioButton
        '
        Me.extNumRadioButton.AutoSize = True
        Me.extNumRadioButton.Checked = True
        Me.extNumRadioButton.Location = New System.Drawing.Point(18, 25)
        Me.extNumRadioButton.Name = "extNumRadioButton"
        Me.extNumRadioButton.Size = New System.Drawing.Size(111, 17)
        Me.extNumRadioButton.TabIndex = 0
        Me.extNumRadioButton.TabStop = True
        Me.extNumRadioButton.Text = "Extension Number"
        Me.extNumRadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.transferredCheckBox)
        Me.GroupBox2.Controls.Add(Me.outboundCheckBox)
        Me.GroupBox2.Controls.Add(Me.inboundCheckBox)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 177)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(151, 109)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Call Direction"
        '
        'transferredCheckBox
        '
        Me.transferredCheckBox.AutoSize = True
        Me.transferredCheckBox.Checked = True
        Me.transferredCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.transferredCheckBox.Location = New System.Drawing.Point(18, 74)
        Me.transferredCheckBox.Name = "transferredCheckBox"
        Me.transferredCheckBox.Size = New System.Drawing.Size(105, 17)
        Me.transferredCheckBox.TabIndex = 2
        Me.transferredCheckBox.Text = "Transferred Calls"
        Me.transferredCheckBox.UseVisualStyleBackColor = True
        '
        'outboundCheckBox
        '
        Me.outboundCheckBox.AutoSize = True
        Me.outboundCheckBox.Checked = True
        Me.outboundCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.outboundCheckBox.Location = New System.Drawing.Point(18, 51)
        Me.outboundCheckBox.Name = "outboundCheckBox"
        Me.outboundCheckBox.Size = New System.Drawing.Size(98, 17)
        Me.outboundCheckBox.TabIndex = 1
        Me.outboundCheckBox.Text = "Outbound Calls"
        Me.outboundCheckBox.UseVisualStyleBackColor = True
        '
        'inboundCheckBox
        '
        Me.inboundCheckBox.AutoSize = True
        Me.inboundCheckBox.Checked = True
        Me.inboundCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.inboundCheckBox.Location = New System.Drawing.Point(18, 28)
        Me.inboundCheckBox.Name = "inboundCheckBox"
        Me.inboundCheckBox.Size = New System.Drawing.Size(90, 17)
        Me.inboundCheckBox.TabIndex = 0
        Me.inboundCheckBox.Text = "Inbound Calls"
        Me.inboundCheckBox.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(188, 231)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "To Line:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(188, 206)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "From Line:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(188, 171)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "To Ext:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(188, 145)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "From Ext:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(188, 107)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "To Time:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(188, 81)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "To Date:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(188, 50)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "From Time:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(188, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "From Date:"
        '
        'fromTimeDateTimePicker
        '
        Me.fromTimeDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.fromTimeDateTimePicker.Location = New System.Drawing.Point(253, 46)
        Me.fromTimeDateTimePicker.Name = "fromTimeDateTimePicker"
        Me.fromTimeDateTimePicker.ShowUpDown = True
        Me.fromTimeDateTimePicker.Size = New System.Drawing.Size(98, 20)
        Me.fromTimeDateTimePicker.TabIndex = 10
        '
        'fromDateDateTimePicker
        '
        Me.fromDateDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.fromDateDateTimePicker.Location = New System.Drawing.Point(253, 20)
        Me.fromDateDateTimePicker.Name = "fromDateDateTimePicker"
        Me.fromDateDateTimePicker.Size = New System.Drawing.Size(98, 20)
        Me.fromDateDateTimePicker.TabIndex = 9
        '
        'toDateDateTimePicker
        '
        Me.toDateDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.toDateDateTimePicker.Location = New System.Drawing.Point(253, 77)
        Me.toDateDateTimePicker.Name = "toDateDateTimePicker"
        Me.toDateDateTimePicker.Size = New System.Drawing.Size(98, 20)
        Me.toDateDateTimePicker.TabIndex = 11
        '
        'toTimeDateTimePicker
        '
        Me.toTimeDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.toTimeDateTimePicker.Location = New System.Drawing.Point(253, 103)
        Me.toTimeDateTimePicker.Name = "toTimeDateTimePicker"
        Me.toTimeDateTimePicker.ShowUpDown = True
        Me.toTimeDateTimePicker.Size = New System.Drawing.Size(98, 20)
        Me.toTimeDateTimePicker.TabIndex = 12
        '
        'fromLineTextBox
        '
        Me.fromLineTextBox.Location = New System.Drawing.Point(253, 202)
        Me.fromLineTextBox.Name = "fromLineTextBox"
        Me.fromLineTextBox.Size = New System.Drawing.Size(100, 20)
        Me.fromLineTextBox.TabIndex = 15
        '
        'toExtTextBox
        '
        Me.toExtTextBox.Location = New System.Drawing.Point(253, 168)
        Me.toExtTextBox.Name = "toExtTextBox"
        Me.toExtTextBox.Size = New System.Drawing.Size(100, 20)
        Me.toExtTextBox.TabIndex = 14
        '
        'fromExtTextBox
        '
        Me.fromExtTextBox.Location = New System.Drawing.Point(253, 142)
        Me.fromExtTextBox.Name = "fromExtTextBox"
        Me.fromExtTextBox.Size = New System.Drawing.Size(100, 20)
        Me.fromExtTextBox.TabIndex = 13
        '
        'toLineTextBox
        '
        Me.toLineTextBox.Location = New System.Drawing.Point(253, 228)
        Me.toLineTextBox.Name = "toLineTextBox"
        Me.toLineTextBox.Size = New System.Drawing.Size(100, 20)
        Me.toLineTextBox.TabIndex = 16
        '
        'OKButton
        '
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKButton.Location = New System.Drawing.Point(197, 263)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 17
        Me.OKButton.Text = "&OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'CancelReportButton
        '
        Me.CancelReportButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelReportButton.Location = New System.Drawing.Point(278, 263)
        Me.CancelReportButton.Name = "CancelReportButton"
        Me.CancelReportButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelReportButton.TabIndex = 18
        Me.CancelReportButton.Text = "&Cancel"
        Me.CancelReportButton.UseVisualStyleBackColor = True
        '
        'ReportParametersForm
        '
        Me.AcceptButton = Me.OKButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(368, 298)
        Me.Controls.Add(Me.CancelReportButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.toLineTextBox)
        Me.Controls.Add(Me.fromExtTextBox)
        Me.Controls.Add(Me.toExtTextBox)
        Me.Controls.Add(Me.fromLineTextBox)
        Me.Controls.Add(Me.toTimeDateTimePicker)
        Me.Controls.Add(Me.toDateDateTimePicker)
        Me.Controls.Add(Me.fromDateDateTimePicker)
        Me.Controls.Add(Me.fromTimeDateTimePicker)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ReportParametersForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report Parameters"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents durationRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents accountCodeRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents phoneNumRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents lineNumRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents extNumRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents transferredCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents outboundCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents inboundCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents fromTimeDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents fromDateDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents toDateDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents toTimeDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents fromLineTextBox As System.Windows.Forms.TextBox
    Friend WithEvents toExtTextBox As System.Windows.Forms.TextBox
    Friend WithEvents fromExtTextBox As System.Windows.Forms.TextBox
    Friend WithEvents toLineTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents CancelReportButton As System.Windows.Forms.Button
End Class
