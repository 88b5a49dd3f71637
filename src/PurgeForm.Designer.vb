<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PurgeForm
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
        Me.PurgeDateTimePicker = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.PurgeButton = New System.Windows.Forms.Button
        Me.CancelPurgeButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'PurgeDateTimePicker
        '
        Me.PurgeDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.PurgeDateTimePicker.Location = New System.Drawing.Point(98, 36)
        Me.PurgeDateTimePicker.Name = "PurgeDateTimePicker"
        Me.PurgeDateTimePicker.Size = New System.Drawing.Size(104, 20)
        Me.PurgeDateTimePicker.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(40, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(213, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Purge all call data before the following date:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(19, 75)
        Me.Label2.MaximumSize = New System.Drawing.Size(256, 200)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(251, 78)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "NOTE: ALL CALL RECORDS BEFORE THE DATE SPECIFIED ABOVE WILL BE PURGED, AND THIS I" & _
            "S IRREVERSIBLE!  PLEASE MAKE SURE YOU ARE PURGING THE CORRECT DATA BEFORE YOU CO" & _
            "NTINUE."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PurgeButton
        '
        Me.PurgeButton.Location = New System.Drawing.Point(122, 172)
        Me.PurgeButton.Name = "PurgeButton"
        Me.PurgeButton.Size = New System.Drawing.Size(75, 23)
        Me.PurgeButton.TabIndex = 4
        Me.PurgeButton.Text = "&Purge"
        Me.PurgeButton.UseVisualStyleBackColor = True
        '
        'CancelPurgeButton
        '
        Me.CancelPurgeButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelPurgeButton.Location = New System.Drawing.Point(203, 172)
        Me.CancelPurgeButton.Name = "CancelPurgeButton"
        Me.CancelPurgeButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelPurgeButton.TabIndex = 5
        Me.CancelPurgeButton.Text = "&Cancel"
        Me.CancelPurgeButton.UseVisualStyleBackColor = True
        '
        'PurgeForm
        '
        Me.AcceptButton = Me.CancelPurgeButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelPurgeButton
        Me.ClientSize = New System.Drawing.Size(290, 207)
        Me.Controls.Add(Me.CancelPurgeButton)
        Me.Controls.Add(Me.PurgeButton)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PurgeDateTimePicker)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PurgeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Purge Call Data"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PurgeDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PurgeButton As System.Windows.Forms.Button
    Friend WithEvents CancelPurgeButton As System.Windows.Forms.Button
End Class
