Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("1.LED")
        Me.FileTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewFile1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFile1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFile1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.asSaveFile1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Exte1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolT = New System.Windows.Forms.ToolStripMenuItem()
        Me.JiaoshiLED = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.SendledTool2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UPSend1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LanguageT = New System.Windows.Forms.ToolStripMenuItem()
        Me.LTOOLS0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LTOOLS1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LTOOLS2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LTOOLS3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LTOOLS4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.MeS1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TS_MODE16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TS_MODE24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Top1 = New System.Windows.Forms.ToolStrip()
        Me.TBEZ1 = New System.Windows.Forms.ToolStripButton()
        Me.TBFZ1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.TSCOM = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.FindLEDTool = New System.Windows.Forms.ToolStripButton()
        Me.JiaoShiLED2 = New System.Windows.Forms.ToolStripButton()
        Me.SendLEDTool = New System.Windows.Forms.ToolStripButton()
        Me.SendALLLED = New System.Windows.Forms.ToolStripButton()
        Me.USBLEDTool = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Exit2 = New System.Windows.Forms.ToolStripButton()
        Me.FPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.StS1 = New System.Windows.Forms.StatusStrip()
        Me.Type1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ZktextTool = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Jindu1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.SYSIL1 = New System.Windows.Forms.ImageList(Me.components)
        Me.CTR1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TxtTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.WRTF1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.DateTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.THTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.DelTool4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CPD1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NewJM1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.COPY1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PASTE1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DELJM1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComSP1 = New MonoStandIns.PolledSerialPort(Me.components)
        Me.SerialPort1 = New MonoStandIns.PolledSerialPort(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.RTBSave1 = New System.Windows.Forms.RichTextBox()
        Me.JMRTF1 = New System.Windows.Forms.RichTextBox()
        Me.None1 = New System.Windows.Forms.PictureBox()
        Me.Ri1 = New MonoStandIns.RtfRichTextBox()
        Me.P485 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.Add1 = New System.Windows.Forms.ToolStripButton()
        Me.RS485AddAll1 = New System.Windows.Forms.ToolStripButton()
        Me.Del1 = New System.Windows.Forms.ToolStripButton()
        Me.TrV1 = New System.Windows.Forms.TreeView()
        Me.RS485 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RS485Add = New System.Windows.Forms.ToolStripMenuItem()
        Me.RS485AddAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.RS485Del = New System.Windows.Forms.ToolStripMenuItem()
        Me.QingKOng1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Im485 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TBINTxT1 = New System.Windows.Forms.ToolStripButton()
        Me.NewJM2 = New System.Windows.Forms.ToolStripButton()
        Me.COPY2 = New System.Windows.Forms.ToolStripButton()
        Me.PASTE2 = New System.Windows.Forms.ToolStripButton()
        Me.DELJM2 = New System.Windows.Forms.ToolStripButton()
        Me.TBPCL1 = New System.Windows.Forms.ToolStripButton()
        Me.SendAllData1 = New System.Windows.Forms.RichTextBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.MeS1.SuspendLayout()
        Me.Top1.SuspendLayout()
        Me.StS1.SuspendLayout()
        Me.CTR1.SuspendLayout()
        Me.CPD1.SuspendLayout()
        CType(Me.None1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.P485.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.RS485.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FileTool
        '
        Me.FileTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewFile1, Me.OpenFile1, Me.SaveFile1, Me.asSaveFile1, Me.ToolStripSeparator1, Me.Exte1})
        Me.FileTool.Font = New System.Drawing.Font("Arial", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileTool.Name = "FileTool"
        Me.FileTool.Size = New System.Drawing.Size(83, 25)
        Me.FileTool.Text = "文件(&F)"
        '
        'NewFile1
        '
        Me.NewFile1.Image = CType(resources.GetObject("NewFile1.Image"), System.Drawing.Image)
        Me.NewFile1.Name = "NewFile1"
        Me.NewFile1.Size = New System.Drawing.Size(224, 26)
        Me.NewFile1.Text = "新建(&N)"
        '
        'OpenFile1
        '
        Me.OpenFile1.Image = CType(resources.GetObject("OpenFile1.Image"), System.Drawing.Image)
        Me.OpenFile1.Name = "OpenFile1"
        Me.OpenFile1.Size = New System.Drawing.Size(224, 26)
        Me.OpenFile1.Text = "打开(&O)"
        '
        'SaveFile1
        '
        Me.SaveFile1.Image = CType(resources.GetObject("SaveFile1.Image"), System.Drawing.Image)
        Me.SaveFile1.Name = "SaveFile1"
        Me.SaveFile1.Size = New System.Drawing.Size(224, 26)
        Me.SaveFile1.Text = "保存(&S)"
        '
        'asSaveFile1
        '
        Me.asSaveFile1.Image = CType(resources.GetObject("asSaveFile1.Image"), System.Drawing.Image)
        Me.asSaveFile1.Name = "asSaveFile1"
        Me.asSaveFile1.Size = New System.Drawing.Size(224, 26)
        Me.asSaveFile1.Text = "另存为..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(221, 6)
        '
        'Exte1
        '
        Me.Exte1.Image = CType(resources.GetObject("Exte1.Image"), System.Drawing.Image)
        Me.Exte1.Name = "Exte1"
        Me.Exte1.Size = New System.Drawing.Size(224, 26)
        Me.Exte1.Text = "退出(&X)"
        '
        'ToolT
        '
        Me.ToolT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JiaoshiLED, Me.ToolStripSeparator5, Me.SendledTool2, Me.UPSend1})
        Me.ToolT.Font = New System.Drawing.Font("Arial", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolT.Name = "ToolT"
        Me.ToolT.Size = New System.Drawing.Size(84, 25)
        Me.ToolT.Text = "工具(&T)"
        '
        'JiaoshiLED
        '
        Me.JiaoshiLED.Image = CType(resources.GetObject("JiaoshiLED.Image"), System.Drawing.Image)
        Me.JiaoshiLED.Name = "JiaoshiLED"
        Me.JiaoshiLED.Size = New System.Drawing.Size(245, 26)
        Me.JiaoshiLED.Text = "校正屏体时钟..(&S)"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(242, 6)
        '
        'SendledTool2
        '
        Me.SendledTool2.Image = CType(resources.GetObject("SendledTool2.Image"), System.Drawing.Image)
        Me.SendledTool2.Name = "SendledTool2"
        Me.SendledTool2.Size = New System.Drawing.Size(245, 26)
        Me.SendledTool2.Text = "发送当前屏数据(&D)"
        '
        'UPSend1
        '
        Me.UPSend1.Image = CType(resources.GetObject("UPSend1.Image"), System.Drawing.Image)
        Me.UPSend1.Name = "UPSend1"
        Me.UPSend1.Size = New System.Drawing.Size(245, 26)
        Me.UPSend1.Text = "U盘发送"
        '
        'LanguageT
        '
        Me.LanguageT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LTOOLS0, Me.LTOOLS1, Me.LTOOLS2, Me.LTOOLS3, Me.LTOOLS4})
        Me.LanguageT.Font = New System.Drawing.Font("Arial", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LanguageT.Name = "LanguageT"
        Me.LanguageT.Size = New System.Drawing.Size(82, 25)
        Me.LanguageT.Text = "语言(&L)"
        '
        'LTOOLS0
        '
        Me.LTOOLS0.Name = "LTOOLS0"
        Me.LTOOLS0.Size = New System.Drawing.Size(201, 26)
        Me.LTOOLS0.Text = "自动选择(&A)"
        '
        'LTOOLS1
        '
        Me.LTOOLS1.Name = "LTOOLS1"
        Me.LTOOLS1.Size = New System.Drawing.Size(201, 26)
        Me.LTOOLS1.Text = "英文(&English)"
        '
        'LTOOLS2
        '
        Me.LTOOLS2.Name = "LTOOLS2"
        Me.LTOOLS2.Size = New System.Drawing.Size(201, 26)
        Me.LTOOLS2.Text = "简体中文(&C)"
        '
        'LTOOLS3
        '
        Me.LTOOLS3.Name = "LTOOLS3"
        Me.LTOOLS3.Size = New System.Drawing.Size(201, 26)
        Me.LTOOLS3.Text = "繁体中文(&T)"
        '
        'LTOOLS4
        '
        Me.LTOOLS4.Name = "LTOOLS4"
        Me.LTOOLS4.Size = New System.Drawing.Size(201, 26)
        Me.LTOOLS4.Text = "Korean"
        '
        'HelpTool
        '
        Me.HelpTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutTool})
        Me.HelpTool.Font = New System.Drawing.Font("Arial", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpTool.Name = "HelpTool"
        Me.HelpTool.Size = New System.Drawing.Size(85, 25)
        Me.HelpTool.Text = "帮助(&H)"
        '
        'AboutTool
        '
        Me.AboutTool.Name = "AboutTool"
        Me.AboutTool.Size = New System.Drawing.Size(145, 26)
        Me.AboutTool.Text = "关于..."
        '
        'MeS1
        '
        Me.MeS1.Font = New System.Drawing.Font("Arial", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MeS1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MeS1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileTool, Me.ToolT, Me.ToolStripMenuItem1, Me.LanguageT, Me.HelpTool})
        Me.MeS1.Location = New System.Drawing.Point(0, 0)
        Me.MeS1.Name = "MeS1"
        Me.MeS1.Padding = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.MeS1.Size = New System.Drawing.Size(1224, 29)
        Me.MeS1.TabIndex = 1
        Me.MeS1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TS_MODE16, Me.TS_MODE24})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(123, 25)
        Me.ToolStripMenuItem1.Text = "屏幕类型(&M)"
        '
        'TS_MODE16
        '
        Me.TS_MODE16.Name = "TS_MODE16"
        Me.TS_MODE16.Size = New System.Drawing.Size(186, 26)
        Me.TS_MODE16.Text = "U1664RG"
        '
        'TS_MODE24
        '
        Me.TS_MODE24.Name = "TS_MODE24"
        Me.TS_MODE24.Size = New System.Drawing.Size(186, 26)
        Me.TS_MODE24.Text = "U2480RGB"
        '
        'Top1
        '
        Me.Top1.Font = New System.Drawing.Font("Arial", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Top1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.Top1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TBEZ1, Me.TBFZ1, Me.ToolStripSeparator8, Me.ToolStripButton1, Me.TSCOM, Me.ToolStripSeparator3, Me.FindLEDTool, Me.JiaoShiLED2, Me.SendLEDTool, Me.SendALLLED, Me.USBLEDTool, Me.ToolStripSeparator4, Me.Exit2})
        Me.Top1.Location = New System.Drawing.Point(0, 29)
        Me.Top1.Name = "Top1"
        Me.Top1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.Top1.Size = New System.Drawing.Size(1224, 52)
        Me.Top1.TabIndex = 2
        Me.Top1.Text = "ToolStrip1"
        '
        'TBEZ1
        '
        Me.TBEZ1.Image = CType(resources.GetObject("TBEZ1.Image"), System.Drawing.Image)
        Me.TBEZ1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBEZ1.Name = "TBEZ1"
        Me.TBEZ1.Size = New System.Drawing.Size(86, 49)
        Me.TBEZ1.Text = "标准模式"
        Me.TBEZ1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'TBFZ1
        '
        Me.TBFZ1.Image = CType(resources.GetObject("TBFZ1.Image"), System.Drawing.Image)
        Me.TBFZ1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBFZ1.Name = "TBFZ1"
        Me.TBFZ1.Size = New System.Drawing.Size(86, 49)
        Me.TBFZ1.Text = "功能模式"
        Me.TBFZ1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.AutoSize = False
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(10, 38)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(86, 49)
        Me.ToolStripButton1.Text = "查串口号"
        Me.ToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'TSCOM
        '
        Me.TSCOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TSCOM.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.TSCOM.Items.AddRange(New Object() {"COM1", "COM12", "COM2", "COM99"})
        Me.TSCOM.MaxDropDownItems = 10
        Me.TSCOM.Name = "TSCOM"
        Me.TSCOM.Size = New System.Drawing.Size(103, 52)
        Me.TSCOM.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.AutoSize = False
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(10, 38)
        '
        'FindLEDTool
        '
        Me.FindLEDTool.Image = CType(resources.GetObject("FindLEDTool.Image"), System.Drawing.Image)
        Me.FindLEDTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FindLEDTool.Name = "FindLEDTool"
        Me.FindLEDTool.Size = New System.Drawing.Size(103, 49)
        Me.FindLEDTool.Text = "查找LED屏"
        Me.FindLEDTool.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'JiaoShiLED2
        '
        Me.JiaoShiLED2.AutoSize = False
        Me.JiaoShiLED2.Image = CType(resources.GetObject("JiaoShiLED2.Image"), System.Drawing.Image)
        Me.JiaoShiLED2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.JiaoShiLED2.Name = "JiaoShiLED2"
        Me.JiaoShiLED2.Size = New System.Drawing.Size(45, 45)
        Me.JiaoShiLED2.Text = "校时"
        Me.JiaoShiLED2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'SendLEDTool
        '
        Me.SendLEDTool.AutoSize = False
        Me.SendLEDTool.Image = CType(resources.GetObject("SendLEDTool.Image"), System.Drawing.Image)
        Me.SendLEDTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SendLEDTool.Name = "SendLEDTool"
        Me.SendLEDTool.Size = New System.Drawing.Size(45, 45)
        Me.SendLEDTool.Text = "发送"
        Me.SendLEDTool.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'SendALLLED
        '
        Me.SendALLLED.AutoSize = False
        Me.SendALLLED.Image = CType(resources.GetObject("SendALLLED.Image"), System.Drawing.Image)
        Me.SendALLLED.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SendALLLED.Name = "SendALLLED"
        Me.SendALLLED.Size = New System.Drawing.Size(45, 45)
        Me.SendALLLED.Text = "群发"
        Me.SendALLLED.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'USBLEDTool
        '
        Me.USBLEDTool.AutoSize = False
        Me.USBLEDTool.Image = CType(resources.GetObject("USBLEDTool.Image"), System.Drawing.Image)
        Me.USBLEDTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.USBLEDTool.Name = "USBLEDTool"
        Me.USBLEDTool.Size = New System.Drawing.Size(45, 45)
        Me.USBLEDTool.Text = "U盘"
        Me.USBLEDTool.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.AutoSize = False
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(10, 38)
        '
        'Exit2
        '
        Me.Exit2.AutoSize = False
        Me.Exit2.Image = CType(resources.GetObject("Exit2.Image"), System.Drawing.Image)
        Me.Exit2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Exit2.Name = "Exit2"
        Me.Exit2.Size = New System.Drawing.Size(45, 45)
        Me.Exit2.Text = "退出"
        Me.Exit2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'FPanel1
        '
        Me.FPanel1.AutoScroll = True
        Me.FPanel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FPanel1.Location = New System.Drawing.Point(197, 158)
        Me.FPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.FPanel1.Name = "FPanel1"
        Me.FPanel1.Size = New System.Drawing.Size(1016, 492)
        Me.FPanel1.TabIndex = 5
        '
        'StS1
        '
        Me.StS1.AutoSize = False
        Me.StS1.BackColor = System.Drawing.SystemColors.Control
        Me.StS1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StS1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StS1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Type1, Me.ZktextTool, Me.Jindu1})
        Me.StS1.Location = New System.Drawing.Point(0, 660)
        Me.StS1.Name = "StS1"
        Me.StS1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StS1.Size = New System.Drawing.Size(1224, 32)
        Me.StS1.TabIndex = 6
        Me.StS1.Text = "StatusStrip1"
        '
        'Type1
        '
        Me.Type1.AutoSize = False
        Me.Type1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.Type1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.Type1.Font = New System.Drawing.Font("Arial", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Type1.Name = "Type1"
        Me.Type1.Size = New System.Drawing.Size(160, 26)
        Me.Type1.Text = " Type:"
        Me.Type1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ZktextTool
        '
        Me.ZktextTool.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ZktextTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ZktextTool.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ZktextTool.Name = "ZktextTool"
        Me.ZktextTool.Size = New System.Drawing.Size(842, 26)
        Me.ZktextTool.Spring = True
        Me.ZktextTool.Text = "状态:"
        Me.ZktextTool.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Jindu1
        '
        Me.Jindu1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Jindu1.Maximum = 300
        Me.Jindu1.Name = "Jindu1"
        Me.Jindu1.Size = New System.Drawing.Size(200, 24)
        '
        'SYSIL1
        '
        Me.SYSIL1.ImageStream = CType(resources.GetObject("SYSIL1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.SYSIL1.TransparentColor = System.Drawing.Color.Transparent
        Me.SYSIL1.Images.SetKeyName(0, "73.bmp")
        Me.SYSIL1.Images.SetKeyName(1, "Edit.gif")
        Me.SYSIL1.Images.SetKeyName(2, "73.ico")
        Me.SYSIL1.Images.SetKeyName(3, "settings.png")
        '
        'CTR1
        '
        Me.CTR1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CTR1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.CTR1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TxtTool, Me.WRTF1, Me.TimeTool, Me.DateTool, Me.THTool, Me.DelTool4})
        Me.CTR1.Name = "ContextMenuStrip1"
        Me.CTR1.Size = New System.Drawing.Size(145, 160)
        '
        'TxtTool
        '
        Me.TxtTool.Image = CType(resources.GetObject("TxtTool.Image"), System.Drawing.Image)
        Me.TxtTool.Name = "TxtTool"
        Me.TxtTool.Size = New System.Drawing.Size(144, 26)
        Me.TxtTool.Text = "添加文字"
        '
        'WRTF1
        '
        Me.WRTF1.Image = CType(resources.GetObject("WRTF1.Image"), System.Drawing.Image)
        Me.WRTF1.Name = "WRTF1"
        Me.WRTF1.Size = New System.Drawing.Size(144, 26)
        Me.WRTF1.Text = "添加图文"
        '
        'TimeTool
        '
        Me.TimeTool.Image = CType(resources.GetObject("TimeTool.Image"), System.Drawing.Image)
        Me.TimeTool.Name = "TimeTool"
        Me.TimeTool.Size = New System.Drawing.Size(144, 26)
        Me.TimeTool.Text = "添加时间"
        '
        'DateTool
        '
        Me.DateTool.Image = CType(resources.GetObject("DateTool.Image"), System.Drawing.Image)
        Me.DateTool.Name = "DateTool"
        Me.DateTool.Size = New System.Drawing.Size(144, 26)
        Me.DateTool.Text = "添加日期"
        '
        'THTool
        '
        Me.THTool.Image = CType(resources.GetObject("THTool.Image"), System.Drawing.Image)
        Me.THTool.Name = "THTool"
        Me.THTool.Size = New System.Drawing.Size(144, 26)
        Me.THTool.Text = "添加温度"
        '
        'DelTool4
        '
        Me.DelTool4.Image = CType(resources.GetObject("DelTool4.Image"), System.Drawing.Image)
        Me.DelTool4.Name = "DelTool4"
        Me.DelTool4.Size = New System.Drawing.Size(144, 26)
        Me.DelTool4.Text = "Del..."
        '
        'CPD1
        '
        Me.CPD1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CPD1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.CPD1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewJM1, Me.COPY1, Me.PASTE1, Me.DELJM1})
        Me.CPD1.Name = "ContextMenuStrip1"
        Me.CPD1.Size = New System.Drawing.Size(145, 108)
        '
        'NewJM1
        '
        Me.NewJM1.Image = CType(resources.GetObject("NewJM1.Image"), System.Drawing.Image)
        Me.NewJM1.Name = "NewJM1"
        Me.NewJM1.Size = New System.Drawing.Size(144, 26)
        Me.NewJM1.Text = "新建节目"
        '
        'COPY1
        '
        Me.COPY1.Image = CType(resources.GetObject("COPY1.Image"), System.Drawing.Image)
        Me.COPY1.Name = "COPY1"
        Me.COPY1.Size = New System.Drawing.Size(144, 26)
        Me.COPY1.Text = "复制节目"
        '
        'PASTE1
        '
        Me.PASTE1.Image = CType(resources.GetObject("PASTE1.Image"), System.Drawing.Image)
        Me.PASTE1.Name = "PASTE1"
        Me.PASTE1.Size = New System.Drawing.Size(144, 26)
        Me.PASTE1.Text = "粘帖节目"
        '
        'DELJM1
        '
        Me.DELJM1.Image = CType(resources.GetObject("DELJM1.Image"), System.Drawing.Image)
        Me.DELJM1.Name = "DELJM1"
        Me.DELJM1.Size = New System.Drawing.Size(144, 26)
        Me.DELJM1.Text = "Del..."
        '
        'Timer1
        '
        Me.Timer1.Interval = 2000
        '
        'RTBSave1
        '
        Me.RTBSave1.Location = New System.Drawing.Point(1032, 12)
        Me.RTBSave1.Margin = New System.Windows.Forms.Padding(4)
        Me.RTBSave1.Name = "RTBSave1"
        Me.RTBSave1.Size = New System.Drawing.Size(179, 49)
        Me.RTBSave1.TabIndex = 40
        Me.RTBSave1.Text = ""
        Me.RTBSave1.Visible = False
        '
        'JMRTF1
        '
        Me.JMRTF1.Location = New System.Drawing.Point(976, 1)
        Me.JMRTF1.Margin = New System.Windows.Forms.Padding(4)
        Me.JMRTF1.Name = "JMRTF1"
        Me.JMRTF1.Size = New System.Drawing.Size(84, 60)
        Me.JMRTF1.TabIndex = 41
        Me.JMRTF1.Text = ""
        Me.JMRTF1.Visible = False
        '
        'None1
        '
        Me.None1.BackColor = System.Drawing.Color.Silver
        Me.None1.Location = New System.Drawing.Point(1092, 8)
        Me.None1.Margin = New System.Windows.Forms.Padding(4)
        Me.None1.Name = "None1"
        Me.None1.Size = New System.Drawing.Size(128, 60)
        Me.None1.TabIndex = 42
        Me.None1.TabStop = False
        Me.None1.Visible = False
        '
        'Ri1
        '
        Me.Ri1.BackColor = System.Drawing.SystemColors.MenuText
        Me.Ri1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Ri1.DetectUrls = False
        Me.Ri1.Location = New System.Drawing.Point(1069, 16)
        Me.Ri1.Margin = New System.Windows.Forms.Padding(4)
        Me.Ri1.Name = "Ri1"
        Me.Ri1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.Ri1.Size = New System.Drawing.Size(141, 35)
        Me.Ri1.TabIndex = 39
        Me.Ri1.Text = ""
        Me.Ri1.Visible = False
        Me.Ri1.WordWrap = False
        '
        'P485
        '
        Me.P485.Controls.Add(Me.GroupBox1)
        Me.P485.Location = New System.Drawing.Point(4, 94)
        Me.P485.Margin = New System.Windows.Forms.Padding(4)
        Me.P485.Name = "P485"
        Me.P485.Size = New System.Drawing.Size(189, 562)
        Me.P485.TabIndex = 43
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel7)
        Me.GroupBox1.Controls.Add(Me.TrV1)
        Me.GroupBox1.Location = New System.Drawing.Point(7, -2)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(171, 559)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "LED Sys"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.ToolStrip2)
        Me.Panel7.Location = New System.Drawing.Point(4, 18)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(163, 42)
        Me.Panel7.TabIndex = 25
        '
        'ToolStrip2
        '
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Add1, Me.RS485AddAll1, Me.Del1})
        Me.ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(163, 35)
        Me.ToolStrip2.TabIndex = 1
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'Add1
        '
        Me.Add1.AutoSize = False
        Me.Add1.Image = CType(resources.GetObject("Add1.Image"), System.Drawing.Image)
        Me.Add1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Add1.Name = "Add1"
        Me.Add1.Size = New System.Drawing.Size(34, 32)
        Me.Add1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RS485AddAll1
        '
        Me.RS485AddAll1.AutoSize = False
        Me.RS485AddAll1.Image = CType(resources.GetObject("RS485AddAll1.Image"), System.Drawing.Image)
        Me.RS485AddAll1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RS485AddAll1.Name = "RS485AddAll1"
        Me.RS485AddAll1.Size = New System.Drawing.Size(34, 32)
        Me.RS485AddAll1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'Del1
        '
        Me.Del1.AutoSize = False
        Me.Del1.Image = CType(resources.GetObject("Del1.Image"), System.Drawing.Image)
        Me.Del1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Del1.Name = "Del1"
        Me.Del1.Size = New System.Drawing.Size(34, 32)
        Me.Del1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'TrV1
        '
        Me.TrV1.BackColor = System.Drawing.SystemColors.Window
        Me.TrV1.ContextMenuStrip = Me.RS485
        Me.TrV1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TrV1.HideSelection = False
        Me.TrV1.HotTracking = True
        Me.TrV1.ImageIndex = 1
        Me.TrV1.ImageList = Me.Im485
        Me.TrV1.ItemHeight = 20
        Me.TrV1.Location = New System.Drawing.Point(7, 66)
        Me.TrV1.Margin = New System.Windows.Forms.Padding(4)
        Me.TrV1.Name = "TrV1"
        TreeNode1.Name = ""
        TreeNode1.Text = "1.LED"
        Me.TrV1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        Me.TrV1.SelectedImageIndex = 0
        Me.TrV1.ShowNodeToolTips = True
        Me.TrV1.ShowPlusMinus = False
        Me.TrV1.ShowRootLines = False
        Me.TrV1.Size = New System.Drawing.Size(155, 485)
        Me.TrV1.TabIndex = 20
        '
        'RS485
        '
        Me.RS485.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.RS485.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RS485Add, Me.RS485AddAll, Me.RS485Del, Me.QingKOng1})
        Me.RS485.Name = "CTS1"
        Me.RS485.Size = New System.Drawing.Size(128, 108)
        '
        'RS485Add
        '
        Me.RS485Add.Image = CType(resources.GetObject("RS485Add.Image"), System.Drawing.Image)
        Me.RS485Add.Name = "RS485Add"
        Me.RS485Add.Size = New System.Drawing.Size(127, 26)
        Me.RS485Add.Text = "增加"
        '
        'RS485AddAll
        '
        Me.RS485AddAll.Image = CType(resources.GetObject("RS485AddAll.Image"), System.Drawing.Image)
        Me.RS485AddAll.Name = "RS485AddAll"
        Me.RS485AddAll.Size = New System.Drawing.Size(127, 26)
        Me.RS485AddAll.Text = "批处理"
        '
        'RS485Del
        '
        Me.RS485Del.Image = CType(resources.GetObject("RS485Del.Image"), System.Drawing.Image)
        Me.RS485Del.Name = "RS485Del"
        Me.RS485Del.Size = New System.Drawing.Size(127, 26)
        Me.RS485Del.Text = "删除"
        '
        'QingKOng1
        '
        Me.QingKOng1.Image = CType(resources.GetObject("QingKOng1.Image"), System.Drawing.Image)
        Me.QingKOng1.Name = "QingKOng1"
        Me.QingKOng1.Size = New System.Drawing.Size(127, 26)
        Me.QingKOng1.Text = "清空"
        '
        'Im485
        '
        Me.Im485.ImageStream = CType(resources.GetObject("Im485.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Im485.TransparentColor = System.Drawing.Color.Transparent
        Me.Im485.Images.SetKeyName(0, "Monitor-X.png")
        Me.Im485.Images.SetKeyName(1, "Monitor111-X.png")
        Me.Im485.Images.SetKeyName(2, "37.png")
        Me.Im485.Images.SetKeyName(3, "36.png")
        Me.Im485.Images.SetKeyName(4, "Monitor.png")
        Me.Im485.Images.SetKeyName(5, "Monitor11111.png")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        Me.Panel1.Location = New System.Drawing.Point(195, 94)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1019, 58)
        Me.Panel1.TabIndex = 44
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TBINTxT1, Me.NewJM2, Me.COPY2, Me.PASTE2, Me.DELJM2, Me.TBPCL1})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1019, 51)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TBINTxT1
        '
        Me.TBINTxT1.Enabled = False
        Me.TBINTxT1.Image = CType(resources.GetObject("TBINTxT1.Image"), System.Drawing.Image)
        Me.TBINTxT1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBINTxT1.Name = "TBINTxT1"
        Me.TBINTxT1.Size = New System.Drawing.Size(69, 48)
        Me.TBINTxT1.Text = "导入TxT"
        Me.TBINTxT1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'NewJM2
        '
        Me.NewJM2.AutoSize = False
        Me.NewJM2.Image = CType(resources.GetObject("NewJM2.Image"), System.Drawing.Image)
        Me.NewJM2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewJM2.Name = "NewJM2"
        Me.NewJM2.Size = New System.Drawing.Size(64, 48)
        Me.NewJM2.Text = "添加"
        Me.NewJM2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'COPY2
        '
        Me.COPY2.AutoSize = False
        Me.COPY2.Image = CType(resources.GetObject("COPY2.Image"), System.Drawing.Image)
        Me.COPY2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.COPY2.Name = "COPY2"
        Me.COPY2.Size = New System.Drawing.Size(64, 48)
        Me.COPY2.Text = "复制"
        Me.COPY2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'PASTE2
        '
        Me.PASTE2.AutoSize = False
        Me.PASTE2.Enabled = False
        Me.PASTE2.Image = CType(resources.GetObject("PASTE2.Image"), System.Drawing.Image)
        Me.PASTE2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PASTE2.Name = "PASTE2"
        Me.PASTE2.Size = New System.Drawing.Size(64, 48)
        Me.PASTE2.Text = "粘贴"
        Me.PASTE2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'DELJM2
        '
        Me.DELJM2.AutoSize = False
        Me.DELJM2.Enabled = False
        Me.DELJM2.Image = CType(resources.GetObject("DELJM2.Image"), System.Drawing.Image)
        Me.DELJM2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DELJM2.Name = "DELJM2"
        Me.DELJM2.Size = New System.Drawing.Size(64, 48)
        Me.DELJM2.Text = "删除"
        Me.DELJM2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'TBPCL1
        '
        Me.TBPCL1.AutoSize = False
        Me.TBPCL1.Enabled = False
        Me.TBPCL1.Image = CType(resources.GetObject("TBPCL1.Image"), System.Drawing.Image)
        Me.TBPCL1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBPCL1.Name = "TBPCL1"
        Me.TBPCL1.Size = New System.Drawing.Size(64, 48)
        Me.TBPCL1.Text = "批处理"
        Me.TBPCL1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'SendAllData1
        '
        Me.SendAllData1.Location = New System.Drawing.Point(927, 12)
        Me.SendAllData1.Margin = New System.Windows.Forms.Padding(4)
        Me.SendAllData1.Name = "SendAllData1"
        Me.SendAllData1.Size = New System.Drawing.Size(84, 60)
        Me.SendAllData1.TabIndex = 45
        Me.SendAllData1.Text = ""
        Me.SendAllData1.Visible = False
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(1224, 692)
        Me.Controls.Add(Me.SendAllData1)
        Me.Controls.Add(Me.JMRTF1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.P485)
        Me.Controls.Add(Me.StS1)
        Me.Controls.Add(Me.FPanel1)
        Me.Controls.Add(Me.None1)
        Me.Controls.Add(Me.Ri1)
        Me.Controls.Add(Me.RTBSave1)
        Me.Controls.Add(Me.Top1)
        Me.Controls.Add(Me.MeS1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.ShowIcon = False
        Me.Text = "MediaLED"
        Me.MeS1.ResumeLayout(False)
        Me.MeS1.PerformLayout()
        Me.Top1.ResumeLayout(False)
        Me.Top1.PerformLayout()
        Me.StS1.ResumeLayout(False)
        Me.StS1.PerformLayout()
        Me.CTR1.ResumeLayout(False)
        Me.CPD1.ResumeLayout(False)
        CType(Me.None1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.P485.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.RS485.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
