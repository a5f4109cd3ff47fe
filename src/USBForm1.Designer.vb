<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class USBForm1
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label1 = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.LBZ13 = New System.Windows.Forms.Label
        Me.LBZ12 = New System.Windows.Forms.Label
        Me.LBZ11 = New System.Windows.Forms.Label
        Me.LBZ10 = New System.Windows.Forms.Label
        Me.LBZ9 = New System.Windows.Forms.Label
        Me.LBZ8 = New System.Windows.Forms.Label
        Me.LBZ6 = New System.Windows.Forms.Label
        Me.LBZ5 = New System.Windows.Forms.Label
        Me.LBZ3 = New System.Windows.Forms.Label
        Me.LBZ4 = New System.Windows.Forms.Label
        Me.LBZ2 = New System.Windows.Forms.Label
        Me.LBZ1 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.LEDGB1 = New System.Windows.Forms.GroupBox
        Me.YY1 = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.GD1 = New System.Windows.Forms.ComboBox
        Me.CD1 = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.LEDGB1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.SteelBlue
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label1.Location = New System.Drawing.Point(7, 243)
        Me.Label1.Multiline = True
        Me.Label1.Name = "Label1"
        Me.Label1.ReadOnly = True
        Me.Label1.Size = New System.Drawing.Size(310, 66)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "测试"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.LBZ13)
        Me.GroupBox4.Controls.Add(Me.LBZ12)
        Me.GroupBox4.Controls.Add(Me.LBZ11)
        Me.GroupBox4.Controls.Add(Me.LBZ10)
        Me.GroupBox4.Controls.Add(Me.LBZ9)
        Me.GroupBox4.Controls.Add(Me.LBZ8)
        Me.GroupBox4.Controls.Add(Me.LBZ6)
        Me.GroupBox4.Controls.Add(Me.LBZ5)
        Me.GroupBox4.Controls.Add(Me.LBZ3)
        Me.GroupBox4.Controls.Add(Me.LBZ4)
        Me.GroupBox4.Controls.Add(Me.LBZ2)
        Me.GroupBox4.Controls.Add(Me.LBZ1)
        Me.GroupBox4.Location = New System.Drawing.Point(322, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(165, 341)
        Me.GroupBox4.TabIndex = 11
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "提示字符说明"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.LawnGreen
        Me.Label4.Location = New System.Drawing.Point(6, 141)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "No File！"
        '
        'LBZ13
        '
        Me.LBZ13.AutoSize = True
        Me.LBZ13.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LBZ13.ForeColor = System.Drawing.Color.LawnGreen
        Me.LBZ13.Location = New System.Drawing.Point(91, 283)
        Me.LBZ13.Name = "LBZ13"
        Me.LBZ13.Size = New System.Drawing.Size(40, 16)
        Me.LBZ13.TabIndex = 12
        Me.LBZ13.Text = "E113"
        '
        'LBZ12
        '
        Me.LBZ12.AutoSize = True
        Me.LBZ12.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LBZ12.ForeColor = System.Drawing.Color.LawnGreen
        Me.LBZ12.Location = New System.Drawing.Point(6, 283)
        Me.LBZ12.Name = "LBZ12"
        Me.LBZ12.Size = New System.Drawing.Size(40, 16)
        Me.LBZ12.TabIndex = 11
        Me.LBZ12.Text = "E112"
        '
        'LBZ11
        '
        Me.LBZ11.AutoSize = True
        Me.LBZ11.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LBZ11.ForeColor = System.Drawing.Color.LawnGreen
        Me.LBZ11.Location = New System.Drawing.Point(91, 258)
        Me.LBZ11.Name = "LBZ11"
        Me.LBZ11.Size = New System.Drawing.Size(40, 16)
        Me.LBZ11.TabIndex = 10
        Me.LBZ11.Text = "E111"
        '
        'LBZ10
        '
        Me.LBZ10.AutoSize = True
        Me.LBZ10.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LBZ10.ForeColor = System.Drawing.Color.LawnGreen
        Me.LBZ10.Location = New System.Drawing.Point(6, 258)
        Me.LBZ10.Name = "LBZ10"
        Me.LBZ10.Size = New System.Drawing.Size(40, 16)
        Me.LBZ10.TabIndex = 9
        Me.LBZ10.Text = "E110"
        '
        'LBZ9
        '
        Me.LBZ9.AutoSize = True
        Me.LBZ9.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LBZ9.ForeColor = System.Drawing.Color.LawnGreen
        Me.LBZ9.Location = New System.Drawing.Point(6, 231)
        Me.LBZ9.Name = "LBZ9"
        Me.LBZ9.Size = New System.Drawing.Size(40, 16)
        Me.LBZ9.TabIndex = 8
        Me.LBZ9.Text = "E102"
        '
        'LBZ8
        '
        Me.LBZ8.AutoSize = True
        Me.LBZ8.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LBZ8.ForeColor = System.Drawing.Color.LawnGreen
        Me.LBZ8.Location = New System.Drawing.Point(6, 200)
        Me.LBZ8.Name = "LBZ8"
        Me.LBZ8.Size = New System.Drawing.Size(40, 16)
        Me.LBZ8.TabIndex = 7
        Me.LBZ8.Text = "E101"
        '
        'LBZ6
        '
        Me.LBZ6.AutoSize = True
        Me.LBZ6.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LBZ6.ForeColor = System.Drawing.Color.LawnGreen
        Me.LBZ6.Location = New System.Drawing.Point(6, 112)
        Me.LBZ6.Name = "LBZ6"
        Me.LBZ6.Size = New System.Drawing.Size(72, 16)
        Me.LBZ6.TabIndex = 5
        Me.LBZ6.Text = "Copy OK!"
        '
        'LBZ5
        '
        Me.LBZ5.AutoSize = True
        Me.LBZ5.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LBZ5.ForeColor = System.Drawing.Color.LawnGreen
        Me.LBZ5.Location = New System.Drawing.Point(6, 85)
        Me.LBZ5.Name = "LBZ5"
        Me.LBZ5.Size = New System.Drawing.Size(80, 16)
        Me.LBZ5.TabIndex = 4
        Me.LBZ5.Text = "Copy:100%"
        '
        'LBZ3
        '
        Me.LBZ3.AutoSize = True
        Me.LBZ3.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LBZ3.ForeColor = System.Drawing.Color.LawnGreen
        Me.LBZ3.Location = New System.Drawing.Point(6, 57)
        Me.LBZ3.Name = "LBZ3"
        Me.LBZ3.Size = New System.Drawing.Size(72, 16)
        Me.LBZ3.TabIndex = 3
        Me.LBZ3.Text = "USB Save"
        '
        'LBZ4
        '
        Me.LBZ4.AutoSize = True
        Me.LBZ4.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LBZ4.ForeColor = System.Drawing.Color.LawnGreen
        Me.LBZ4.Location = New System.Drawing.Point(91, 57)
        Me.LBZ4.Name = "LBZ4"
        Me.LBZ4.Size = New System.Drawing.Size(72, 16)
        Me.LBZ4.TabIndex = 2
        Me.LBZ4.Text = "Save OK!"
        '
        'LBZ2
        '
        Me.LBZ2.AutoSize = True
        Me.LBZ2.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LBZ2.ForeColor = System.Drawing.Color.LawnGreen
        Me.LBZ2.Location = New System.Drawing.Point(91, 26)
        Me.LBZ2.Name = "LBZ2"
        Me.LBZ2.Size = New System.Drawing.Size(72, 16)
        Me.LBZ2.TabIndex = 1
        Me.LBZ2.Text = "USB Read"
        '
        'LBZ1
        '
        Me.LBZ1.AutoSize = True
        Me.LBZ1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LBZ1.ForeColor = System.Drawing.Color.LawnGreen
        Me.LBZ1.Location = New System.Drawing.Point(6, 26)
        Me.LBZ1.Name = "LBZ1"
        Me.LBZ1.Size = New System.Drawing.Size(56, 16)
        Me.LBZ1.TabIndex = 0
        Me.LBZ1.Text = "USB IN"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(178, 323)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(90, 26)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "关闭"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(13, 323)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 26)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "导出"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LEDGB1)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.CheckBox1)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 63)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(309, 169)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "选项"
        '
        'LEDGB1
        '
        Me.LEDGB1.Controls.Add(Me.YY1)
        Me.LEDGB1.Controls.Add(Me.Label19)
        Me.LEDGB1.Controls.Add(Me.GD1)
        Me.LEDGB1.Controls.Add(Me.CD1)
        Me.LEDGB1.Controls.Add(Me.Label18)
        Me.LEDGB1.Controls.Add(Me.Label17)
        Me.LEDGB1.Controls.Add(Me.Button3)
        Me.LEDGB1.Enabled = False
        Me.LEDGB1.Location = New System.Drawing.Point(6, 66)
        Me.LEDGB1.Name = "LEDGB1"
        Me.LEDGB1.Size = New System.Drawing.Size(297, 93)
        Me.LEDGB1.TabIndex = 6
        Me.LEDGB1.TabStop = False
        Me.LEDGB1.Text = "LED屏参数"
        Me.LEDGB1.Visible = False
        '
        'YY1
        '
        Me.YY1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.YY1.FormattingEnabled = True
        Me.YY1.Items.AddRange(New Object() {"SC", "TC", "EN", "KR"})
        Me.YY1.Location = New System.Drawing.Point(47, 61)
        Me.YY1.Name = "YY1"
        Me.YY1.Size = New System.Drawing.Size(163, 20)
        Me.YY1.TabIndex = 6
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 65)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(35, 12)
        Me.Label19.TabIndex = 5
        Me.Label19.Text = "语言:"
        '
        'GD1
        '
        Me.GD1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GD1.FormattingEnabled = True
        Me.GD1.Items.AddRange(New Object() {"8", "16", "24", "32"})
        Me.GD1.Location = New System.Drawing.Point(155, 28)
        Me.GD1.Name = "GD1"
        Me.GD1.Size = New System.Drawing.Size(55, 20)
        Me.GD1.TabIndex = 4
        '
        'CD1
        '
        Me.CD1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CD1.FormattingEnabled = True
        Me.CD1.Items.AddRange(New Object() {"32", "48", "64", "80", "96", "112", "128", "144", "160", "176", "192", "208", "224", "240", "256", "272", "288", "304", "320"})
        Me.CD1.Location = New System.Drawing.Point(47, 28)
        Me.CD1.Name = "CD1"
        Me.CD1.Size = New System.Drawing.Size(55, 20)
        Me.CD1.TabIndex = 3
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(117, 32)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(35, 12)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "高度:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 32)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(35, 12)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "长度:"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(221, 32)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(69, 44)
        Me.Button3.TabIndex = 0
        Me.Button3.Text = "写入U盘"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox3.Enabled = False
        Me.GroupBox3.Location = New System.Drawing.Point(79, 11)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(217, 45)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(113, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "秒"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 12)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "提前量:"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.NumericUpDown1.Location = New System.Drawing.Point(58, 15)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(49, 23)
        Me.NumericUpDown1.TabIndex = 4
        Me.NumericUpDown1.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(2, 33)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox1.TabIndex = 3
        Me.CheckBox1.Text = "校时"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(310, 51)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "请选择目标盘符 :"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(12, 20)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(290, 20)
        Me.ComboBox1.TabIndex = 0
        '
        'Timer1
        '
        Me.Timer1.Interval = 2000
        '
        'USBForm1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(494, 355)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "USBForm1"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "导出到U盘"
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.LEDGB1.ResumeLayout(False)
        Me.LEDGB1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents LBZ13 As System.Windows.Forms.Label
    Friend WithEvents LBZ12 As System.Windows.Forms.Label
    Friend WithEvents LBZ11 As System.Windows.Forms.Label
    Friend WithEvents LBZ10 As System.Windows.Forms.Label
    Friend WithEvents LBZ9 As System.Windows.Forms.Label
    Friend WithEvents LBZ8 As System.Windows.Forms.Label
    Friend WithEvents LBZ6 As System.Windows.Forms.Label
    Friend WithEvents LBZ5 As System.Windows.Forms.Label
    Friend WithEvents LBZ3 As System.Windows.Forms.Label
    Friend WithEvents LBZ4 As System.Windows.Forms.Label
    Friend WithEvents LBZ2 As System.Windows.Forms.Label
    Friend WithEvents LBZ1 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents LEDGB1 As System.Windows.Forms.GroupBox
    Friend WithEvents YY1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents GD1 As System.Windows.Forms.ComboBox
    Friend WithEvents CD1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
