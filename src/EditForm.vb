Public Class EditForm

    ''' <summary>
    ''' The seven colour swatches are made here, so TDTForm1 and TXTPCLForm1 can read RGBImage from
    ''' an instance that is never shown. Their order is the colour index order of
    ''' TDTForm1.Color_Data_TXT_TWD.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        For Each Swatch As Color In New Color() {Color.White, Color.Red, Color.Lime, Color.Yellow, Color.Blue, Color.Fuchsia, Color.Cyan}
            Dim Im As New Bitmap(RGBImage.ImageSize.Width, RGBImage.ImageSize.Height)
            Dim G As Graphics = Graphics.FromImage(Im)
            G.Clear(Swatch)
            G.Dispose()
            RGBImage.Images.Add(Im)
        Next
    End Sub

    ''' <summary>
    ''' The board's built-in fonts are drawn with FontName at the size they stand for: 12x12 is 9 pt,
    ''' 16x16 is 12 pt and 24x24 is 18 pt; a trailing B makes it bold.
    ''' </summary>
    Public Function TXT_New_FONT(ByVal FontName As String, ByVal ZKName As String) As Font
        Select Case ZKName
            Case "12x12" : Return New Font(FontName, 9, FontStyle.Regular)
            Case "16x16B" : Return New Font(FontName, 12, FontStyle.Bold)
            Case "24x24" : Return New Font(FontName, 18, FontStyle.Regular)
            Case "24x24B" : Return New Font(FontName, 18, FontStyle.Bold)
            Case Else : Return New Font(FontName, 12, FontStyle.Regular)
        End Select
    End Function

    Public Function Form2_ini() As Short
        Dim Font As Font
        Dim Fonts As Short = 9

        If InStr(LanguageFile, "Korean") Then
            Font = New Font("宋体", Fonts)
        Else
            Font = New Font("Arial", Fonts)
        End If
        If Fomr_Chr = "TX" Then
            Me.Text = GetINI("EDForm", "EDTEXT0", LanguageFile)
        Else
            Me.Text = GetINI("EDForm", "EDTEXT1", LanguageFile)
        End If
        GB1.Text = GetINI("Botext", "TIPS0", LanguageFile)
        GB1.Font = Font
        GroupBox2.Font = Font
        Label1.Text = GetINI("EDForm", "EDTEXT2", LanguageFile) & ":"
        Label2.Text = GetINI("EDForm", "EDTEXT3", LanguageFile) & ":"
        Label3.Text = GetINI("TRForm", "TRLABELC37", LanguageFile) & ":"
        Label4.Text = GetINI("Botext", "Acton0", LanguageFile) & ":"
        Label5.Text = GetINI("Botext", "SeepTEXT", LanguageFile) & ":"
        Label6.Text = GetINI("Botext", "StopTimeTEXT", LanguageFile) & ":"
        Label7.Text = GetINI("Botext", "FrameTEXT", LanguageFile) & ":"
        RadD1.Text = GetINI("EDForm", "EDTEXT4", LanguageFile)
        RadS1.Text = GetINI("EDForm", "EDTEXT5", LanguageFile)
        ChSF1.Text = GetINI("EDForm", "EDTEXT6", LanguageFile)
        Label8.Text = GetINI("EDForm", "EDTEXT7", LanguageFile) & ":"
    End Function

    Private Sub EditForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = MainForm.Top + 40
        Me.Left = MainForm.Left + (MainForm.Width - Me.Width) / 2
        Form2_ini()
    End Sub

    Private Sub EditForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MainForm.Enabled = True
        MainForm.FPanel1.Focus()
    End Sub

    Private Sub Color1_DrawItem(ByVal sender As Object, ByVal die As System.Windows.Forms.DrawItemEventArgs) Handles Color1.DrawItem
        If die.Index = -1 Or sender Is Nothing Then Exit Sub
        die.DrawBackground()
        die.DrawFocusRectangle()
        Dim Rectangles As Rectangle = die.Bounds
        Rectangles.Offset(2, 2)
        Rectangles.Width = Color1.Width - 26
        Rectangles.Height = Rectangles.Height - 3
        die.Graphics.DrawImage(Colorim(die.Index), Rectangles)
    End Sub

    ''' <summary>
    ''' 1 centre, 2 right, 0 left, as ZK_TXT_ini and TW_RTF_ini read it back.
    ''' </summary>
    Private Function DQ() As Short
        If MTSB1.Checked Then Return 1
        If RTSB1.Checked Then Return 2
        Return 0
    End Function

    Private Function DSH() As Short
        Return IIf(RadS1.Checked, 1, 0)
    End Function

    Private Function Two(ByVal Index As Integer) As String
        Return Format(Math.Max(Index, 0), "00")
    End Function

    ''' <summary>
    ''' The frame is drawn only in rich-text areas, as Win_ini previews them.
    ''' </summary>
    Private Function Frame_Nub() As Short
        If Fomr_Chr = "WD" Then Return Math.Max(TSB1.SelectedIndex, 0)
        Return 0
    End Function

    ''' <summary>
    ''' The font that the controls describe: a built-in font in TX, the chosen family, size and
    ''' style in WD.
    ''' </summary>
    Private Function Edit_Font() As Font
        If Fomr_Chr = "TX" Then Return TXT_New_FONT("Arial", Font1.Text)
        Dim Style As FontStyle = FontStyle.Regular
        If BTSB1.Checked Then Style = Style Or FontStyle.Bold
        If ITSB1.Checked Then Style = Style Or FontStyle.Italic
        If UTSB1.Checked Then Style = Style Or FontStyle.Underline
        Dim Size As Single = Val(FontSize1.Text)
        If Size <= 0 Then Size = 12
        Return New Font(Font1.Text, Size, Style)
    End Function

    Public Sub Edit_YL()
        PictureBox1.Image = RTF_YL_NEW(RichTextBox1.Rtf, DQ(), DSH(), PictureBox1.Width - 2, PictureBox1.Height - 2, XPdata1.Value, YPdata1.Value, Frame_Nub())
    End Sub

    ''' <summary>
    ''' Applies the chosen format to the selected text, or to all of it when nothing is selected,
    ''' and redraws the preview. Nothing happens while MainForm is still filling the controls.
    ''' </summary>
    Private Sub Format_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Font1.TextChanged, FontSize1.TextChanged, Color1.SelectedIndexChanged, _
        BTSB1.CheckedChanged, ITSB1.CheckedChanged, UTSB1.CheckedChanged
        If WDini_Ture = False Then Exit Sub
        Dim SS As Integer = RichTextBox1.SelectionStart, SL As Integer = RichTextBox1.SelectionLength
        If SL = 0 Then RichTextBox1.Select(0, RichTextBox1.TextLength)
        RichTextBox1.SelectionFont = Edit_Font()
        RichTextBox1.SelectionColor = TDTForm1.Color_Data_TXT_TWD(Color1.SelectedIndex)
        RichTextBox1.Select(SS, SL)
        Edit_YL()
    End Sub

    Private Sub Align_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTSB1.Click, MTSB1.Click, RTSB1.Click
        LTSB1.Checked = sender Is LTSB1
        MTSB1.Checked = sender Is MTSB1
        RTSB1.Checked = sender Is RTSB1
        If WDini_Ture = False Then Exit Sub
        Dim SS As Integer = RichTextBox1.SelectionStart, SL As Integer = RichTextBox1.SelectionLength
        RichTextBox1.Select(0, RichTextBox1.TextLength)
        RichTextBox1.SelectionAlignment = New HorizontalAlignment() {HorizontalAlignment.Left, HorizontalAlignment.Center, HorizontalAlignment.Right}(DQ())
        RichTextBox1.Select(SS, SL)
        Edit_YL()
    End Sub

    Private Sub Layout_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged, RadS1.CheckedChanged, ChSF1.CheckedChanged, _
        XPdata1.ValueChanged, YPdata1.ValueChanged, TSB1.SelectedIndexChanged
        If WDini_Ture Then Edit_YL()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Close()
    End Sub

    ''' <summary>
    ''' Writes the area record into the program row, as TDTForm1.Button4_Click does, then redraws the
    ''' area and the row caption. An empty text leaves the area as it was.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Trim(RichTextBox1.Text) = "" Then
            Close()
            Exit Sub
        End If
        If Fomr_Chr = "TX" Then
            ' A text area has one built-in font and one colour for all its text.
            RichTextBox1.Select(0, RichTextBox1.TextLength)
            RichTextBox1.SelectionFont = Edit_Font()
            RichTextBox1.SelectionColor = TDTForm1.Color_Data_TXT_TWD(Color1.SelectedIndex)
        End If
        Dim JMtext As String = "[FQ00" & LED_FQ_Now_NuB & "]"
        Dim Fields As String = Two(Acont1.SelectedIndex) & Two(TSS1.SelectedIndex) & Two(TSST1.SelectedIndex) & Two(TSB1.SelectedIndex) & "  "
        If Fomr_Chr = "TX" Then
            JMtext = JMtext & "0" & Fields & "[ZK-TXT]" & DQ() & DSH() & IIf(ChSF1.Checked, 1, 0)
            JMtext = JMtext & "[TFONT]" & Font1.Text & "[TFONT]  "
            JMtext = JMtext & "[TXT_FCOLOR]" & Color1.SelectedIndex & "[TXT_FCOLOR]  "
            JMtext = JMtext & "[TXTDATA]" & RichTextBox1.Rtf & "[TXTDATA]  [ZK-TXT]  "
        Else
            JMtext = JMtext & "1" & Fields & "[TW-RTF]" & IIf(BTSB1.Checked, 1, 0) & IIf(ITSB1.Checked, 1, 0) & IIf(UTSB1.Checked, 1, 0) & DQ() & DSH() & IIf(ChSF1.Checked, 1, 0)
            JMtext = JMtext & "[RTF_XP]" & XPdata1.Value & "[RTF_XP]  [RTF_YP]" & YPdata1.Value & "[RTF_YP]  "
            JMtext = JMtext & "[RFONT]" & Font1.Text & "[RFONT]  [RTF_FSIZE]" & FontSize1.Text & "[RTF_FSIZE]  "
            JMtext = JMtext & "[RTF_FCOLOR]" & Color1.SelectedIndex & "[RTF_FCOLOR]  "
            JMtext = JMtext & "[RTFDATA]" & RichTextBox1.Rtf & "[RTFDATA]  [TW-RTF]  "
        End If
        JMtext = JMtext & "[FQ00" & LED_FQ_Now_NuB & "]  "
        LED_NEW_RTF_JM.Text = Save_Find_Chr_Datas("[FQ00" & LED_FQ_Now_NuB & "]", JMtext, True)

        Dim LED_FQSX As Short = Val(Find_Chr_Datas(LED_NEW_RTF_JM.Text, "[FQSX" & LED_FQ_Now_NuB & "]"))
        Dim LED_FQSY As Short = Val(Find_Chr_Datas(LED_NEW_RTF_JM.Text, "[FQSY" & LED_FQ_Now_NuB & "]"))
        NOW_Pli.Image = RTF_YL_NEW(RichTextBox1.Rtf, DQ(), DSH(), LED_FQSX, LED_FQSY, XPdata1.Value, YPdata1.Value, Frame_Nub())
        If Frame_Nub() <> 0 Then
            NOW_Pli.BackgroundImage = Frame_Add(Frame_Nub() - 1)
            NOW_Pli.BackColor = Color.Transparent
        Else
            NOW_Pli.BackgroundImage = Nothing
            NOW_Pli.BackColor = Color.Black
        End If

        LED_NEW_RTF_JM.Parent.Controls.Item("Text").Text = ADD_Char(Val(Mid(LED_NEW_RTF_JM.Text, 1, 1)), Acont1.SelectedIndex, TSS1.SelectedIndex, TSST1.SelectedIndex, TSB1.SelectedIndex, True)
        JM_Chang_Ture = True

        Close()
    End Sub

End Class
