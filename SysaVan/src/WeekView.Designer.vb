<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WeekView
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btIncWeek = New System.Windows.Forms.Button
        Me.lblWeek = New System.Windows.Forms.Label
        Me.btDecWeek = New System.Windows.Forms.Button
        Me.DayView1 = New SysaVan.DayView
        Me.DayView2 = New SysaVan.DayView
        Me.DayView3 = New SysaVan.DayView
        Me.DayView4 = New SysaVan.DayView
        Me.DayView5 = New SysaVan.DayView
        Me.DayView6 = New SysaVan.DayView
        Me.DayView7 = New SysaVan.DayView
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.DayView1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.DayView2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.DayView3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.DayView4, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.DayView5, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.DayView6, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.DayView7, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(668, 444)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btIncWeek)
        Me.Panel1.Controls.Add(Me.lblWeek)
        Me.Panel1.Controls.Add(Me.btDecWeek)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(328, 42)
        Me.Panel1.TabIndex = 8
        '
        'btIncWeek
        '
        Me.btIncWeek.Dock = System.Windows.Forms.DockStyle.Right
        Me.btIncWeek.Font = New System.Drawing.Font("Wingdings", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btIncWeek.Location = New System.Drawing.Point(296, 0)
        Me.btIncWeek.Name = "btIncWeek"
        Me.btIncWeek.Size = New System.Drawing.Size(32, 42)
        Me.btIncWeek.TabIndex = 10
        Me.btIncWeek.Text = "ð"
        Me.btIncWeek.UseVisualStyleBackColor = True
        '
        'lblWeek
        '
        Me.lblWeek.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblWeek.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeek.Location = New System.Drawing.Point(32, 0)
        Me.lblWeek.Name = "lblWeek"
        Me.lblWeek.Size = New System.Drawing.Size(296, 42)
        Me.lblWeek.TabIndex = 9
        Me.lblWeek.Text = "Label1"
        Me.lblWeek.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btDecWeek
        '
        Me.btDecWeek.Dock = System.Windows.Forms.DockStyle.Left
        Me.btDecWeek.Font = New System.Drawing.Font("Wingdings", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btDecWeek.Location = New System.Drawing.Point(0, 0)
        Me.btDecWeek.Name = "btDecWeek"
        Me.btDecWeek.Size = New System.Drawing.Size(32, 42)
        Me.btDecWeek.TabIndex = 8
        Me.btDecWeek.Text = "ï"
        Me.btDecWeek.UseVisualStyleBackColor = True
        '
        'DayView1
        '
        Me.DayView1.ActDate = New Date(CType(0, Long))
        Me.DayView1.AllowChanges = True
        Me.DayView1.ColorSaturday = System.Drawing.Color.Gray
        Me.DayView1.ColorSunday = System.Drawing.Color.Red
        Me.DayView1.ColorWeekday = System.Drawing.Color.Black
        Me.DayView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DayView1.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DayView1.FormatDayPart = "D"
        Me.DayView1.FormatWeekPart = "\,## \.\K\W"
        Me.DayView1.Location = New System.Drawing.Point(3, 51)
        Me.DayView1.Name = "DayView1"
        Me.DayView1.ShowWeek = False
        Me.DayView1.Size = New System.Drawing.Size(328, 125)
        Me.DayView1.StoreSettings = False
        Me.DayView1.TabIndex = 0
        '
        'DayView2
        '
        Me.DayView2.ActDate = New Date(CType(0, Long))
        Me.DayView2.AllowChanges = True
        Me.DayView2.ColorSaturday = System.Drawing.Color.Gray
        Me.DayView2.ColorSunday = System.Drawing.Color.Red
        Me.DayView2.ColorWeekday = System.Drawing.Color.Black
        Me.DayView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DayView2.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DayView2.FormatDayPart = "D"
        Me.DayView2.FormatWeekPart = "\,## \.\K\W"
        Me.DayView2.Location = New System.Drawing.Point(3, 182)
        Me.DayView2.Name = "DayView2"
        Me.DayView2.ShowWeek = False
        Me.DayView2.Size = New System.Drawing.Size(328, 125)
        Me.DayView2.StoreSettings = False
        Me.DayView2.TabIndex = 1
        '
        'DayView3
        '
        Me.DayView3.ActDate = New Date(CType(0, Long))
        Me.DayView3.AllowChanges = True
        Me.DayView3.ColorSaturday = System.Drawing.Color.Gray
        Me.DayView3.ColorSunday = System.Drawing.Color.Red
        Me.DayView3.ColorWeekday = System.Drawing.Color.Black
        Me.DayView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DayView3.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DayView3.FormatDayPart = "D"
        Me.DayView3.FormatWeekPart = "\,## \.\K\W"
        Me.DayView3.Location = New System.Drawing.Point(3, 313)
        Me.DayView3.Name = "DayView3"
        Me.TableLayoutPanel1.SetRowSpan(Me.DayView3, 2)
        Me.DayView3.ShowWeek = False
        Me.DayView3.Size = New System.Drawing.Size(328, 128)
        Me.DayView3.StoreSettings = False
        Me.DayView3.TabIndex = 2
        '
        'DayView4
        '
        Me.DayView4.ActDate = New Date(CType(0, Long))
        Me.DayView4.AllowChanges = True
        Me.DayView4.ColorSaturday = System.Drawing.Color.Gray
        Me.DayView4.ColorSunday = System.Drawing.Color.Red
        Me.DayView4.ColorWeekday = System.Drawing.Color.Black
        Me.DayView4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DayView4.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DayView4.FormatDayPart = "D"
        Me.DayView4.FormatWeekPart = "\,## \.\K\W"
        Me.DayView4.Location = New System.Drawing.Point(337, 51)
        Me.DayView4.Name = "DayView4"
        Me.DayView4.ShowWeek = False
        Me.DayView4.Size = New System.Drawing.Size(328, 125)
        Me.DayView4.StoreSettings = False
        Me.DayView4.TabIndex = 3
        '
        'DayView5
        '
        Me.DayView5.ActDate = New Date(CType(0, Long))
        Me.DayView5.AllowChanges = True
        Me.DayView5.ColorSaturday = System.Drawing.Color.Gray
        Me.DayView5.ColorSunday = System.Drawing.Color.Red
        Me.DayView5.ColorWeekday = System.Drawing.Color.Black
        Me.DayView5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DayView5.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DayView5.FormatDayPart = "D"
        Me.DayView5.FormatWeekPart = "\,## \.\K\W"
        Me.DayView5.Location = New System.Drawing.Point(337, 182)
        Me.DayView5.Name = "DayView5"
        Me.DayView5.ShowWeek = False
        Me.DayView5.Size = New System.Drawing.Size(328, 125)
        Me.DayView5.StoreSettings = False
        Me.DayView5.TabIndex = 4
        '
        'DayView6
        '
        Me.DayView6.ActDate = New Date(CType(0, Long))
        Me.DayView6.AllowChanges = True
        Me.DayView6.ColorSaturday = System.Drawing.Color.Gray
        Me.DayView6.ColorSunday = System.Drawing.Color.Red
        Me.DayView6.ColorWeekday = System.Drawing.Color.Black
        Me.DayView6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DayView6.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DayView6.FormatDayPart = "D"
        Me.DayView6.FormatWeekPart = "\,## \.\K\W"
        Me.DayView6.Location = New System.Drawing.Point(337, 313)
        Me.DayView6.Name = "DayView6"
        Me.DayView6.ShowWeek = False
        Me.DayView6.Size = New System.Drawing.Size(328, 60)
        Me.DayView6.StoreSettings = False
        Me.DayView6.TabIndex = 5
        '
        'DayView7
        '
        Me.DayView7.ActDate = New Date(CType(0, Long))
        Me.DayView7.AllowChanges = True
        Me.DayView7.ColorSaturday = System.Drawing.Color.Gray
        Me.DayView7.ColorSunday = System.Drawing.Color.Red
        Me.DayView7.ColorWeekday = System.Drawing.Color.Black
        Me.DayView7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DayView7.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DayView7.FormatDayPart = "D"
        Me.DayView7.FormatWeekPart = "\,## \.\K\W"
        Me.DayView7.Location = New System.Drawing.Point(337, 379)
        Me.DayView7.Name = "DayView7"
        Me.DayView7.ShowWeek = False
        Me.DayView7.Size = New System.Drawing.Size(328, 62)
        Me.DayView7.StoreSettings = False
        Me.DayView7.TabIndex = 6
        '
        'WeekView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "WeekView"
        Me.Size = New System.Drawing.Size(668, 444)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DayView1 As SysaVan.DayView
    Friend WithEvents DayView2 As SysaVan.DayView
    Friend WithEvents DayView3 As SysaVan.DayView
    Friend WithEvents DayView4 As SysaVan.DayView
    Friend WithEvents DayView5 As SysaVan.DayView
    Friend WithEvents DayView6 As SysaVan.DayView
    Friend WithEvents DayView7 As SysaVan.DayView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btIncWeek As System.Windows.Forms.Button
    Friend WithEvents lblWeek As System.Windows.Forms.Label
    Friend WithEvents btDecWeek As System.Windows.Forms.Button

End Class
