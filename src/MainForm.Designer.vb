<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenMainWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportButton = New System.Windows.Forms.Button()
        Me.SetupButton = New System.Windows.Forms.Button()
        Me.HelpUserButton = New System.Windows.Forms.Button()
        Me.Last10CallsDataGridView = New System.Windows.Forms.DataGridView()
        Me.DirColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TimeStampColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DurationColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LineColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ExtColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumberColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ExtraColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AcctCodeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SmdrActivityTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.Last10CallsDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Magnify Call Reporting"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenMainWindowToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(181, 48)
        '
        'OpenMainWindowToolStripMenuItem
        '
        Me.OpenMainWindowToolStripMenuItem.Name = "OpenMainWindowToolStripMenuItem"
        Me.OpenMainWindowToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.OpenMainWindowToolStripMenuItem.Text = "&Open Main Window"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'ReportButton
        '
        Me.ReportButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportButton.Image = CType(resources.GetObject("ReportButton.Image"), System.Drawing.Image)
        Me.ReportButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ReportButton.Location = New System.Drawing.Point(162, 12)
        Me.ReportButton.Name = "ReportButton"
        Me.ReportButton.Size = New System.Drawing.Size(133, 60)
        Me.ReportButton.TabIndex = 1
        Me.ReportButton.Text = "&Reports"
        Me.ReportButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ReportButton.UseVisualStyleBackColor = True
        '
        'SetupButton
        '
        Me.SetupButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetupButton.Image = CType(resources.GetObject("SetupButton.Image"), System.Drawing.Image)
        Me.SetupButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SetupButton.Location = New System.Drawing.Point(312, 12)
        Me.SetupButton.Name = "SetupButton"
        Me.SetupButton.Size = New System.Drawing.Size(115, 60)
        Me.SetupButton.TabIndex = 2
        Me.SetupButton.Text = "&Setup"
        Me.SetupButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SetupButton.UseVisualStyleBackColor = True
        '
        'HelpUserButton
        '
        Me.HelpUserButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpUserButton.Image = CType(resources.GetObject("HelpUserButton.Image"), System.Drawing.Image)
        Me.HelpUserButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.HelpUserButton.Location = New System.Drawing.Point(442, 12)
        Me.HelpUserButton.Name = "HelpUserButton"
        Me.HelpUserButton.Size = New System.Drawing.Size(100, 60)
        Me.HelpUserButton.TabIndex = 3
        Me.HelpUserButton.Text = "&Help"
        Me.HelpUserButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.HelpUserButton.UseVisualStyleBackColor = True
        '
        'Last10CallsDataGridView
        '
        Me.Last10CallsDataGridView.AllowUserToAddRows = False
        Me.Last10CallsDataGridView.AllowUserToDeleteRows = False
        Me.Last10CallsDataGridView.AllowUserToResizeColumns = False
        Me.Last10CallsDataGridView.AllowUserToResizeRows = False
        Me.Last10CallsDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Last10CallsDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Last10CallsDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DirColumn, Me.TimeStampColumn, Me.DurationColumn, Me.LineColumn, Me.ExtColumn, Me.NumberColumn, Me.ExtraColumn, Me.AcctCodeColumn})
        Me.Last10CallsDataGridView.Location = New System.Drawing.Point(12, 102)
        Me.Last10CallsDataGridView.Name = "Last10CallsDataGridView"
        Me.Last10CallsDataGridView.ReadOnly = True
        Me.Last10CallsDataGridView.RowHeadersVisible = False
        Me.Last10CallsDataGridView.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.Last10CallsDataGridView.ShowEditingIcon = False
        Me.Last10CallsDataGridView.Size = New System.Drawing.Size(653, 243)
        Me.Last10CallsDataGridView.TabIndex = 4
        '
        'DirColumn
        '
        Me.DirColumn.HeaderText = "Dir"
        Me.DirColumn.Name = "DirColumn"
        Me.DirColumn.ReadOnly = True
        Me.DirColumn.Width = 30
        '
        'TimeStampColumn
        '
        Me.TimeStampColumn.HeaderText = "Date and Time"
        Me.TimeStampColumn.Name = "TimeStampColumn"
        Me.TimeStampColumn.ReadOnly = True
        Me.TimeStampColumn.Width = 150
        '
        'DurationColumn
        '
        Me.DurationColumn.HeaderText = "Duration"
        Me.DurationColumn.Name = "DurationColumn"
        Me.DurationColumn.ReadOnly = True
        Me.DurationColumn.Width = 60
        '
        'LineColumn
        '
        Me.LineColumn.HeaderText = "Line"
        Me.LineColumn.Name = "LineColumn"
        Me.LineColumn.ReadOnly = True
        Me.LineColumn.Width = 40
        '
        'ExtColumn
        '
        Me.ExtColumn.HeaderText = "Ext"
        Me.ExtColumn.Name = "ExtColumn"
        Me.ExtColumn.ReadOnly = True
        Me.ExtColumn.Width = 50
        '
        'NumberColumn
        '
        Me.NumberColumn.HeaderText = "Number"
        Me.NumberColumn.Name = "NumberColumn"
        Me.NumberColumn.ReadOnly = True
        '
        'ExtraColumn
        '
        Me.ExtraColumn.HeaderText = "Extra Info"
        Me.ExtraColumn.Name = "ExtraColumn"
        Me.ExtraColumn.ReadOnly = True
        Me.ExtraColumn.Width = 120
        '
        'AcctCodeColumn
        '
        Me.AcctCodeColumn.HeaderText = "Acct Code"
        Me.AcctCodeColumn.Name = "AcctCodeColumn"
        Me.AcctCodeColumn.ReadOnly = True
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 358)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(677, 22)
        Me.StatusStrip.SizingGrip = False
        Me.StatusStrip.TabIndex = 5
        Me.StatusStrip.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(115, 17)
        Me.ToolStripStatusLabel.Text = "                                    "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 18)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Last 10 Calls:"
        '
        'SmdrActivityTimer
        '
        Me.SmdrActivityTimer.Enabled = True
        Me.SmdrActivityTimer.Interval = 60000
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(677, 380)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Last10CallsDataGridView)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.HelpUserButton)
        Me.Controls.Add(Me.SetupButton)
        Me.Controls.Add(Me.ReportButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Magnify Call Reporting"
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.Last10CallsDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OpenMainWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ReportButton As System.Windows.Forms.Button
    Private WithEvents SetupButton As System.Windows.Forms.Button
    Private WithEvents HelpUserButton As System.Windows.Forms.Button
    Friend WithEvents Last10CallsDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents DirColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TimeStampColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DurationColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LineColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExtColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumberColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExtraColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AcctCodeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SmdrActivityTimer As System.Windows.Forms.Timer

End Class
