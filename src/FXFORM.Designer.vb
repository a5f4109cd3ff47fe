<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FXForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FXForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Pan2 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TraY = New System.Windows.Forms.NumericUpDown()
        Me.TraX = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Lab4 = New System.Windows.Forms.Label()
        Me.Radi4 = New System.Windows.Forms.RadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Lab3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Lab2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Lab1 = New System.Windows.Forms.Label()
        Me.Radi3 = New System.Windows.Forms.RadioButton()
        Me.Radi2 = New System.Windows.Forms.RadioButton()
        Me.Radi1 = New System.Windows.Forms.RadioButton()
        Me.Pi1 = New System.Windows.Forms.PictureBox()
        Me.Pan1 = New System.Windows.Forms.Panel()
        Me.Pic12 = New System.Windows.Forms.PictureBox()
        Me.Ra12 = New System.Windows.Forms.RadioButton()
        Me.Pic11 = New System.Windows.Forms.PictureBox()
        Me.Ra11 = New System.Windows.Forms.RadioButton()
        Me.Pic10 = New System.Windows.Forms.PictureBox()
        Me.Ra10 = New System.Windows.Forms.RadioButton()
        Me.Pic7 = New System.Windows.Forms.PictureBox()
        Me.Ra7 = New System.Windows.Forms.RadioButton()
        Me.Pic4 = New System.Windows.Forms.PictureBox()
        Me.Ra4 = New System.Windows.Forms.RadioButton()
        Me.Pic9 = New System.Windows.Forms.PictureBox()
        Me.Ra9 = New System.Windows.Forms.RadioButton()
        Me.Pic8 = New System.Windows.Forms.PictureBox()
        Me.Ra8 = New System.Windows.Forms.RadioButton()
        Me.Pic6 = New System.Windows.Forms.PictureBox()
        Me.Ra6 = New System.Windows.Forms.RadioButton()
        Me.Pic5 = New System.Windows.Forms.PictureBox()
        Me.Ra5 = New System.Windows.Forms.RadioButton()
        Me.Pic3 = New System.Windows.Forms.PictureBox()
        Me.Ra3 = New System.Windows.Forms.RadioButton()
        Me.Pic2 = New System.Windows.Forms.PictureBox()
        Me.Ra2 = New System.Windows.Forms.RadioButton()
        Me.Pic1 = New System.Windows.Forms.PictureBox()
        Me.Ra1 = New System.Windows.Forms.RadioButton()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Pan2.SuspendLayout()
        CType(Me.TraY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TraX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Pi1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pan1.SuspendLayout()
        CType(Me.Pic12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 15)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(169, 486)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "步骤"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Location = New System.Drawing.Point(8, 158)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "2.分区的设置"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 108)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "1.分区的选择"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Pan2)
        Me.GroupBox2.Controls.Add(Me.Pan1)
        Me.GroupBox2.Location = New System.Drawing.Point(181, 15)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(1495, 429)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "分区的选择"
        '
        'Pan2
        '
        Me.Pan2.Controls.Add(Me.Label4)
        Me.Pan2.Controls.Add(Me.Label3)
        Me.Pan2.Controls.Add(Me.TraY)
        Me.Pan2.Controls.Add(Me.TraX)
        Me.Pan2.Controls.Add(Me.GroupBox3)
        Me.Pan2.Controls.Add(Me.Pi1)
        Me.Pan2.Location = New System.Drawing.Point(817, 19)
        Me.Pan2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Pan2.Name = "Pan2"
        Me.Pan2.Size = New System.Drawing.Size(667, 402)
        Me.Pan2.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(475, 291)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 18)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Y:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(475, 245)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 18)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "X:"
        '
        'TraY
        '
        Me.TraY.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TraY.Increment = New Decimal(New Integer() {8, 0, 0, 0})
        Me.TraY.Location = New System.Drawing.Point(511, 285)
        Me.TraY.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TraY.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.TraY.Name = "TraY"
        Me.TraY.ReadOnly = True
        Me.TraY.Size = New System.Drawing.Size(61, 27)
        Me.TraY.TabIndex = 3
        Me.TraY.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'TraX
        '
        Me.TraX.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TraX.Increment = New Decimal(New Integer() {8, 0, 0, 0})
        Me.TraX.Location = New System.Drawing.Point(511, 241)
        Me.TraX.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TraX.Minimum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.TraX.Name = "TraX"
        Me.TraX.ReadOnly = True
        Me.TraX.Size = New System.Drawing.Size(65, 27)
        Me.TraX.TabIndex = 2
        Me.TraX.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Panel4)
        Me.GroupBox3.Controls.Add(Me.Radi4)
        Me.GroupBox3.Controls.Add(Me.Panel3)
        Me.GroupBox3.Controls.Add(Me.Panel2)
        Me.GroupBox3.Controls.Add(Me.Panel1)
        Me.GroupBox3.Controls.Add(Me.Radi3)
        Me.GroupBox3.Controls.Add(Me.Radi2)
        Me.GroupBox3.Controls.Add(Me.Radi1)
        Me.GroupBox3.Location = New System.Drawing.Point(101, 176)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Size = New System.Drawing.Size(365, 191)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Lab4)
        Me.Panel4.Location = New System.Drawing.Point(151, 154)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(186, 27)
        Me.Panel4.TabIndex = 8
        '
        'Lab4
        '
        Me.Lab4.AutoSize = True
        Me.Lab4.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Lab4.Location = New System.Drawing.Point(8, 5)
        Me.Lab4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lab4.Name = "Lab4"
        Me.Lab4.Size = New System.Drawing.Size(98, 18)
        Me.Lab4.TabIndex = 1
        Me.Lab4.Text = "X:32 ,Y:16"
        '
        'Radi4
        '
        Me.Radi4.AutoSize = True
        Me.Radi4.Image = CType(resources.GetObject("Radi4.Image"), System.Drawing.Image)
        Me.Radi4.Location = New System.Drawing.Point(17, 158)
        Me.Radi4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Radi4.Name = "Radi4"
        Me.Radi4.Size = New System.Drawing.Size(98, 19)
        Me.Radi4.TabIndex = 7
        Me.Radi4.Text = "分区 IV"
        Me.Radi4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Radi4.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Lab3)
        Me.Panel3.Location = New System.Drawing.Point(151, 110)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(186, 27)
        Me.Panel3.TabIndex = 5
        '
        'Lab3
        '
        Me.Lab3.AutoSize = True
        Me.Lab3.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Lab3.Location = New System.Drawing.Point(8, 5)
        Me.Lab3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lab3.Name = "Lab3"
        Me.Lab3.Size = New System.Drawing.Size(98, 18)
        Me.Lab3.TabIndex = 1
        Me.Lab3.Text = "X:32 ,Y:16"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Lab2)
        Me.Panel2.Location = New System.Drawing.Point(151, 65)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(186, 27)
        Me.Panel2.TabIndex = 4
        '
        'Lab2
        '
        Me.Lab2.AutoSize = True
        Me.Lab2.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Lab2.Location = New System.Drawing.Point(8, 4)
        Me.Lab2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lab2.Name = "Lab2"
        Me.Lab2.Size = New System.Drawing.Size(98, 18)
        Me.Lab2.TabIndex = 1
        Me.Lab2.Text = "X:32 ,Y:16"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Lab1)
        Me.Panel1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel1.Location = New System.Drawing.Point(151, 21)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(186, 27)
        Me.Panel1.TabIndex = 3
        '
        'Lab1
        '
        Me.Lab1.AutoSize = True
        Me.Lab1.Location = New System.Drawing.Point(8, 5)
        Me.Lab1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lab1.Name = "Lab1"
        Me.Lab1.Size = New System.Drawing.Size(98, 18)
        Me.Lab1.TabIndex = 0
        Me.Lab1.Text = "X:32 ,Y:16"
        '
        'Radi3
        '
        Me.Radi3.AutoSize = True
        Me.Radi3.Image = CType(resources.GetObject("Radi3.Image"), System.Drawing.Image)
        Me.Radi3.Location = New System.Drawing.Point(17, 115)
        Me.Radi3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Radi3.Name = "Radi3"
        Me.Radi3.Size = New System.Drawing.Size(97, 19)
        Me.Radi3.TabIndex = 2
        Me.Radi3.Text = "分区 Ⅲ"
        Me.Radi3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Radi3.UseVisualStyleBackColor = True
        '
        'Radi2
        '
        Me.Radi2.AutoSize = True
        Me.Radi2.Image = CType(resources.GetObject("Radi2.Image"), System.Drawing.Image)
        Me.Radi2.Location = New System.Drawing.Point(17, 70)
        Me.Radi2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Radi2.Name = "Radi2"
        Me.Radi2.Size = New System.Drawing.Size(97, 19)
        Me.Radi2.TabIndex = 1
        Me.Radi2.Text = "分区 Ⅱ"
        Me.Radi2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Radi2.UseVisualStyleBackColor = True
        '
        'Radi1
        '
        Me.Radi1.AutoSize = True
        Me.Radi1.Image = CType(resources.GetObject("Radi1.Image"), System.Drawing.Image)
        Me.Radi1.Location = New System.Drawing.Point(17, 26)
        Me.Radi1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Radi1.Name = "Radi1"
        Me.Radi1.Size = New System.Drawing.Size(97, 19)
        Me.Radi1.TabIndex = 0
        Me.Radi1.Text = "分区 Ⅰ"
        Me.Radi1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Radi1.UseVisualStyleBackColor = True
        '
        'Pi1
        '
        Me.Pi1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pi1.Location = New System.Drawing.Point(101, 45)
        Me.Pi1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Pi1.Name = "Pi1"
        Me.Pi1.Size = New System.Drawing.Size(469, 86)
        Me.Pi1.TabIndex = 0
        Me.Pi1.TabStop = False
        '
        'Pan1
        '
        Me.Pan1.Controls.Add(Me.Pic12)
        Me.Pan1.Controls.Add(Me.Ra12)
        Me.Pan1.Controls.Add(Me.Pic11)
        Me.Pan1.Controls.Add(Me.Ra11)
        Me.Pan1.Controls.Add(Me.Pic10)
        Me.Pan1.Controls.Add(Me.Ra10)
        Me.Pan1.Controls.Add(Me.Pic7)
        Me.Pan1.Controls.Add(Me.Ra7)
        Me.Pan1.Controls.Add(Me.Pic4)
        Me.Pan1.Controls.Add(Me.Ra4)
        Me.Pan1.Controls.Add(Me.Pic9)
        Me.Pan1.Controls.Add(Me.Ra9)
        Me.Pan1.Controls.Add(Me.Pic8)
        Me.Pan1.Controls.Add(Me.Ra8)
        Me.Pan1.Controls.Add(Me.Pic6)
        Me.Pan1.Controls.Add(Me.Ra6)
        Me.Pan1.Controls.Add(Me.Pic5)
        Me.Pan1.Controls.Add(Me.Ra5)
        Me.Pan1.Controls.Add(Me.Pic3)
        Me.Pan1.Controls.Add(Me.Ra3)
        Me.Pan1.Controls.Add(Me.Pic2)
        Me.Pan1.Controls.Add(Me.Ra2)
        Me.Pan1.Controls.Add(Me.Pic1)
        Me.Pan1.Controls.Add(Me.Ra1)
        Me.Pan1.Location = New System.Drawing.Point(20, 19)
        Me.Pan1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Pan1.Name = "Pan1"
        Me.Pan1.Size = New System.Drawing.Size(731, 402)
        Me.Pan1.TabIndex = 0
        '
        'Pic12
        '
        Me.Pic12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic12.Enabled = False
        Me.Pic12.Image = CType(resources.GetObject("Pic12.Image"), System.Drawing.Image)
        Me.Pic12.Location = New System.Drawing.Point(296, 314)
        Me.Pic12.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Pic12.Name = "Pic12"
        Me.Pic12.Size = New System.Drawing.Size(124, 52)
        Me.Pic12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic12.TabIndex = 50
        Me.Pic12.TabStop = False
        Me.Pic12.Visible = False
        '
        'Ra12
        '
        Me.Ra12.AutoSize = True
        Me.Ra12.Enabled = False
        Me.Ra12.Location = New System.Drawing.Point(245, 338)
        Me.Ra12.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Ra12.Name = "Ra12"
        Me.Ra12.Size = New System.Drawing.Size(52, 19)
        Me.Ra12.TabIndex = 49
        Me.Ra12.Text = "12."
        Me.Ra12.UseVisualStyleBackColor = True
        Me.Ra12.Visible = False
        '
        'Pic11
        '
        Me.Pic11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic11.Enabled = False
        Me.Pic11.Image = CType(resources.GetObject("Pic11.Image"), System.Drawing.Image)
        Me.Pic11.Location = New System.Drawing.Point(61, 314)
        Me.Pic11.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Pic11.Name = "Pic11"
        Me.Pic11.Size = New System.Drawing.Size(124, 52)
        Me.Pic11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic11.TabIndex = 48
        Me.Pic11.TabStop = False
        Me.Pic11.Visible = False
        '
        'Ra11
        '
        Me.Ra11.AutoSize = True
        Me.Ra11.Enabled = False
        Me.Ra11.Location = New System.Drawing.Point(11, 338)
        Me.Ra11.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Ra11.Name = "Ra11"
        Me.Ra11.Size = New System.Drawing.Size(52, 19)
        Me.Ra11.TabIndex = 47
        Me.Ra11.Text = "11."
        Me.Ra11.UseVisualStyleBackColor = True
        Me.Ra11.Visible = False
        '
        'Pic10
        '
        Me.Pic10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic10.Enabled = False
        Me.Pic10.Image = CType(resources.GetObject("Pic10.Image"), System.Drawing.Image)
        Me.Pic10.Location = New System.Drawing.Point(536, 314)
        Me.Pic10.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Pic10.Name = "Pic10"
        Me.Pic10.Size = New System.Drawing.Size(124, 52)
        Me.Pic10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic10.TabIndex = 46
        Me.Pic10.TabStop = False
        Me.Pic10.Visible = False
        '
        'Ra10
        '
        Me.Ra10.AutoSize = True
        Me.Ra10.Enabled = False
        Me.Ra10.Location = New System.Drawing.Point(485, 338)
        Me.Ra10.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Ra10.Name = "Ra10"
        Me.Ra10.Size = New System.Drawing.Size(52, 19)
        Me.Ra10.TabIndex = 45
        Me.Ra10.Text = "10."
        Me.Ra10.UseVisualStyleBackColor = True
        Me.Ra10.Visible = False
        '
        'Pic7
        '
        Me.Pic7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic7.Enabled = False
        Me.Pic7.Image = CType(resources.GetObject("Pic7.Image"), System.Drawing.Image)
        Me.Pic7.Location = New System.Drawing.Point(536, 239)
        Me.Pic7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Pic7.Name = "Pic7"
        Me.Pic7.Size = New System.Drawing.Size(124, 52)
        Me.Pic7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic7.TabIndex = 44
        Me.Pic7.TabStop = False
        Me.Pic7.Visible = False
        '
        'Ra7
        '
        Me.Ra7.AutoSize = True
        Me.Ra7.Enabled = False
        Me.Ra7.Location = New System.Drawing.Point(485, 253)
        Me.Ra7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Ra7.Name = "Ra7"
        Me.Ra7.Size = New System.Drawing.Size(44, 19)
        Me.Ra7.TabIndex = 43
        Me.Ra7.Text = "7."
        Me.Ra7.UseVisualStyleBackColor = True
        Me.Ra7.Visible = False
        '
        'Pic4
        '
        Me.Pic4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic4.Enabled = False
        Me.Pic4.Image = CType(resources.GetObject("Pic4.Image"), System.Drawing.Image)
        Me.Pic4.Location = New System.Drawing.Point(61, 241)
        Me.Pic4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Pic4.Name = "Pic4"
        Me.Pic4.Size = New System.Drawing.Size(124, 52)
        Me.Pic4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic4.TabIndex = 42
        Me.Pic4.TabStop = False
        Me.Pic4.Visible = False
        '
        'Ra4
        '
        Me.Ra4.AutoSize = True
        Me.Ra4.Enabled = False
        Me.Ra4.Location = New System.Drawing.Point(11, 262)
        Me.Ra4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Ra4.Name = "Ra4"
        Me.Ra4.Size = New System.Drawing.Size(44, 19)
        Me.Ra4.TabIndex = 41
        Me.Ra4.Text = "4."
        Me.Ra4.UseVisualStyleBackColor = True
        Me.Ra4.Visible = False
        '
        'Pic9
        '
        Me.Pic9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic9.Image = CType(resources.GetObject("Pic9.Image"), System.Drawing.Image)
        Me.Pic9.Location = New System.Drawing.Point(296, 165)
        Me.Pic9.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Pic9.Name = "Pic9"
        Me.Pic9.Size = New System.Drawing.Size(124, 52)
        Me.Pic9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic9.TabIndex = 40
        Me.Pic9.TabStop = False
        '
        'Ra9
        '
        Me.Ra9.AutoSize = True
        Me.Ra9.Location = New System.Drawing.Point(245, 188)
        Me.Ra9.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Ra9.Name = "Ra9"
        Me.Ra9.Size = New System.Drawing.Size(44, 19)
        Me.Ra9.TabIndex = 39
        Me.Ra9.Text = "6."
        Me.Ra9.UseVisualStyleBackColor = True
        '
        'Pic8
        '
        Me.Pic8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic8.Image = CType(resources.GetObject("Pic8.Image"), System.Drawing.Image)
        Me.Pic8.Location = New System.Drawing.Point(61, 165)
        Me.Pic8.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Pic8.Name = "Pic8"
        Me.Pic8.Size = New System.Drawing.Size(124, 52)
        Me.Pic8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic8.TabIndex = 38
        Me.Pic8.TabStop = False
        '
        'Ra8
        '
        Me.Ra8.AutoSize = True
        Me.Ra8.Location = New System.Drawing.Point(11, 188)
        Me.Ra8.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Ra8.Name = "Ra8"
        Me.Ra8.Size = New System.Drawing.Size(44, 19)
        Me.Ra8.TabIndex = 37
        Me.Ra8.Text = "5."
        Me.Ra8.UseVisualStyleBackColor = True
        '
        'Pic6
        '
        Me.Pic6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic6.Enabled = False
        Me.Pic6.Image = CType(resources.GetObject("Pic6.Image"), System.Drawing.Image)
        Me.Pic6.Location = New System.Drawing.Point(296, 239)
        Me.Pic6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Pic6.Name = "Pic6"
        Me.Pic6.Size = New System.Drawing.Size(124, 52)
        Me.Pic6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic6.TabIndex = 36
        Me.Pic6.TabStop = False
        Me.Pic6.Visible = False
        '
        'Ra6
        '
        Me.Ra6.AutoSize = True
        Me.Ra6.Enabled = False
        Me.Ra6.Location = New System.Drawing.Point(245, 253)
        Me.Ra6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Ra6.Name = "Ra6"
        Me.Ra6.Size = New System.Drawing.Size(44, 19)
        Me.Ra6.TabIndex = 35
        Me.Ra6.Text = "6."
        Me.Ra6.UseVisualStyleBackColor = True
        Me.Ra6.Visible = False
        '
        'Pic5
        '
        Me.Pic5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic5.Image = CType(resources.GetObject("Pic5.Image"), System.Drawing.Image)
        Me.Pic5.Location = New System.Drawing.Point(536, 89)
        Me.Pic5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Pic5.Name = "Pic5"
        Me.Pic5.Size = New System.Drawing.Size(124, 52)
        Me.Pic5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic5.TabIndex = 34
        Me.Pic5.TabStop = False
        '
        'Ra5
        '
        Me.Ra5.AutoSize = True
        Me.Ra5.Location = New System.Drawing.Point(485, 112)
        Me.Ra5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Ra5.Name = "Ra5"
        Me.Ra5.Size = New System.Drawing.Size(44, 19)
        Me.Ra5.TabIndex = 33
        Me.Ra5.Text = "4."
        Me.Ra5.UseVisualStyleBackColor = True
        '
        'Pic3
        '
        Me.Pic3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic3.Enabled = False
        Me.Pic3.Image = CType(resources.GetObject("Pic3.Image"), System.Drawing.Image)
        Me.Pic3.Location = New System.Drawing.Point(296, 89)
        Me.Pic3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Pic3.Name = "Pic3"
        Me.Pic3.Size = New System.Drawing.Size(124, 52)
        Me.Pic3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic3.TabIndex = 32
        Me.Pic3.TabStop = False
        '
        'Ra3
        '
        Me.Ra3.AutoSize = True
        Me.Ra3.Enabled = False
        Me.Ra3.Location = New System.Drawing.Point(245, 112)
        Me.Ra3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Ra3.Name = "Ra3"
        Me.Ra3.Size = New System.Drawing.Size(44, 19)
        Me.Ra3.TabIndex = 31
        Me.Ra3.Text = "3."
        Me.Ra3.UseVisualStyleBackColor = True
        '
        'Pic2
        '
        Me.Pic2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic2.Image = CType(resources.GetObject("Pic2.Image"), System.Drawing.Image)
        Me.Pic2.Location = New System.Drawing.Point(61, 89)
        Me.Pic2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Pic2.Name = "Pic2"
        Me.Pic2.Size = New System.Drawing.Size(124, 52)
        Me.Pic2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic2.TabIndex = 30
        Me.Pic2.TabStop = False
        '
        'Ra2
        '
        Me.Ra2.AutoSize = True
        Me.Ra2.Location = New System.Drawing.Point(11, 112)
        Me.Ra2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Ra2.Name = "Ra2"
        Me.Ra2.Size = New System.Drawing.Size(44, 19)
        Me.Ra2.TabIndex = 29
        Me.Ra2.Text = "2."
        Me.Ra2.UseVisualStyleBackColor = True
        '
        'Pic1
        '
        Me.Pic1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic1.Image = CType(resources.GetObject("Pic1.Image"), System.Drawing.Image)
        Me.Pic1.Location = New System.Drawing.Point(61, 12)
        Me.Pic1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(124, 52)
        Me.Pic1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic1.TabIndex = 28
        Me.Pic1.TabStop = False
        '
        'Ra1
        '
        Me.Ra1.AutoSize = True
        Me.Ra1.Location = New System.Drawing.Point(11, 32)
        Me.Ra1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Ra1.Name = "Ra1"
        Me.Ra1.Size = New System.Drawing.Size(44, 19)
        Me.Ra1.TabIndex = 15
        Me.Ra1.Text = "1."
        Me.Ra1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(704, 468)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(91, 38)
        Me.Button3.TabIndex = 8
        Me.Button3.Text = "Cancel"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(497, 468)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(92, 38)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "Next >>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(295, 468)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(96, 38)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "<< Last"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FXForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(1728, 516)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FXForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "FXForm1"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.Pan2.ResumeLayout(False)
        Me.Pan2.PerformLayout()
        CType(Me.TraY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TraX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Pi1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pan1.ResumeLayout(False)
        Me.Pan1.PerformLayout()
        CType(Me.Pic12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Pan2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TraY As System.Windows.Forms.NumericUpDown
    Friend WithEvents TraX As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Lab3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Lab2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Lab1 As System.Windows.Forms.Label
    Friend WithEvents Radi3 As System.Windows.Forms.RadioButton
    Friend WithEvents Radi2 As System.Windows.Forms.RadioButton
    Friend WithEvents Radi1 As System.Windows.Forms.RadioButton
    Friend WithEvents Pi1 As System.Windows.Forms.PictureBox
    Friend WithEvents Pan1 As System.Windows.Forms.Panel
    Friend WithEvents Pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents Ra1 As System.Windows.Forms.RadioButton
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Lab4 As System.Windows.Forms.Label
    Friend WithEvents Radi4 As System.Windows.Forms.RadioButton
    Friend WithEvents Pic3 As System.Windows.Forms.PictureBox
    Friend WithEvents Ra3 As System.Windows.Forms.RadioButton
    Friend WithEvents Pic2 As System.Windows.Forms.PictureBox
    Friend WithEvents Ra2 As System.Windows.Forms.RadioButton
    Friend WithEvents Pic9 As System.Windows.Forms.PictureBox
    Friend WithEvents Ra9 As System.Windows.Forms.RadioButton
    Friend WithEvents Pic8 As System.Windows.Forms.PictureBox
    Friend WithEvents Ra8 As System.Windows.Forms.RadioButton
    Friend WithEvents Pic6 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic5 As System.Windows.Forms.PictureBox
    Friend WithEvents Ra5 As System.Windows.Forms.RadioButton
    Friend WithEvents Pic10 As System.Windows.Forms.PictureBox
    Friend WithEvents Ra10 As System.Windows.Forms.RadioButton
    Friend WithEvents Pic7 As System.Windows.Forms.PictureBox
    Friend WithEvents Ra7 As System.Windows.Forms.RadioButton
    Friend WithEvents Pic4 As System.Windows.Forms.PictureBox
    Friend WithEvents Ra4 As System.Windows.Forms.RadioButton
    Friend WithEvents Pic12 As System.Windows.Forms.PictureBox
    Friend WithEvents Ra12 As System.Windows.Forms.RadioButton
    Friend WithEvents Pic11 As System.Windows.Forms.PictureBox
    Friend WithEvents Ra11 As System.Windows.Forms.RadioButton
    Friend WithEvents Ra6 As System.Windows.Forms.RadioButton
End Class
