<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TXTPCLForm1
    Inherits System.Windows.Forms.Form

    'Form重写 Dispose，以清理组件列表。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TXTPCLForm1))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Color1 = New System.Windows.Forms.ComboBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Font1 = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 15)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "颜色:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 15)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "字体:"
        '
        'Color1
        '
        Me.Color1.BackColor = System.Drawing.SystemColors.Window
        Me.Color1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Color1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Color1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Color1.FormattingEnabled = True
        Me.Color1.Location = New System.Drawing.Point(63, 16)
        Me.Color1.Margin = New System.Windows.Forms.Padding(4)
        Me.Color1.MaxDropDownItems = 12
        Me.Color1.Name = "Color1"
        Me.Color1.Size = New System.Drawing.Size(92, 26)
        Me.Color1.TabIndex = 24
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 109)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(67, 28)
        Me.Button1.TabIndex = 25
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(111, 109)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(69, 28)
        Me.Button2.TabIndex = 26
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Font1
        '
        Me.Font1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Font1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Font1.FormattingEnabled = True
        Me.Font1.Location = New System.Drawing.Point(64, 59)
        Me.Font1.Margin = New System.Windows.Forms.Padding(4)
        Me.Font1.Name = "Font1"
        Me.Font1.Size = New System.Drawing.Size(91, 23)
        Me.Font1.TabIndex = 22
        '
        'TXTPCLForm1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(192, 152)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Color1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Font1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TXTPCLForm1"
        Me.Text = "批处理"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Color1 As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Font1 As System.Windows.Forms.ComboBox
End Class
