<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DayView
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblDay = New System.Windows.Forms.Label
        Me.dgvItems = New System.Windows.Forms.DataGridView
        Me.colStart = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colEnd = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colText = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colGroup = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.mnuItem = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSeries = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuItem.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDay
        '
        Me.lblDay.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDay.Name = "lblDay"
        Me.lblDay.Size = New System.Drawing.Size(328, 18)
        Me.lblDay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgvItems
        '
        Me.dgvItems.AllowUserToDeleteRows = False
        Me.dgvItems.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvItems.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colStart, Me.colEnd, Me.colText, Me.colGroup})
        Me.dgvItems.ContextMenuStrip = Me.mnuItem
        Me.dgvItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvItems.Name = "dgvItems"
        Me.dgvItems.RowHeadersWidth = 24
        Me.dgvItems.TabIndex = 0
        '
        'colStart, colEnd, colText, colGroup
        '
        Me.colStart.DefaultCellStyle.Format = "t"
        Me.colStart.Name = "colStart"
        Me.colStart.ValueType = GetType(Date)
        Me.colStart.Width = 65
        Me.colEnd.DefaultCellStyle.Format = "t"
        Me.colEnd.Name = "colEnd"
        Me.colEnd.ValueType = GetType(Date)
        Me.colEnd.Width = 65
        Me.colText.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colText.Name = "colText"
        Me.colGroup.Name = "colGroup"
        Me.colGroup.Width = 80
        '
        'mnuItem
        '
        Me.mnuItem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSeries, Me.mnuDelete})
        Me.mnuItem.Name = "mnuItem"
        Me.mnuSeries.Name = "mnuSeries"
        Me.mnuDelete.Name = "mnuDelete"
        '
        'DayView
        '
        Me.Controls.Add(Me.dgvItems)
        Me.Controls.Add(Me.lblDay)
        Me.Name = "DayView"
        Me.Size = New System.Drawing.Size(328, 125)
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuItem.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblDay As System.Windows.Forms.Label
    Friend WithEvents dgvItems As System.Windows.Forms.DataGridView
    Friend WithEvents colStart As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEnd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colText As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGroup As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents mnuItem As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSeries As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem

End Class
