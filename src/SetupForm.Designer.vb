<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetupForm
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.IpAddressTextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PortTextBox = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SmdrRegexTextBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LocalAreaCodeTextBox = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DatabaseLocationTextBox = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.InternetLookupTextBox = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LicenseCodeTextBox = New System.Windows.Forms.TextBox()
        Me.StartMinimizedCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.SerialNumberLabel = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LicenseTypeLabel = New System.Windows.Forms.Label()
        Me.PurgeButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CancelSetupButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "PBX IP Address:"
        '
        'IpAddressTextBox
        '
        Me.IpAddressTextBox.Location = New System.Drawing.Point(130, 15)
        Me.IpAddressTextBox.Name = "IpAddressTextBox"
        Me.IpAddressTextBox.Size = New System.Drawing.Size(120, 20)
        Me.IpAddressTextBox.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "SMDR Port:"
        '
        'PortTextBox
        '
        Me.PortTextBox.Location = New System.Drawing.Point(130, 41)
        Me.PortTextBox.Name = "PortTextBox"
        Me.PortTextBox.Size = New System.Drawing.Size(60, 20)
        Me.PortTextBox.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "SMDR Regex:"
        '
        'SmdrRegexTextBox
        '
        Me.SmdrRegexTextBox.Location = New System.Drawing.Point(130, 67)
        Me.SmdrRegexTextBox.Name = "SmdrRegexTextBox"
        Me.SmdrRegexTextBox.Size = New System.Drawing.Size(400, 20)
        Me.SmdrRegexTextBox.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Local Area Code:"
        '
        'LocalAreaCodeTextBox
        '
        Me.LocalAreaCodeTextBox.Location = New System.Drawing.Point(130, 93)
        Me.LocalAreaCodeTextBox.Name = "LocalAreaCodeTextBox"
        Me.LocalAreaCodeTextBox.Size = New System.Drawing.Size(60, 20)
        Me.LocalAreaCodeTextBox.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 122)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Database Location:"
        '
        'DatabaseLocationTextBox
        '
        Me.DatabaseLocationTextBox.Location = New System.Drawing.Point(130, 119)
        Me.DatabaseLocationTextBox.Name = "DatabaseLocationTextBox"
        Me.DatabaseLocationTextBox.Size = New System.Drawing.Size(400, 20)
        Me.DatabaseLocationTextBox.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 148)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Internet Lookup URL:"
        '
        'InternetLookupTextBox
        '
        Me.InternetLookupTextBox.Location = New System.Drawing.Point(130, 145)
        Me.InternetLookupTextBox.Name = "InternetLookupTextBox"
        Me.InternetLookupTextBox.Size = New System.Drawing.Size(400, 20)
        Me.InternetLookupTextBox.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 174)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "License Code:"
        '
        'LicenseCodeTextBox
        '
        Me.LicenseCodeTextBox.Location = New System.Drawing.Point(130, 171)
        Me.LicenseCodeTextBox.Name = "LicenseCodeTextBox"
        Me.LicenseCodeTextBox.Size = New System.Drawing.Size(120, 20)
        Me.LicenseCodeTextBox.TabIndex = 13
        '
        'StartMinimizedCheckBox
        '
        Me.StartMinimizedCheckBox.AutoSize = True
        Me.StartMinimizedCheckBox.Location = New System.Drawing.Point(130, 197)
        Me.StartMinimizedCheckBox.Name = "StartMinimizedCheckBox"
        Me.StartMinimizedCheckBox.TabIndex = 14
        Me.StartMinimizedCheckBox.Text = "Start Minimized"
        Me.StartMinimizedCheckBox.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 227)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Serial Number:"
        '
        'SerialNumberLabel
        '
        Me.SerialNumberLabel.AutoSize = True
        Me.SerialNumberLabel.Location = New System.Drawing.Point(130, 227)
        Me.SerialNumberLabel.Name = "SerialNumberLabel"
        Me.SerialNumberLabel.TabIndex = 16
        Me.SerialNumberLabel.Text = ""
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 249)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "License Type:"
        '
        'LicenseTypeLabel
        '
        Me.LicenseTypeLabel.AutoSize = True
        Me.LicenseTypeLabel.Location = New System.Drawing.Point(130, 249)
        Me.LicenseTypeLabel.Name = "LicenseTypeLabel"
        Me.LicenseTypeLabel.TabIndex = 18
        Me.LicenseTypeLabel.Text = ""
        '
        'PurgeButton
        '
        Me.PurgeButton.Location = New System.Drawing.Point(12, 281)
        Me.PurgeButton.Name = "PurgeButton"
        Me.PurgeButton.Size = New System.Drawing.Size(75, 23)
        Me.PurgeButton.TabIndex = 19
        Me.PurgeButton.Text = "&Purge..."
        Me.PurgeButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(376, 281)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 20
        Me.SaveButton.Text = "&Save"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CancelSetupButton
        '
        Me.CancelSetupButton.Location = New System.Drawing.Point(457, 281)
        Me.CancelSetupButton.Name = "CancelSetupButton"
        Me.CancelSetupButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelSetupButton.TabIndex = 21
        Me.CancelSetupButton.Text = "&Cancel"
        Me.CancelSetupButton.UseVisualStyleBackColor = True
        '
        'SetupForm
        '
        Me.AcceptButton = Me.SaveButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelSetupButton
        Me.ClientSize = New System.Drawing.Size(544, 316)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.IpAddressTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PortTextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.SmdrRegexTextBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LocalAreaCodeTextBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.DatabaseLocationTextBox)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.InternetLookupTextBox)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.LicenseCodeTextBox)
        Me.Controls.Add(Me.StartMinimizedCheckBox)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.SerialNumberLabel)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.LicenseTypeLabel)
        Me.Controls.Add(Me.PurgeButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.CancelSetupButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SetupForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents IpAddressTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PortTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SmdrRegexTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LocalAreaCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DatabaseLocationTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents InternetLookupTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LicenseCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StartMinimizedCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents SerialNumberLabel As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LicenseTypeLabel As System.Windows.Forms.Label
    Friend WithEvents PurgeButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CancelSetupButton As System.Windows.Forms.Button
End Class
