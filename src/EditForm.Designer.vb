<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditForm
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
        Me.LTSB1 = New System.Windows.Forms.ToolStripButton
        Me.MTSB1 = New System.Windows.Forms.ToolStripButton
        Me.RTSB1 = New System.Windows.Forms.ToolStripButton
        Me.BTSB1 = New System.Windows.Forms.ToolStripButton
        Me.ITSB1 = New System.Windows.Forms.ToolStripButton
        Me.UTSB1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GB1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Font1 = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.FontSize1 = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Color1 = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Acont1 = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TSS1 = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TSST1 = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TSB1 = New System.Windows.Forms.ComboBox
        Me.RadD1 = New System.Windows.Forms.RadioButton
        Me.RadS1 = New System.Windows.Forms.RadioButton
        Me.ChSF1 = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.XPdata1 = New System.Windows.Forms.NumericUpDown
        Me.YPdata1 = New System.Windows.Forms.NumericUpDown
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.RichTextBox1 = New MonoStandIns.RtfRichTextBox
        Me.Ric2 = New System.Windows.Forms.RichTextBox
        Me.RTYL1 = New System.Windows.Forms.RichTextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.RGBImage = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.GB1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.XPdata1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YPdata1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LTSB1
        '
        Me.LTSB1.CheckOnClick = True
        Me.LTSB1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.LTSB1.Name = "LTSB1"
        Me.LTSB1.Text = "L"
        '
        'MTSB1
        '
        Me.MTSB1.CheckOnClick = True
        Me.MTSB1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MTSB1.Name = "MTSB1"
        Me.MTSB1.Text = "C"
        '
        'RTSB1
        '
        Me.RTSB1.CheckOnClick = True
        Me.RTSB1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.RTSB1.Name = "RTSB1"
        Me.RTSB1.Text = "R"
        '
        'BTSB1
        '
        Me.BTSB1.CheckOnClick = True
        Me.BTSB1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BTSB1.Name = "BTSB1"
        Me.BTSB1.Text = "B"
        '
        'ITSB1
        '
        Me.ITSB1.CheckOnClick = True
        Me.ITSB1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ITSB1.Name = "ITSB1"
        Me.ITSB1.Text = "I"
        '
        'UTSB1
        '
        Me.UTSB1.CheckOnClick = True
        Me.UTSB1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.UTSB1.Name = "UTSB1"
        Me.UTSB1.Text = "U"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LTSB1, Me.MTSB1, Me.RTSB1, Me.ToolStripSeparator1, Me.BTSB1, Me.ITSB1, Me.UTSB1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(660, 25)
        Me.ToolStrip1.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.Location = New System.Drawing.Point(8, 20)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(66, 18)
        Me.PictureBox1.TabStop = False
        '
        'GB1
        '
        Me.GB1.Controls.Add(Me.PictureBox1)
        Me.GB1.Location = New System.Drawing.Point(12, 30)
        Me.GB1.Name = "GB1"
        Me.GB1.Size = New System.Drawing.Size(636, 110)
        Me.GB1.TabIndex = 2
        Me.GB1.TabStop = False
        Me.GB1.Text = "Preview"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Font:"
        '
        'Font1
        '
        Me.Font1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.Font1.FormattingEnabled = True
        Me.Font1.Location = New System.Drawing.Point(63, 22)
        Me.Font1.MaxDropDownItems = 12
        Me.Font1.Name = "Font1"
        Me.Font1.Size = New System.Drawing.Size(150, 23)
        Me.Font1.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(250, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Size:"
        '
        'FontSize1
        '
        Me.FontSize1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.FontSize1.FormattingEnabled = True
        Me.FontSize1.Location = New System.Drawing.Point(300, 22)
        Me.FontSize1.MaxDropDownItems = 12
        Me.FontSize1.Name = "FontSize1"
        Me.FontSize1.Size = New System.Drawing.Size(60, 23)
        Me.FontSize1.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(400, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Colour:"
        '
        'Color1
        '
        Me.Color1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Color1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Color1.FormattingEnabled = True
        Me.Color1.Location = New System.Drawing.Point(450, 22)
        Me.Color1.MaxDropDownItems = 12
        Me.Color1.Name = "Color1"
        Me.Color1.Size = New System.Drawing.Size(83, 23)
        Me.Color1.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Action:"
        '
        'Acont1
        '
        Me.Acont1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Acont1.FormattingEnabled = True
        Me.Acont1.Location = New System.Drawing.Point(63, 56)
        Me.Acont1.MaxDropDownItems = 12
        Me.Acont1.Name = "Acont1"
        Me.Acont1.Size = New System.Drawing.Size(150, 23)
        Me.Acont1.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(250, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Speed:"
        '
        'TSS1
        '
        Me.TSS1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TSS1.FormattingEnabled = True
        Me.TSS1.Location = New System.Drawing.Point(300, 56)
        Me.TSS1.MaxDropDownItems = 12
        Me.TSS1.Name = "TSS1"
        Me.TSS1.Size = New System.Drawing.Size(60, 23)
        Me.TSS1.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(400, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Stay:"
        '
        'TSST1
        '
        Me.TSST1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TSST1.FormattingEnabled = True
        Me.TSST1.Location = New System.Drawing.Point(450, 56)
        Me.TSST1.MaxDropDownItems = 12
        Me.TSST1.Name = "TSST1"
        Me.TSST1.Size = New System.Drawing.Size(60, 23)
        Me.TSST1.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(516, 59)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Frame:"
        '
        'TSB1
        '
        Me.TSB1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TSB1.FormattingEnabled = True
        Me.TSB1.Location = New System.Drawing.Point(565, 56)
        Me.TSB1.MaxDropDownItems = 12
        Me.TSB1.Name = "TSB1"
        Me.TSB1.Size = New System.Drawing.Size(65, 23)
        Me.TSB1.TabIndex = 9
        '
        'RadD1
        '
        Me.RadD1.AutoSize = True
        Me.RadD1.Checked = True
        Me.RadD1.Location = New System.Drawing.Point(8, 90)
        Me.RadD1.Name = "RadD1"
        Me.RadD1.TabIndex = 10
        Me.RadD1.TabStop = True
        Me.RadD1.Text = "Single line"
        '
        'RadS1
        '
        Me.RadS1.AutoSize = True
        Me.RadS1.Location = New System.Drawing.Point(120, 90)
        Me.RadS1.Name = "RadS1"
        Me.RadS1.TabIndex = 11
        Me.RadS1.Text = "Multi line"
        '
        'ChSF1
        '
        Me.ChSF1.AutoSize = True
        Me.ChSF1.Location = New System.Drawing.Point(250, 90)
        Me.ChSF1.Name = "ChSF1"
        Me.ChSF1.TabIndex = 12
        Me.ChSF1.Text = "Flash"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(390, 93)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "X/Y:"
        '
        'XPdata1
        '
        Me.XPdata1.Location = New System.Drawing.Point(480, 90)
        Me.XPdata1.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.XPdata1.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.XPdata1.Name = "XPdata1"
        Me.XPdata1.Size = New System.Drawing.Size(60, 23)
        Me.XPdata1.TabIndex = 13
        '
        'YPdata1
        '
        Me.YPdata1.Location = New System.Drawing.Point(550, 90)
        Me.YPdata1.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.YPdata1.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.YPdata1.Name = "YPdata1"
        Me.YPdata1.Size = New System.Drawing.Size(60, 23)
        Me.YPdata1.TabIndex = 14
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Font1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.FontSize1)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Color1)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Acont1)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.TSS1)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.TSST1)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.TSB1)
        Me.GroupBox2.Controls.Add(Me.RadD1)
        Me.GroupBox2.Controls.Add(Me.RadS1)
        Me.GroupBox2.Controls.Add(Me.ChSF1)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.XPdata1)
        Me.GroupBox2.Controls.Add(Me.YPdata1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 146)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(636, 122)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.Black
        Me.RichTextBox1.ForeColor = System.Drawing.Color.White
        Me.RichTextBox1.Location = New System.Drawing.Point(12, 276)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(636, 110)
        Me.RichTextBox1.TabIndex = 16
        Me.RichTextBox1.Text = ""
        '
        'Ric2
        '
        Me.Ric2.Location = New System.Drawing.Point(12, 276)
        Me.Ric2.Name = "Ric2"
        Me.Ric2.Size = New System.Drawing.Size(88, 20)
        Me.Ric2.TabStop = False
        Me.Ric2.Visible = False
        '
        'RTYL1
        '
        Me.RTYL1.Location = New System.Drawing.Point(12, 300)
        Me.RTYL1.Name = "RTYL1"
        Me.RTYL1.Size = New System.Drawing.Size(68, 20)
        Me.RTYL1.TabStop = False
        Me.RTYL1.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(138, 396)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(91, 30)
        Me.Button1.TabIndex = 17
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(430, 396)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(91, 30)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'RGBImage
        '
        Me.RGBImage.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.RGBImage.ImageSize = New System.Drawing.Size(57, 16)
        Me.RGBImage.TransparentColor = System.Drawing.Color.Transparent
        '
        'EditForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(660, 438)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.RTYL1)
        Me.Controls.Add(Me.Ric2)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GB1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "EditForm"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GB1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.XPdata1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YPdata1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LTSB1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents MTSB1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents RTSB1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BTSB1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ITSB1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents UTSB1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GB1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Font1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FontSize1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Color1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Acont1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TSS1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TSST1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TSB1 As System.Windows.Forms.ComboBox
    Friend WithEvents RadD1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadS1 As System.Windows.Forms.RadioButton
    Friend WithEvents ChSF1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents XPdata1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents YPdata1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox1 As MonoStandIns.RtfRichTextBox
    Friend WithEvents Ric2 As System.Windows.Forms.RichTextBox
    Friend WithEvents RTYL1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents RGBImage As System.Windows.Forms.ImageList

End Class
