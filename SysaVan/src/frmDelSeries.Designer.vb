<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDelSeries
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.optThisEntry = New System.Windows.Forms.RadioButton
        Me.optEarlierEntries = New System.Windows.Forms.RadioButton
        Me.optLaterEntries = New System.Windows.Forms.RadioButton
        Me.optWholeSeries = New System.Windows.Forms.RadioButton
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'optThisEntry .. optWholeSeries
        '
        Me.optThisEntry.Checked = True
        Me.optThisEntry.Location = New System.Drawing.Point(12, 12)
        Me.optThisEntry.Name = "optThisEntry"
        Me.optThisEntry.Size = New System.Drawing.Size(330, 22)
        Me.optThisEntry.TabIndex = 0
        Me.optEarlierEntries.Location = New System.Drawing.Point(12, 38)
        Me.optEarlierEntries.Name = "optEarlierEntries"
        Me.optEarlierEntries.Size = New System.Drawing.Size(330, 22)
        Me.optEarlierEntries.TabIndex = 1
        Me.optLaterEntries.Location = New System.Drawing.Point(12, 64)
        Me.optLaterEntries.Name = "optLaterEntries"
        Me.optLaterEntries.Size = New System.Drawing.Size(330, 22)
        Me.optLaterEntries.TabIndex = 2
        Me.optWholeSeries.Location = New System.Drawing.Point(12, 90)
        Me.optWholeSeries.Name = "optWholeSeries"
        Me.optWholeSeries.Size = New System.Drawing.Size(330, 22)
        Me.optWholeSeries.TabIndex = 3
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(186, 124)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 27)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "&OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(267, 124)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 27)
        Me.cmdCancel.TabIndex = 5
        '
        'frmDelSeries
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(354, 163)
        Me.Controls.Add(Me.optThisEntry)
        Me.Controls.Add(Me.optEarlierEntries)
        Me.Controls.Add(Me.optLaterEntries)
        Me.Controls.Add(Me.optWholeSeries)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDelSeries"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents optThisEntry As System.Windows.Forms.RadioButton
    Friend WithEvents optEarlierEntries As System.Windows.Forms.RadioButton
    Friend WithEvents optLaterEntries As System.Windows.Forms.RadioButton
    Friend WithEvents optWholeSeries As System.Windows.Forms.RadioButton
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
