<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeries
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblType = New System.Windows.Forms.Label
        Me.cboType = New System.Windows.Forms.ComboBox
        Me.lblInterval = New System.Windows.Forms.Label
        Me.nudInterval = New System.Windows.Forms.NumericUpDown
        Me.lblUpto = New System.Windows.Forms.Label
        Me.dtpUpto = New System.Windows.Forms.DateTimePicker
        Me.lblNumber = New System.Windows.Forms.Label
        Me.nudNumber = New System.Windows.Forms.NumericUpDown
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Labels and fields, one line each
        '
        Me.lblType.Location = New System.Drawing.Point(12, 15)
        Me.lblType.Size = New System.Drawing.Size(120, 20)
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.Location = New System.Drawing.Point(140, 12)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(200, 21)
        Me.cboType.TabIndex = 0
        Me.lblInterval.Location = New System.Drawing.Point(12, 45)
        Me.lblInterval.Size = New System.Drawing.Size(120, 20)
        Me.nudInterval.Location = New System.Drawing.Point(140, 42)
        Me.nudInterval.Minimum = New Decimal(1)
        Me.nudInterval.Maximum = New Decimal(99)
        Me.nudInterval.Name = "nudInterval"
        Me.nudInterval.Size = New System.Drawing.Size(80, 21)
        Me.nudInterval.TabIndex = 1
        Me.lblUpto.Location = New System.Drawing.Point(12, 75)
        Me.lblUpto.Size = New System.Drawing.Size(120, 20)
        Me.dtpUpto.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpUpto.Location = New System.Drawing.Point(140, 72)
        Me.dtpUpto.Name = "dtpUpto"
        Me.dtpUpto.Size = New System.Drawing.Size(120, 21)
        Me.dtpUpto.TabIndex = 2
        Me.lblNumber.Location = New System.Drawing.Point(12, 105)
        Me.lblNumber.Size = New System.Drawing.Size(120, 20)
        Me.nudNumber.Location = New System.Drawing.Point(140, 102)
        Me.nudNumber.Minimum = New Decimal(1)
        Me.nudNumber.Maximum = New Decimal(999)
        Me.nudNumber.Value = New Decimal(10)
        Me.nudNumber.Name = "nudNumber"
        Me.nudNumber.Size = New System.Drawing.Size(80, 21)
        Me.nudNumber.TabIndex = 3
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(184, 138)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 27)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "&OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(265, 138)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 27)
        Me.cmdCancel.TabIndex = 5
        '
        'frmSeries
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(354, 177)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblType, Me.cboType, Me.lblInterval, Me.nudInterval, Me.lblUpto, Me.dtpUpto, Me.lblNumber, Me.nudNumber, Me.cmdOK, Me.cmdCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeries"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents lblInterval As System.Windows.Forms.Label
    Friend WithEvents nudInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblUpto As System.Windows.Forms.Label
    Friend WithEvents dtpUpto As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents nudNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
