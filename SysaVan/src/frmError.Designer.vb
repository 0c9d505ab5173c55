<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmError
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdEMail = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.txSource = New System.Windows.Forms.TextBox()
        Me.txMsg = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cmdEMail
        '
        Me.cmdEMail.Location = New System.Drawing.Point(308, 267)
        Me.cmdEMail.Name = "cmdEMail"
        Me.cmdEMail.Size = New System.Drawing.Size(78, 29)
        Me.cmdEMail.TabIndex = 10
        Me.cmdEMail.Text = "E-&Mail"
        Me.cmdEMail.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(392, 267)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(78, 29)
        Me.cmdOK.TabIndex = 9
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'txSource
        '
        Me.txSource.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txSource.Location = New System.Drawing.Point(53, 170)
        Me.txSource.Multiline = True
        Me.txSource.Name = "txSource"
        Me.txSource.ReadOnly = True
        Me.txSource.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txSource.Size = New System.Drawing.Size(418, 88)
        Me.txSource.TabIndex = 8
        Me.txSource.TabStop = False
        '
        'txMsg
        '
        Me.txMsg.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txMsg.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txMsg.Location = New System.Drawing.Point(53, 12)
        Me.txMsg.Multiline = True
        Me.txMsg.Name = "txMsg"
        Me.txMsg.ReadOnly = True
        Me.txMsg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txMsg.Size = New System.Drawing.Size(418, 152)
        Me.txMsg.TabIndex = 7
        Me.txMsg.TabStop = False
        '
        'frmError
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(491, 311)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdEMail)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txSource)
        Me.Controls.Add(Me.txMsg)
        Me.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmError"
        Me.Text = "Information"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdEMail As Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents txSource As System.Windows.Forms.TextBox
    Friend WithEvents txMsg As System.Windows.Forms.TextBox
End Class
