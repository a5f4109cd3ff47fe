''' <summary>
''' Dialog that applies one chosen colour and font to the text frames stored in NEW_DataFile. On
''' load it centres itself, fills Color1 with seven swatch images drawn by the owner-draw handler,
''' and preselects a font size from LED_Y. Button1 turns the chosen swatch and font into a Color and
''' a Font, calls JM_Save, and then TxT_chang_Save rewrites the file section by section through
''' Save_Find_Chr_LSDatas. Closing by either button re-enables MainForm.
''' </summary>
Public Class TXTPCLForm1

    Private Sub Color1_DrawItem(ByVal sender As Object, ByVal die As System.Windows.Forms.DrawItemEventArgs) Handles Color1.DrawItem
        Dim gs As System.Drawing.Graphics = die.Graphics
        Dim rect As System.Drawing.Rectangle
        ' Index is -1 when there is no item to paint, so nothing is drawn.
        If die.Index = -1 Or sender Is Nothing Then Exit Sub

        die.DrawBackground()
        die.DrawFocusRectangle()
        rect = die.Bounds
        rect.Offset(2, 2)
        ' Width comes from the control rather than the item bounds, so every swatch is stretched
        ' to the same width.
        rect.Width = Color1.Width - 26
        rect.Height = rect.Height - 3
        gs.DrawImage(Colorim(die.Index), rect)

    End Sub
    Private Sub TXTPCLForm1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim s1, s2 As Integer
        Dim x As Integer
        s1 = My.Computer.Screen.Bounds.Height
        s2 = My.Computer.Screen.Bounds.Width
        ' The form sits 100 px above true centre. For example, a 1080 px screen and a 400 px form
        ' give 340 - 100 = 240, and a result of zero or less is clamped to 20.
        Me.Top = ((s1 - Me.Height) / 2) - 100
        If Me.Top <= 0 Then Me.Top = 20
        Me.Left = (s2 - Me.Width) / 2


        Font1.Items.AddRange(New String() {"12x12", "16x16", "16x16B", "24x24", "24x24B"})
        ' Swatch order 0..6 matches the Select Case in Button1_Click, so the default index 1 means
        ' red.
        For x = 0 To 6
            Colorim(x) = EditForm.RGBImage.Images(x)
            Me.Color1.Items.Add(Colorim(x))
        Next x

        Me.Color1.SelectedIndex = 1
        ' A 24-row display defaults to "24x24B"; any other height gets "16x16B".
        If LED_Y = 24 Then
            Me.Font1.SelectedIndex = 4
        Else
            Me.Font1.SelectedIndex = 2
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub TXTPCLForm1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        MainForm.Enabled = True
        MainForm.FPanel1.Focus()
    End Sub

    '**************在 ALLdatas 里面 寻找 ZDchr 符号，如找到 则把 后面的部分数据用 SaveChr 覆盖。
    Public Function Save_Find_Chr_LSDatas(ByVal ALLdatas As String, ByVal ZDchr As String, ByVal SaveChr As String, ByVal TH_New As Boolean) As String
        ' The text passes through a RichTextBox so the replacement can be done by selection.
        Dim RichTextBox1 As New RichTextBox
        Dim JM_Chr_Leng1, ALL_leng As Long
        Dim JM_Chr_Leng2 As Short
        RichTextBox1.Text = ALLdatas
        JM_Chr_Leng1 = InStr(RichTextBox1.Text, ZDchr)
        ALL_leng = InStrRev(RichTextBox1.Text, ZDchr) '这部分用于 取最后一个 ZDchr 的位置
        ' The text changes only when ZDchr occurs at least twice; otherwise it is returned
        ' unchanged.
        If JM_Chr_Leng1 <> 0 And ALL_leng <> 0 And JM_Chr_Leng1 <> ALL_leng Then
            JM_Chr_Leng2 = ZDchr.Length
            If TH_New = True Then
                ' The selection starts on the first marker itself, so the markers are overwritten
                ' along with the content.
                RichTextBox1.SelectionStart = JM_Chr_Leng1 - 1 '开始点
                RichTextBox1.SelectionLength = ALL_leng - JM_Chr_Leng1 + JM_Chr_Leng2 + 1 '选择点
            Else
                ' For example, "a[T]xyz[T]b" with ZDchr "[T]" gives InStr 2 and InStrRev 8. The
                ' start is 2+3-1=4 and the length is 8-2-3=3, which selects "xyz" and keeps both
                ' markers.
                RichTextBox1.SelectionStart = JM_Chr_Leng1 + JM_Chr_Leng2 - 1 '开始点
                RichTextBox1.SelectionLength = ALL_leng - JM_Chr_Leng1 - JM_Chr_Leng2 '选择点
            End If
            RichTextBox1.SelectedText = SaveChr
        End If
        Save_Find_Chr_LSDatas = RichTextBox1.Text
        RichTextBox1.Dispose()
    End Function


    Public Function TxT_chang_Save(ByVal color1 As System.Drawing.Color, ByVal FontX As System.Drawing.Font) As Short
        Dim GRPJChr As New MonoStandIns.RtfRichTextBox
        Dim TJMB_Datas_RTF As New MonoStandIns.RtfRichTextBox
        Dim SAVE_FILE As String

        Dim FQ As String
        Dim TJMB_JL As Short
        Dim TJMB_JM, TJM_FQ As String

        Dim x, y As Short

        TJMB_Datas_RTF.LoadFile(NEW_DataFile)
        SAVE_FILE = TJMB_Datas_RTF.Text

        ' If the logo tag does not hold the expected value, the content is emptied, and the loops
        ' below then find nothing.
        If Find_Chr_Datas(SAVE_FILE, "[logo=LCY]") <> "www.vendor.example" Then SAVE_FILE = ""

        '开始 整理编程 条件， 分为 不同 节目 每一个节目 分成不同 帧
        TJMB_JL = Val(Find_Chr_Datas(SAVE_FILE, "[LED_JM_Longs]"))
        ' The program count is the Val of [LED_JM_Longs], so a missing or empty tag gives 0 and
        ' skips the loop.
        For x = 1 To TJMB_JL Step 1
            TJMB_JM = Find_Chr_Datas(SAVE_FILE, "[JM-NEW" + CStr(x) + "]")
            If TJMB_JM <> "" Then

                ' Character 1 of the program header is the frame count and characters 2-3 are the
                ' speed; both are kept in shared fields.
                LED_FQ_NuB = Val(Mid(TJMB_JM, 1, 1)) '节目中帧数 获取(第一个字符)
                LED_FQ_Type = Val(Mid(TJMB_JM, 2, 2)) '指令速度获取（）
                For y = 0 To LED_FQ_NuB - 1 Step 1 '帧数说明
                    '开始一帧一帧 数据整理
                    TJM_FQ = Find_Chr_Datas(TJMB_JM, "[FQ00" + CStr(y + 1) + "]")

                    ' The frame tag is built from y+1, so y=2 looks up "[FQ003]".
                    If TJM_FQ <> "" Then

                        FQ = Find_Chr_Datas(TJM_FQ, "[ZK-TXT]") '取单帧数据
                        If FQ <> "" Then


                            GRPJChr.Rtf = Find_Chr_Datas(FQ, "[TXTDATA]")
                            ' Selecting all of the text makes the colour and font replace every
                            ' run's formatting, not just part of it.
                            GRPJChr.Select(0, GRPJChr.TextLength)

                            GRPJChr.SelectionColor = color1
                            GRPJChr.SelectionFont = FontX
                            TJM_FQ = Save_Find_Chr_LSDatas(TJM_FQ, "[TXTDATA]", GRPJChr.Rtf, False) '用 修改过的值 替代 原来的 数据。

                        Else
                            ' [TW-RTF] and [Tim-Data] frames are looked up but left as they are.
                            FQ = Find_Chr_Datas(TJM_FQ, "[TW-RTF]")
                            If FQ <> "" Then
                            Else
                                FQ = Find_Chr_Datas(TJM_FQ, "[Tim-Data]")
                                If FQ <> "" Then
                                Else
                                End If
                            End If
                        End If
                        ' Write-back goes from the innermost section outward: frame into program,
                        ' then program into file.
                        TJMB_JM = Save_Find_Chr_LSDatas(TJMB_JM, "[FQ00" + CStr(y + 1) + "]", TJM_FQ, False) '用 修改过的值 替代 原来的 数据。
                    End If
                Next y
                SAVE_FILE = Save_Find_Chr_LSDatas(SAVE_FILE, "[JM-NEW" + CStr(x) + "]", TJMB_JM, False) '用 修改过的值 替代 原来的 数据。
            End If
        Next x
        TJMB_Datas_RTF.Text = SAVE_FILE
        TJMB_Datas_RTF.SaveFile(NEW_DataFile) '保存文件
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim xz_font As System.Drawing.Font = EditForm.TXT_New_FONT("Arial", Font1.Text)
        Dim xz_color As System.Drawing.Color
        ' The index maps to the same order as the swatch images loaded in TXTPCLForm1_Load.
        Select Case Color1.SelectedIndex
            Case 0
                xz_color = Color.White
            Case 1
                xz_color = Color.Red
            Case 2
                xz_color = Color.Lime
            Case 3
                xz_color = Color.Yellow
            Case 4
                xz_color = Color.Blue
            Case 5
                xz_color = Color.Fuchsia
            Case 6
                xz_color = Color.Cyan
            Case 7
                xz_color = Color.Black
        End Select
        JM_Save()
        TxT_chang_Save(xz_color, xz_font)
        ' The main form is refreshed only after NEW_DataFile has been saved.
        MainForm.Win_ini(False)
        Me.Close()
    End Sub
End Class
