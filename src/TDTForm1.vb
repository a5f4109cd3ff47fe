''' <summary>
''' Form for setting up one time, date or temperature item in the current area, chosen by
''' TDTata_Type. The user picks a format, a colour, fonts and a stay time, sees a preview in
''' PictureBox1, and the choice is written back into the program text in LED_NEW_RTF_JM. Load reads
''' any stored record for the area, fills the lists and renders a first 260x50 preview. TWD_YL picks
''' a prebuilt bitmap from the resources by font, type and format index and centres it on a black
''' canvas, and Pli_Color_New repaints its lit pixels in the chosen colour. The field TWD_JMYL
''' carries the last rendered frame from TWD_YL to the colour step, and YL_ini_Ture decides whether
''' the change handlers render. Button4 serialises the choice into a bracket-tagged record, saves
''' it, and draws a full-size image into NOW_Pli.
''' </summary>
Public Class TDTForm1

    ''' <summary>
    ''' Holds the most recent frame produced by TWD_YL. With Type 1 it is the whole uncoloured
    ''' canvas, which Color1_SelectedIndexChanged can recolour without rendering again. With Type 0
    ''' it is the recoloured resource image before centring.
    ''' </summary>
    Dim TWD_JMYL As Bitmap = Nothing '图片

    ''' <summary>
    ''' While False, the format, font and colour change handlers skip all rendering, so selections
    ''' made during Load do not draw previews from partly filled lists.
    ''' </summary>
    Dim YL_ini_Ture As Boolean = False
    ''' <summary>
    ''' Shrinks an image to a quarter of its width and height by keeping the top-left pixel of each
    ''' 4x4 block. Kept pixels whose channels are all 64 or less stay black. For example, a 261x50
    ''' source gives a 65x12 result, sampling columns 0, 4, … 256 and rows 0, 4, … 44.
    ''' </summary>
    Public Function Pli_YS_New1(ByVal im1 As Bitmap) As Bitmap

        Dim j%, i%, j2%, i2%
        Dim c1 As Color
        '创建一个缩小为四分之一的位图
        Pli_YS_New1 = New Bitmap(im1.Width \ 4, im1.Height \ 4)
        '定义画笔
        Dim gra1 As Graphics = Graphics.FromImage(Pli_YS_New1)
        '背景为黑色
        gra1.Clear(Color.Black)

        ' The bounds are rounded down to a multiple of 4, so leftover edge rows and columns are
        ' skipped and i \ 4 and j \ 4 always fall inside the smaller bitmap.
        For i = 0 To (im1.Height \ 4) * 4 - 1 Step 4
            i2 = i \ 4
            For j = 0 To (im1.Width \ 4) * 4 - 1 Step 4
                c1 = im1.GetPixel(j, i)
                j2 = j \ 4
                ' A pixel counts as lit when any single channel exceeds 64. The same rule is used
                ' in Pli_Color_New.
                If c1.R > 64 Or c1.G > 64 Or c1.B > 64 Then
                    Pli_YS_New1.SetPixel(j2, i2, c1)
                End If
            Next j
        Next i
        gra1.Dispose()

    End Function

    ''' <summary>
    ''' Picks a resource image by FontS, then JM_Type (1, 2 or 3), then the format index GS, and
    ''' draws it centred on a black FQ_X by FQ_Y canvas, which is returned. Any combination that
    ''' matches no case keeps the _8x12ET0 default, for example an unlisted font string or a GS
    ''' beyond the cases for that font. With Type 0 the image is first recoloured with YS. With Type
    ''' 1 it is drawn in its stored colours, and the canvas is left in TWD_JMYL for the caller to
    ''' recolour.
    ''' </summary>
    Public Function TWD_YL(ByVal JM_Type As Short, ByVal FQ_X As Short, ByVal FQ_Y As Short, ByVal GS As Short, ByVal FontS As String, _
                        ByVal YS As Short, ByVal Type As Short) As Bitmap
        ' FQ_X and FQ_Y must be positive, because a Bitmap cannot have a zero or negative size.
        TWD_YL = New Bitmap(FQ_X, FQ_Y)   '定义一张新的Bitmap

        Dim gra As Graphics = Graphics.FromImage(TWD_YL)
        Dim Text As Bitmap = My.Resources._8x12ET0

        gra.Clear(Color.Black)

        Dim SX As Short, SY As Short
        ' Only the Font1 names are matched here. The Font2 choice is stored by Button4 but never
        ' affects the drawn image.
        Select Case FontS
            Case "F6x8"
                If JM_Type = 1 Then
                    ' For F6x8, time formats 4 and 5 have no case of their own, so they keep the
                    ' 8x12 default image.
                    Select Case GS
                        Case 0 : Text = My.Resources._6x8ET0
                        Case 1 : Text = My.Resources._6x8ET01
                        Case 2 : Text = My.Resources._6x8ET02
                        Case 3 : Text = My.Resources._6x8ET03
                    End Select
                ElseIf JM_Type = 2 Then
                    Select Case GS
                        Case 0 : Text = My.Resources._6x8ED0
                        Case 1 : Text = My.Resources._6x8ED1
                        Case 2 : Text = My.Resources._6x8ED2
                        Case 3 : Text = My.Resources._6x8ED3
                        Case 4 : Text = My.Resources._6x8ED4
                        Case 5 : Text = My.Resources._6x8ED5
                        Case 6 : Text = My.Resources._6x8ED6
                        Case 7 : Text = My.Resources._6x8ED7
                        Case 8 : Text = My.Resources._6x8ED8
                        Case 9 : Text = My.Resources._6x8ED9
                    End Select
                ElseIf JM_Type = 3 Then
                    ' Type 3 has only two formats (index 0 and 1), matching the two entries Load
                    ' adds to TDWCom1 for that type.
                    If GS = 0 Then
                        Text = My.Resources._6x8ETT0
                    ElseIf GS = 1 Then
                        Text = My.Resources._6x8ETT1
                    End If
                End If
            Case "F8x12"
                If JM_Type = 1 Then
                    Select Case GS
                        Case 0 : Text = My.Resources._8x12ET0
                        Case 1 : Text = My.Resources._8x12ET1
                        Case 2 : Text = My.Resources._8x12ET2
                        Case 3 : Text = My.Resources._8x12ET3
                        Case 4 : Text = My.Resources._8x12ET4
                        Case 5 : Text = My.Resources._8x12ET5
                    End Select
                ElseIf JM_Type = 2 Then
                    Select Case GS
                        Case 0 : Text = My.Resources._8x12ED0
                        Case 1 : Text = My.Resources._8x12ED1
                        Case 2 : Text = My.Resources._8x12ED2
                        Case 3 : Text = My.Resources._8x12ED3
                        Case 4 : Text = My.Resources._8x12ED4
                        Case 5 : Text = My.Resources._8x12ED5
                        Case 6 : Text = My.Resources._8x12ED6
                        Case 7 : Text = My.Resources._8x12ED7
                        Case 8 : Text = My.Resources._8x12ED8
                        Case 9 : Text = My.Resources._8x12ED9
                        Case 10 : Text = My.Resources._8x12ED10
                        Case 11 : Text = My.Resources._8x12ED11
                        Case 12 : Text = My.Resources._8x12ED12
                        Case 13 : Text = My.Resources._8x12ED13
                        Case 14 : Text = My.Resources._8x12ED14
                    End Select
                ElseIf JM_Type = 3 Then
                    If GS = 0 Then
                        Text = My.Resources._8x12ETT0
                    ElseIf GS = 1 Then
                        Text = My.Resources._8x12ETT1
                    End If
                End If
            Case "F8x16"
                If JM_Type = 1 Then
                    Select Case GS
                        Case 0 : Text = My.Resources._8x16ET0
                        Case 1 : Text = My.Resources._8x16ET1
                        Case 2 : Text = My.Resources._8x16ET2
                        Case 3 : Text = My.Resources._8x16ET3
                        Case 4 : Text = My.Resources._8x16ET4
                        Case 5 : Text = My.Resources._8x16ET5
                    End Select
                ElseIf JM_Type = 2 Then
                    Select Case GS
                        Case 0 : Text = My.Resources._8x16ED0
                        Case 1 : Text = My.Resources._8x16ED1
                        Case 2 : Text = My.Resources._8x16ED2
                        Case 3 : Text = My.Resources._8x16ED3
                        Case 4 : Text = My.Resources._8x16ED4
                        Case 5 : Text = My.Resources._8x16ED5
                        Case 6 : Text = My.Resources._8x16ED6
                        Case 7 : Text = My.Resources._8x16ED7
                        Case 8 : Text = My.Resources._8x16ED8
                        Case 9 : Text = My.Resources._8x16ED9
                        Case 10 : Text = My.Resources._8x16ED10
                        Case 11 : Text = My.Resources._8x16ED11
                        Case 12 : Text = My.Resources._8X16ED12
                        Case 13 : Text = My.Resources._8X16ED13
                        Case 14 : Text = My.Resources._8X16ED14
                    End Select
                ElseIf JM_Type = 3 Then
                    If GS = 0 Then
                        Text = My.Resources._8X16ETT0
                    ElseIf GS = 1 Then
                        Text = My.Resources._8X16ETT1
                    End If
                End If
            Case "F12x24"
                If JM_Type = 1 Then
                    Select Case GS
                        Case 0 : Text = My.Resources._12x24ET0
                        Case 1 : Text = My.Resources._12x24ET1
                        Case 2 : Text = My.Resources._12x24ET2
                        Case 3 : Text = My.Resources._12x24ET3
                        Case 4 : Text = My.Resources._12x24ET4
                        Case 5 : Text = My.Resources._12x24ET5
                    End Select
                ElseIf JM_Type = 2 Then
                    Select Case GS
                        Case 0 : Text = My.Resources._12x24ED0
                        Case 1 : Text = My.Resources._12x24ED1
                        Case 2 : Text = My.Resources._12x24ED2
                        Case 3 : Text = My.Resources._12x24ED3
                        Case 4 : Text = My.Resources._12x24ED4
                        Case 5 : Text = My.Resources._12x24ED5
                        Case 6 : Text = My.Resources._12x24ED6
                        Case 7 : Text = My.Resources._12x24ED7
                        Case 8 : Text = My.Resources._12X24ED8
                        Case 9 : Text = My.Resources._12X24ED9
                        Case 10 : Text = My.Resources._12X24ED10
                        Case 11 : Text = My.Resources._12X24ED11
                        Case 12 : Text = My.Resources._12X24ED12
                        Case 13 : Text = My.Resources._12X24ED13
                        Case 14 : Text = My.Resources._12x24ED14
                    End Select
                ElseIf JM_Type = 3 Then
                    If GS = 0 Then
                        Text = My.Resources._12x24ETT0
                    ElseIf GS = 1 Then
                        Text = My.Resources._12x24ETT1
                    End If
                End If
            Case "F16x32"
                If JM_Type = 1 Then
                    Select Case GS
                        Case 0 : Text = My.Resources._16x32ET0
                        Case 1 : Text = My.Resources._16x32ET1
                        Case 2 : Text = My.Resources._16x32ET2
                        Case 3 : Text = My.Resources._16x32ET3
                        Case 4 : Text = My.Resources._16x32ET4
                        Case 5 : Text = My.Resources._16x32ET5
                    End Select
                ElseIf JM_Type = 2 Then
                    Select Case GS
                        Case 0 : Text = My.Resources._16x32ED0
                        Case 1 : Text = My.Resources._16x32ED1
                        Case 2 : Text = My.Resources._16x32ED2
                        Case 3 : Text = My.Resources._16x32ED3
                        Case 4 : Text = My.Resources._16x32ED4
                        Case 5 : Text = My.Resources._16x32ED5
                        Case 6 : Text = My.Resources._16x32ED6
                        Case 7 : Text = My.Resources._16x32ED7
                        Case 8 : Text = My.Resources._16x32ED8
                        Case 9 : Text = My.Resources._16x32ED9
                        Case 10 : Text = My.Resources._16x32ED10
                        Case 11 : Text = My.Resources._16x32ED11
                        Case 12 : Text = My.Resources._16X32ED12
                        Case 13 : Text = My.Resources._16X32ED13
                        Case 14 : Text = My.Resources._16X32ED14
                    End Select
                ElseIf JM_Type = 3 Then
                    If GS = 0 Then
                        Text = My.Resources._16X32ETT0
                    ElseIf GS = 1 Then
                        Text = My.Resources._16X32ETT1
                    End If
                End If
        End Select

        ' Type 0 is the full-size path used by Button4. Colour is applied before centring, so the
        ' returned canvas already shows the final colour.
        If Type = 0 Then
            TWD_JMYL = Text
            TWD_JMYL = Pli_Color_New(TWD_JMYL, YS)
            ' Centring: with FQ_X 260 and an image 96 wide, SX = 164 \ 2 = 82. An image as wide as
            ' or wider than the canvas gets SX 0 and is cut off on the right, and SY follows the
            ' same rule for height.
            SX = FQ_X - TWD_JMYL.Width
            If TWD_JMYL.Width < FQ_X Then
                SX = SX \ 2
            Else
                SX = 0
            End If
            SY = FQ_Y - TWD_JMYL.Height
            If TWD_JMYL.Height < FQ_Y Then
                SY = SY \ 2
            Else
                SY = 0
            End If
            gra.DrawImage(TWD_JMYL, SX, SY)
        Else
            SX = FQ_X - Text.Width
            If Text.Width < FQ_X Then
                SX = SX \ 2
            Else
                SX = 0
            End If
            SY = FQ_Y - Text.Height
            If Text.Height < FQ_Y Then
                SY = SY \ 2
            Else
                SY = 0
            End If
            gra.DrawImage(Text, SX, SY)
            ' The same canvas object is both returned and kept in TWD_JMYL, so later colour
            ' changes work from this uncoloured frame.
            TWD_JMYL = TWD_YL
        End If
        gra.Dispose()
    End Function
    ''' <summary>
    ''' Maps a colour index 0 to 6 to a display colour, in the same order as the seven Colorim
    ''' entries added to Color1. Any other value, including -1 from an empty selection, gives white.
    ''' </summary>
    Public Function Color_Data_TXT_TWD(ByVal yu As Short) As Color

        Color_Data_TXT_TWD = Color.White
        Select Case yu
            Case 0 : Color_Data_TXT_TWD = Color.White
            Case 1 : Color_Data_TXT_TWD = Color.Red
            Case 2 : Color_Data_TXT_TWD = Color.Lime     '绿色
            Case 3 : Color_Data_TXT_TWD = Color.Yellow
            Case 4 : Color_Data_TXT_TWD = Color.Blue
            Case 5 : Color_Data_TXT_TWD = Color.Fuchsia    '紫色
            Case 6 : Color_Data_TXT_TWD = Color.Cyan
        End Select

    End Function
    ''' <summary>
    ''' Returns a new image of the same size in which every lit pixel (any channel above 64) is
    ''' painted the single colour for Color1, and everything else is black. For example, with Color1
    ''' = 1 a pixel (200,30,30) becomes Red, while (40,40,40) stays black. The input is only read.
    ''' </summary>
    Public Function Pli_Color_New(ByVal im1 As Bitmap, ByVal Color1 As Short) As Bitmap

        Dim j%, i%
        Dim c1, c2 As Color
        '创建一个与图像大小一致位图
        Pli_Color_New = New Bitmap(im1.Width, im1.Height)
        '定义画笔
        Dim gra1 As Graphics = Graphics.FromImage(Pli_Color_New)
        '背景为黑色
        gra1.Clear(Color.Black)

        c2 = Color_Data_TXT_TWD(Color1)
        For i = 0 To im1.Height - 1
            For j = 0 To im1.Width - 1
                c1 = im1.GetPixel(j, i)
                If c1.R > 64 Or c1.G > 64 Or c1.B > 64 Then
                    Pli_Color_New.SetPixel(j, i, c2)
                End If
            Next j
        Next i
        gra1.Dispose()

    End Function
    ''' <summary>
    ''' Owner-draw handler that shows each colour entry as its Colorim image instead of text. Index
    ''' -1 is raised when nothing is being drawn, and it would be out of range for Colorim.
    ''' </summary>
    Private Sub Color1_DrawItem(ByVal sender As Object, ByVal die As System.Windows.Forms.DrawItemEventArgs) Handles Color1.DrawItem
        Dim graphics = die.Graphics   '创建对象
        If die.Index = -1 Then
            Exit Sub
        End If
        If sender Is Nothing Then
            Exit Sub
        End If

        die.DrawBackground()           '绘制列表项背景
        die.DrawFocusRectangle()       '绘制列表项矩形
        '下面为绘制位图
        Dim Rectangles As Rectangle = die.Bounds
        Rectangles.Offset(2, 2) '列表内容向右,下移2个单位（象素）
        ' The width follows the width of the whole Color1 control less 26 pixels, not the item
        ' bounds, and the height is trimmed by 3 to stay within the item after the 2-pixel offset.
        Rectangles.Width = Color1.Width - 26 '宽度
        Rectangles.Height = Rectangles.Height - 3
        graphics.DrawImage(Colorim(die.Index), Rectangles) '画位图
    End Sub
    ''' <summary>
    ''' Runs however the form closes, through Button3, Button4 or the window's close box. MainForm
    ''' is enabled again and focus goes back to its FPanel1.
    ''' </summary>
    Private Sub TDTForm1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        MainForm.Enabled = True
        MainForm.FPanel1.Focus()

    End Sub

    ''' <summary>
    ''' Rebuilds both font lists from the height of the current area. Clearing the lists drops any
    ''' current selection, so callers must set Font1 and Font2 again afterwards. Example: height 16
    ''' gives F6x8, F8x12, F8x16 and F12x12, F16x16. Height 24 to 31 adds F12x24 and F24x24, and 32
    ''' or more adds F16x32 and F32x32.
    ''' </summary>
    Public Function Font_Add(ByVal CN As Boolean) As Short

        Font1.Items.Clear()
        Font2.Items.Clear()
        Font1.Items.Add("F6x8")
        Font1.Items.Add("F8x12")
        Font2.Items.Add("F12x12")
        ' Area numbers are 1-based in the record tags but index LED_FQ_Size from 0, hence the
        ' minus 1.
        If LED_FQ_Size(LED_FQ_Now_NuB - 1).Height < 24 Then
            Font1.Items.Add("F8x16")
            Font2.Items.Add("F16x16")
        ElseIf LED_FQ_Size(LED_FQ_Now_NuB - 1).Height < 32 Then

            Font1.Items.Add("F8x16")
            Font1.Items.Add("F12x24")
            Font2.Items.Add("F16x16")
            Font2.Items.Add("F24x24")
        Else
            Font1.Items.Add("F8x16")
            Font1.Items.Add("F12x24")
            Font1.Items.Add("F16x32")
            Font2.Items.Add("F16x16")
            Font2.Items.Add("F24x24")
            Font2.Items.Add("F32x32")
        End If

    End Function

    ''' <summary>
    ''' Loads the captions of the group box and the four labels from LanguageFile through GetINI and
    ''' gives them all one 9-point font. A language file whose name contains "Korean" gets 宋体, and
    ''' every other one gets Arial. A colon is added to each label caption.
    ''' </summary>
    Public Function Form2_ini() As Short

        Dim Font As Font
        Dim Fonts As Short = 9

        If InStr(LanguageFile, "Korean") Then
            Font = New Font("宋体", Fonts)
        Else
            Font = New Font("Arial", Fonts)
        End If

        GB1.Text = GetINI("Botext", "TIPS0", LanguageFile)
        GB1.Font = Font

        Label3.Text = GetINI("Botext", "TIRLABEL0", LanguageFile) & ":"
        Label3.Font = Font

        Label1.Text = GetINI("TRForm", "TRLABELC35", LanguageFile) & ":"
        Label1.Font = Font
        Label2.Text = GetINI("TRForm", "TRLABELC37", LanguageFile) & ":"
        Label2.Font = Font
        Label4.Text = GetINI("Botext", "StopTimeTEXT", LanguageFile) & ":"
        Label4.Font = Font

    End Function
    ''' <summary>
    ''' Load fills the colour list and places the form and preview. It then reads the area's stored
    ''' record, fills the format and font lists, restores the saved or default selections and
    ''' renders the first preview. Form2_ini runs last, to apply the captions.
    ''' </summary>
    Private Sub TDTForm1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Vols As Short
        ' Seven colours, index 0 to 6, are loaded so the Color1 index lines up with
        ' Color_Data_TXT_TWD and with the colour digit stored in the record.
        For Vols = 0 To 6
            Colorim(Vols) = EditForm.RGBImage.Images(Vols)
            Color1.Items.Add(Colorim(Vols))
        Next Vols
        Me.Top = MainForm.Top + 40
        ' The form sits 40 pixels below MainForm's top edge, centred horizontally over it.
        Me.Left = MainForm.Left + (MainForm.Width - Me.Width) / 2
        PictureBox1.Top = (GB1.Height - PictureBox1.Height) / 2 + 5
        PictureBox1.Left = (GB1.Width - PictureBox1.Width) / 2
        ' Blank 260x50 frame until the end of Load renders the first preview.
        TWD_JMYL = New Bitmap(260, 50)
        ' The lists below follow the height of the selected area, as its program record holds it.
        LED_FQ_Size(LED_FQ_Now_NuB - 1).Height = Val(Find_Chr_Datas(LED_NEW_RTF_JM.Text, "[FQSY" & LED_FQ_Now_NuB & "]"))
        Call Font_Add(False)
        YL_ini_Ture = False

        Dim Text As String, Tem_One As String
        ' Reads this area's whole record, the text that Button4 wraps in the [FQ00n] tag.
        Text = Find_Chr_Datas(LED_NEW_RTF_JM.Text, "[FQ00" & LED_FQ_Now_NuB & "]")
        If Text <> "" Then

            ' Button4 writes the type digit 4, 5 or 6 first, then "0103", then the two-digit stay
            ' time. So the record "[FQ002]401030500…" yields character 1 = "4" and characters 6–7
            ' = "05", and STime1 shows 5.
            If Mid(Text, 1, 1) > 3 Then
                Tem_One = Mid(Text, 6, 2)
                STime1.Text = Val(Tem_One)
            End If

        End If

        ' YL_ini_Ture stays False while the format and colour are chosen, so the change handlers
        ' skip rendering on half-filled lists. It becomes True just before the font is set; the
        ' first preview is rendered at the end of Load, because a font that is already selected
        ' raises no change.
        If TDTata_Type = 1 Then
            Icon = My.Resources.Timer
            Me.Text = GetINI("Botext", "CTRTEXT3", LanguageFile)
            TDWCom1.Items.Clear()
            TDWCom1.Items.Add("18:26:10")
            TDWCom1.Items.Add("18:26")
            TDWCom1.Items.Add("06:26:10 AM")
            TDWCom1.Items.Add("06:26 AM")
            ' The two extra time formats are offered only when the area is taller than 8 pixels,
            ' so the format index range depends on the height.
            If LED_FQ_Size(LED_FQ_Now_NuB - 1).Height > 8 Then
                TDWCom1.Items.Add("06:26:10 下午")
                TDWCom1.Items.Add("06:26 下午")
            End If
            ' Button4 writes the colour index and then the one-digit format index straight after
            ' [Tim-Data]. So "13" here restores colour 1 and format 3.
            Tem_One = Find_Chr_Datas(Text, "[Tim-Data]")
            If Tem_One <> "" Then
                TDWCom1.SelectedIndex = Val(Mid(Tem_One, 2, 1))
                Color1.SelectedIndex = Val(Mid(Tem_One, 1, 1))
                YL_ini_Ture = True
                Font1.Text = Find_Chr_Datas(Tem_One, "[Tim-ENFONT]")
                Font2.Text = Find_Chr_Datas(Tem_One, "[Tim-CNFONT]")
            Else
                TDWCom1.SelectedIndex = 0
                Color1.SelectedIndex = 0
                YL_ini_Ture = True
                ' With no stored record, the last font in each list is selected, which is the
                ' largest size that Font_Add allowed for this height.
                Font1.SelectedIndex = Font1.Items.Count - 1
                Font2.SelectedIndex = Font2.Items.Count - 1
                STime1.Text = 5
            End If

        ElseIf TDTata_Type = 2 Then
            Icon = My.Resources._Date

            Me.Text = GetINI("Botext", "CTRTEXT4", LanguageFile)
            TDWCom1.Items.Clear()
            TDWCom1.Items.Add("02/28/12")
            TDWCom1.Items.Add("28/02/12")
            TDWCom1.Items.Add("02.28.12")
            TDWCom1.Items.Add("28.02.12")
            TDWCom1.Items.Add("02 28 12")
            TDWCom1.Items.Add("28 02 12")
            TDWCom1.Items.Add("02-28-12")
            TDWCom1.Items.Add("28-02-12")
            TDWCom1.Items.Add("Feb.28,2012")
            TDWCom1.Items.Add("Wen.")
            ' Six more date formats are added when the area is taller than 8 pixels, so the date
            ' format index can reach 15 and needs two digits.
            If LED_FQ_Size(LED_FQ_Now_NuB - 1).Height > 8 Then
                TDWCom1.Items.Add("2012年02月28日")
                TDWCom1.Items.Add("12年02月28日")
                TDWCom1.Items.Add("2012-02-28")
                TDWCom1.Items.Add("12-02-28")
                TDWCom1.Items.Add("02-28")
                TDWCom1.Items.Add("星期三")
            End If
            Tem_One = Find_Chr_Datas(Text, "[Dat-Data]")
            If Tem_One <> "" Then
                ' The date format index is read as two characters, matching the zero-padding done
                ' in Button4. For example, "105" gives colour 1 and format 5.
                TDWCom1.SelectedIndex = Val(Mid(Tem_One, 2, 2))
                Color1.SelectedIndex = Val(Mid(Tem_One, 1, 1))
                YL_ini_Ture = True
                Font1.Text = Find_Chr_Datas(Tem_One, "[Dat-ENFONT]")
                Font2.Text = Find_Chr_Datas(Tem_One, "[Dat-CNFONT]")
            Else
                TDWCom1.SelectedIndex = 0
                Color1.SelectedIndex = 0
                YL_ini_Ture = True
                Font1.SelectedIndex = Font1.Items.Count - 1
                STime1.Text = 5
            End If

        ElseIf TDTata_Type = 3 Then
            Icon = My.Resources.Temp

            Me.Text = GetINI("Botext", "CTRTEXT5", LanguageFile)
            TDWCom1.Items.Clear()
            TDWCom1.Items.Add("26℃")
            TDWCom1.Items.Add("78℉")
            ' Temperature records keep a single font under [TMP-FONT], and only Font1 is restored
            ' for them.
            Tem_One = Find_Chr_Datas(Text, "[TMP-Data]")
            If Tem_One <> "" Then
                TDWCom1.SelectedIndex = Val(Mid(Tem_One, 2, 1))
                Color1.SelectedIndex = Val(Mid(Tem_One, 1, 1))
                YL_ini_Ture = True
                Font1.Text = Find_Chr_Datas(Tem_One, "[TMP-FONT]")
            Else
                TDWCom1.SelectedIndex = 0
                Color1.SelectedIndex = 0
                YL_ini_Ture = True
                Font1.SelectedIndex = Font1.Items.Count - 1
                STime1.Text = 5
            End If

        End If

        YL_ini_Ture = True
        ' The return value is discarded. The uncoloured 260x50 canvas is taken from TWD_JMYL and
        ' recoloured with the selected colour for the preview.
        TWD_YL(TDTata_Type, 260, 50, TDWCom1.SelectedIndex, Font1.Text, Color1.SelectedIndex, 1)
        PictureBox1.Image = Pli_Color_New(TWD_JMYL, Color1.SelectedIndex)
        Form2_ini()

    End Sub

    Private Sub TDWCom1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TDWCom1.SelectedIndexChanged

        ' The current font names are saved first, because Font_Add clears both lists. If a saved
        ' name is not in the rebuilt list, Font1.Text or Font2.Text ends up empty, and the last
        ' (largest) entry is selected instead.
        Dim Font1Text As String = Font1.Text, Font2Text As String = Font2.Text
        ' Only time and date lists are rebuilt here. Temperature keeps the lists that Load built.
        If TDTata_Type = 1 Then
            Call Font_Add(False)
        ElseIf TDTata_Type = 2 Then
            Call Font_Add(False)
        End If
        Font1.Text = Font1Text
        If Font1.Text = "" Then
            Font1.SelectedIndex = Font1.Items.Count - 1
        End If
        Font2.Text = Font2Text
        If Font2.Text = "" Then
            Font2.SelectedIndex = Font2.Items.Count - 1
        End If

        If YL_ini_Ture = True Then
            TWD_YL(TDTata_Type, 260, 50, TDWCom1.SelectedIndex, Font1.Text, Color1.SelectedIndex, 1)
            PictureBox1.Image = Pli_Color_New(TWD_JMYL, Color1.SelectedIndex)
        End If

    End Sub

    ''' <summary>
    ''' A font change needs a full render, because it picks a different resource image. The colour
    ''' is then applied on top.
    ''' </summary>
    Private Sub Font1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Font1.SelectedIndexChanged

        If YL_ini_Ture = True Then
            TWD_YL(TDTata_Type, 260, 50, TDWCom1.SelectedIndex, Font1.Text, Color1.SelectedIndex, 1)
            PictureBox1.Image = Pli_Color_New(TWD_JMYL, Color1.SelectedIndex)
        End If

    End Sub

    ''' <summary>
    ''' A colour change only recolours the frame already kept in TWD_JMYL, so TWD_YL is not called
    ''' again.
    ''' </summary>
    Private Sub Color1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Color1.SelectedIndexChanged

        If YL_ini_Ture = True Then
            PictureBox1.Image = Pli_Color_New(TWD_JMYL, Color1.SelectedIndex)
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Close()

    End Sub

    ''' <summary>
    ''' Serialises the current choice into this area's record, saves it into the program text and
    ''' renders the item at the area's real size for NOW_Pli. For area 2, time format 3, colour 1,
    ''' stay 5, F8x12 and F12x12, the record is
    ''' "[FQ002]401030500[Tim-Data]13[Tim-ENFONT]F8x12[Tim-ENFONT]
    ''' [Tim-CNFONT]F12x12[Tim-CNFONT][Tim-Data]  [FQ002]  ".
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Dim JMtext As String, TimeS As String
        JMtext = "[FQ00" & LED_FQ_Now_NuB & "]"
        TimeS = STime1.Text
        ' The stay time is padded to two digits, for example 5 becomes "05", so that Load can read
        ' it back from characters 6–7 of the record.
        If Val(STime1.Text) < 10 Then
            TimeS = "0" & TimeS
        End If
        If TDTata_Type = 1 Then
            JMtext = JMtext & "4"
            JMtext = JMtext & "0103"
            JMtext = JMtext & TimeS
            JMtext = JMtext & "00"
            JMtext = JMtext & "[Tim-Data]"
            JMtext = JMtext & Color1.SelectedIndex
            JMtext = JMtext & TDWCom1.SelectedIndex
            JMtext = JMtext & "[Tim-ENFONT]" & Font1.Text & "[Tim-ENFONT]  "
            JMtext = JMtext & "[Tim-CNFONT]" & Font2.Text & "[Tim-CNFONT]"

            JMtext = JMtext & "[Tim-Data]  "
        ElseIf TDTata_Type = 2 Then
            JMtext = JMtext & "5"
            JMtext = JMtext & "0103"
            JMtext = JMtext & TimeS
            JMtext = JMtext & "00"
            JMtext = JMtext & "[Dat-Data]"
            JMtext = JMtext & Color1.SelectedIndex
            ' The date format index is zero-padded to two digits, because Load reads two
            ' characters for it. Time and temperature use a single digit.
            If TDWCom1.SelectedIndex < 10 Then
                JMtext = JMtext & "0" & TDWCom1.SelectedIndex
            Else
                JMtext = JMtext & TDWCom1.SelectedIndex
            End If

            JMtext = JMtext & "[Dat-ENFONT]" & Font1.Text & "[Dat-ENFONT]  "
            JMtext = JMtext & "[Dat-CNFONT]" & Font2.Text & "[Dat-CNFONT]  "

            JMtext = JMtext & "[Dat-Data]  "
        ElseIf TDTata_Type = 3 Then
            JMtext = JMtext & "6"
            JMtext = JMtext & "0103"
            JMtext = JMtext & TimeS
            JMtext = JMtext & "00"
            JMtext = JMtext & "[TMP-Data]"
            JMtext = JMtext & Color1.SelectedIndex
            JMtext = JMtext & TDWCom1.SelectedIndex

            JMtext = JMtext & "[TMP-FONT]" & Font1.Text & "[TMP-FONT]"

            JMtext = JMtext & "[TMP-Data]  "
        End If

        JMtext = JMtext & "[FQ00" & LED_FQ_Now_NuB & "]  "
        ' The finished record, with the area tag, is passed to Save_Find_Chr_Datas, and its result
        ' replaces the whole program text.
        LED_NEW_RTF_JM.Text = Save_Find_Chr_Datas("[FQ00" & LED_FQ_Now_NuB & "]", JMtext, True)

        Dim LED_FQSX As Short
        Dim LED_FQSY As Short

        ' The area's width and height are read back from its FQSX and FQSY tags in the updated
        ' text, so the final image matches the real area size, not the 260x50 preview.
        LED_FQSX = Val(Find_Chr_Datas(LED_NEW_RTF_JM.Text, "[FQSX" & LED_FQ_Now_NuB & "]"))
        LED_FQSY = Val(Find_Chr_Datas(LED_NEW_RTF_JM.Text, "[FQSY" & LED_FQ_Now_NuB & "]"))
        ' Type 0 recolours and centres the image in one step. This also overwrites TWD_JMYL with
        ' the recoloured resource image.
        NOW_Pli.Image = TWD_YL(TDTata_Type, LED_FQSX, LED_FQSY, TDWCom1.SelectedIndex, Font1.Text, Color1.SelectedIndex, 0)

        ' Updates the sibling control named "Text" through ADD_Char. It passes the leading digit
        ' of the sibling JMRTF control's text and the padded TimeS.
        LED_NEW_RTF_JM.Parent.Controls.Item("Text").Text = ADD_Char(Val(Mid(LED_NEW_RTF_JM.Parent.Controls("JMRTF").Text, 1, 1)), 1, 3, TimeS, 0, True)
        ' JM_Chang_Ture is set before closing, so the change is flagged for code outside this
        ' form.
        JM_Chang_Ture = True

        Close()

    End Sub

End Class
