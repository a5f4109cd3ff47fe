' Builds the main form's per-area editing and preview for the display layout held as tagged text
' in LED_NEW_RTF_JM.Text, where each area n has a record under the key "[FQ00n]". TW_RTF_ini
' copies the current area's record into EditForm's controls, or loads fixed defaults when there is
' no usable rich-text record. The menu handlers call Find_JM_RTF, set a mode value, then open
' EditForm or TDTForm1 and disable this form until the editor is done. DelTool4_Click removes the
' current area's record after a confirmation. Win_ini_DT lays out the Pli1–Pli4 preview boxes and
' renders each area's content into them.
Imports System.Data.OleDb
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    '-------------------文字设置编辑窗口初始参数----------------
    Public Function TW_RTF_ini() As Short
        Dim FQ_Char As String
        Dim rtfst As String
        Dim FW As Short
        Dim FH As Short
        Dim BZ As Short

        EditForm.Font1.Items.AddRange(Font_Str)
        EditForm.Acont1.Items.AddRange(ActonChr)

        Call Edit_ini_S_ST()

        ' Seven color swatches are taken from RGBImage by index, so Color1 index k shows image k.
        For FW = 0 To 6
            Colorim(FW) = EditForm.RGBImage.Images(FW)
            EditForm.Color1.Items.Add(Colorim(FW))
        Next

        Call Find_JM_RTF()

        ' Area width and height are stored as separate tagged values, e.g. "[FQSX2]" and "[FQSY2]"
        ' for area 2; Val yields 0 if a tag is absent.
        FW = Val(Find_Chr_Datas(LED_NEW_RTF_JM.Text, "[FQSX" & LED_FQ_Now_NuB & "]"))
        FH = Val(Find_Chr_Datas(LED_NEW_RTF_JM.Text, "[FQSY" & LED_FQ_Now_NuB & "]"))

        ' The preview box gets 2 px more than the area, and the rich-text boxes get 4 px more;
        ' Ric2 and Ri1 get another 20 px on top of that.
        EditForm.PictureBox1.Width = FW + 2
        EditForm.PictureBox1.Height = FH + 2

        ' Centers the preview inside GB1 using integer division, and moves it 6 px further down.
        EditForm.PictureBox1.Left = (EditForm.GB1.Width - EditForm.PictureBox1.Width) \ 2
        EditForm.PictureBox1.Top = (EditForm.GB1.Height - EditForm.PictureBox1.Height) \ 2 + 6

        EditForm.Ric2.Height = FH + 4
        EditForm.Ric2.Width = FW + 4 + 16 + 4

        Ri1.Height = FH + 4
        Ri1.Width = FW + 4 + 16 + 4

        EditForm.RTYL1.Height = FH + 4
        EditForm.RTYL1.Width = FW + 4

        FQ_Char = Find_Chr_Datas(LED_NEW_RTF_JM.Text, "[FQ00" & LED_FQ_Now_NuB & "]")

        ' The record starts with fixed two-digit fields: chars 2–3 Acont1, 4–5 TSS1, 6–7 TSST1,
        ' 8–9 TSB1. For example, chars 2–9 "00020400" select 0, 2, 4, 0, which are the same values
        ' as the defaults below.
        If FQ_Char <> "" Then
            EditForm.Acont1.SelectedIndex = Val(Mid(FQ_Char, 2, 2))
            EditForm.TSS1.SelectedIndex = Val(Mid(FQ_Char, 4, 2))
            EditForm.TSST1.SelectedIndex = Val(Mid(FQ_Char, 6, 2))
            EditForm.TSB1.SelectedIndex = Val(Mid(FQ_Char, 8, 2))
            rtfst = Find_Chr_Datas(FQ_Char, "[DMT-RTF]")
            ' A record that carries a "[DMT-RTF]" part is not loaded here; it gets the defaults,
            ' like a missing record does.
            If rtfst = "" Then
                FQ_Char = Find_Chr_Datas(FQ_Char, "[TW-RTF]")
                If FQ_Char <> "" Then
                    ' Flag digits 1–3 of the "[TW-RTF]" part set bold, italic and underline. Only
                    ' a 1 sets a box; any other digit leaves it as it was.
                    If Val(Mid(FQ_Char, 1, 1)) = 1 Then EditForm.BTSB1.Checked = True
                    If Val(Mid(FQ_Char, 2, 1)) = 1 Then EditForm.ITSB1.Checked = True
                    If Val(Mid(FQ_Char, 3, 1)) = 1 Then EditForm.UTSB1.Checked = True

                    ' Digit 4 is the alignment: 1 checks only MTSB1, 2 checks only RTSB1, and
                    ' anything else leaves all three buttons unchecked.
                    If Val(Mid(FQ_Char, 4, 1)) = 1 Then
                        EditForm.LTSB1.Checked = False : EditForm.MTSB1.Checked = True : EditForm.RTSB1.Checked = False
                    ElseIf Val(Mid(FQ_Char, 4, 1)) = 2 Then
                        EditForm.LTSB1.Checked = False : EditForm.MTSB1.Checked = False : EditForm.RTSB1.Checked = True
                    Else
                        EditForm.LTSB1.Checked = False : EditForm.MTSB1.Checked = False : EditForm.RTSB1.Checked = False
                    End If

                    If Val(Mid(FQ_Char, 5, 1)) = 1 Then EditForm.RadS1.Checked = True
                    If Val(Mid(FQ_Char, 6, 1)) = 1 Then EditForm.ChSF1.Checked = True

                    EditForm.XPdata1.Value = Val(Find_Chr_Datas(FQ_Char, "[RTF_XP]"))
                    EditForm.YPdata1.Value = Val(Find_Chr_Datas(FQ_Char, "[RTF_YP]"))
                    Call Font_ini(Find_Chr_Datas(FQ_Char, "[RFONT]"))
                    EditForm.FontSize1.Text = Find_Chr_Datas(FQ_Char, "[RTF_FSIZE]")
                    EditForm.Color1.SelectedIndex = Val(Find_Chr_Datas(FQ_Char, "[RTF_FCOLOR]"))
                    ' The RTF is loaded after the font, size and color controls are set. The caret
                    ' is then placed at the end of the text.
                    EditForm.RichTextBox1.Rtf = Find_Chr_Datas(FQ_Char, "[RTFDATA]")
                    EditForm.RichTextBox1.SelectionStart = EditForm.RichTextBox1.TextLength
                Else
                    EditForm.Acont1.SelectedIndex = 0
                    EditForm.TSS1.SelectedIndex = 2
                    EditForm.TSST1.SelectedIndex = 4
                    EditForm.TSB1.SelectedIndex = 0
                    Call Font_ini("Arial")
                    EditForm.FontSize1.Text = "12"
                    EditForm.Color1.SelectedIndex = 0
                    EditForm.RichTextBox1.Text = ""
                End If
            Else
                EditForm.Acont1.SelectedIndex = 0
                EditForm.TSS1.SelectedIndex = 2
                EditForm.TSST1.SelectedIndex = 4
                EditForm.TSB1.SelectedIndex = 0
                Call Font_ini("Arial")
                EditForm.FontSize1.Text = "12"
                EditForm.Color1.SelectedIndex = 0
                EditForm.RichTextBox1.Text = ""
            End If
        Else
            ' There is no record for this area, so the same defaults as the two branches above are
            ' used: Arial, size 12, first color, empty text.
            EditForm.Acont1.SelectedIndex = 0
            EditForm.TSS1.SelectedIndex = 2
            EditForm.TSST1.SelectedIndex = 4
            EditForm.TSB1.SelectedIndex = 0
            Call Font_ini("Arial")
            EditForm.FontSize1.Text = "12"
            EditForm.Color1.SelectedIndex = 0
            EditForm.RichTextBox1.Text = ""
        End If

        ' The first character of the layout text is converted to Short. An empty or non-numeric
        ' character makes the conversion throw. TSB1 stays enabled only when this value is 1.
        BZ = Mid(LED_NEW_RTF_JM.Text, 1, 1)
        If BZ = 0 Or BZ > 1 Then
            EditForm.TSB1.Enabled = False
        Else
            EditForm.TSB1.Enabled = True
        End If

        EditForm.RichTextBox1.Focus()
    End Function

    Private Sub TxtTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtTool.Click
        ' "TX" is text mode and "WD" is rich-text mode. WDini_Ture stays False while the
        ' initializer fills EditForm's controls and is set True only after it finishes. Disabling
        ' this form makes the modeless editor act as modal.
        Fomr_Chr = "TX" : VB6.ShowForm(EditForm, 0, Me) : WDini_Ture = False
        Call ZK_TXT_ini()
        WDini_Ture = True : Me.Enabled = False
    End Sub

    Private Sub WRTF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WRTF1.Click
        Fomr_Chr = "WD" : VB6.ShowForm(EditForm, 0, Me) : WDini_Ture = False
        Call TW_RTF_ini()
        WDini_Ture = True : Me.Enabled = False
    End Sub

    ''' <summary>
    ''' One handler serves three menu items and picks the data kind by item name: 1 time, 2 date, 3
    ''' the THTool kind. Any other sender leaves TDTata_Type unchanged.
    ''' </summary>
    Private Sub TimeTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimeTool.Click, DateTool.Click, THTool.Click
        Dim EditTabl As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        If EditTabl.Name = "TimeTool" Then
            TDTata_Type = 1
        ElseIf EditTabl.Name = "DateTool" Then
            TDTata_Type = 2
        ElseIf EditTabl.Name = "THTool" Then
            TDTata_Type = 3
        End If

        ' Find_JM_RTF runs before TDTForm1 opens, the same order the editor handlers use.
        Call Find_JM_RTF()
        VB6.ShowForm(TDTForm1, 0, Me)
        Me.Enabled = False
    End Sub

    Private Sub DelTool4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelTool4.Click
        Dim rtfst As String
        Dim sTSk As String
        Dim PicB As PictureBox

        Call Find_JM_RTF()
        rtfst = Find_Chr_Datas(LED_NEW_RTF_JM.Text, "[FQ00" & LED_FQ_Now_NuB & "]")

        ' An area with no record shows no prompt. The prompt text and caption are read from the
        ' language INI file.
        If rtfst <> "" Then
            If MessageBox.Show(Me, GetINI("Botext", "TIPSTEXT2", LanguageFile), GetINI("Botext", "TIPS1", LanguageFile), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then

                ' Save_Find_Chr_Datas returns the whole updated layout text, which replaces the
                ' text box contents. JM_Chang_Ture marks the layout as changed.
                LED_NEW_RTF_JM.Text = Save_Find_Chr_Datas("[FQ00" & LED_FQ_Now_NuB & "]", "", True)
                JM_Chang_Ture = True

                sTSk = "Pli" & LED_FQ_Now_NuB

                ' The preview box is found by name among the layout box's sibling controls, for
                ' example "Pli2" for area 2, and its image is cleared.
                PicB = DirectCast(LED_NEW_RTF_JM.Parent.Controls.Item(sTSk), PictureBox)
                PicB.Image = Nothing
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sizes and places the preview boxes, then renders each area's stored content into them. The
    ''' Short result is never assigned, so callers get 0.
    ''' </summary>
    Public Function Win_ini_DT() As Short    '-------动画显示-------
        Dim Cs As String
        Dim Tsk As String
        Dim FW As Short, YP As Short, XP As Short, FZ As Short
        Dim Ri1fx As Short, Ri1fy As Short
        Dim PicB As PictureBox   '定义图象控件临时变量
        ' Pic1 and Pic2 start as new boxes that are not on any form. Because of this, the layout
        ' branches below can set their Location even when there are fewer than three or four
        ' areas.
        Dim Pic1 As New PictureBox
        Dim Pic2 As New PictureBox
        Dim Pic11 As PictureBox
        Dim Pic22 As PictureBox

        Pic11 = DirectCast(LED_NEW_RTF_JM.Parent.Controls.Item("Pli1"), PictureBox)
        Pic11.Size = LED_FQ_Size(0)

        Pic22 = DirectCast(LED_NEW_RTF_JM.Parent.Controls.Item("Pli2"), PictureBox)
        Pic22.Size = LED_FQ_Size(1)

        ' Pli1 and Pli2 are always sized. Pli3 is added for three areas, and Pli3 plus Pli4 for
        ' four.
        If LED_FQ_NuB = 3 Then
            Pic1 = DirectCast(LED_NEW_RTF_JM.Parent.Controls.Item("Pli3"), PictureBox)
            Pic1.Size = LED_FQ_Size(2)
        ElseIf LED_FQ_NuB = 4 Then
            Pic1 = DirectCast(LED_NEW_RTF_JM.Parent.Controls.Item("Pli3"), PictureBox)
            Pic1.Size = LED_FQ_Size(2)

            Pic2 = DirectCast(LED_NEW_RTF_JM.Parent.Controls.Item("Pli4"), PictureBox)
            Pic2.Size = LED_FQ_Size(3)
        End If

        ' Every box is offset by (40, 6) from its LED_FQ_WZ position. Later boxes get 2 px gaps:
        ' horizontal in types 2–4, vertical in 5–7, and mixed in 8–12. For example, in type 3 with
        ' LED_FQ_WZ(2) = (64, 0), Pli3 goes to (108, 6). Types outside 2–12 leave positions
        ' unchanged.
        If LED_FQ_Type = 2 Then
            Pic11.Location = New Point(40 + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y)
            Pic22.Location = New Point(40 + LED_FQ_WZ(1).X + 2, 6 + LED_FQ_WZ(1).Y)
        ElseIf LED_FQ_Type = 3 Then
            Pic11.Location = New Point(40 + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y)
            Pic22.Location = New Point(40 + LED_FQ_WZ(1).X + 2, 6 + LED_FQ_WZ(1).Y)
            Pic1.Location = New Point(40 + LED_FQ_WZ(2).X + 4, 6 + LED_FQ_WZ(2).Y)
        ElseIf LED_FQ_Type = 4 Then
            Pic11.Location = New Point(40 + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y)
            Pic22.Location = New Point(40 + LED_FQ_WZ(1).X + 2, 6 + LED_FQ_WZ(1).Y)
            Pic1.Location = New Point(40 + LED_FQ_WZ(2).X + 4, 6 + LED_FQ_WZ(2).Y)
            Pic2.Location = New Point(40 + LED_FQ_WZ(3).X + 6, 6 + LED_FQ_WZ(3).Y)
        ElseIf LED_FQ_Type = 5 Then
            Pic11.Location = New Point(40 + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y)
            Pic22.Location = New Point(40 + LED_FQ_WZ(1).X, 6 + LED_FQ_WZ(1).Y + 2)
        ElseIf LED_FQ_Type = 6 Then
            Pic11.Location = New Point(40 + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y)
            Pic22.Location = New Point(40 + LED_FQ_WZ(1).X, 6 + LED_FQ_WZ(1).Y + 2)
            Pic1.Location = New Point(40 + LED_FQ_WZ(2).X, 6 + LED_FQ_WZ(2).Y + 4)
        ElseIf LED_FQ_Type = 7 Then
            Pic11.Location = New Point(40 + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y)
            Pic22.Location = New Point(40 + LED_FQ_WZ(1).X, 6 + LED_FQ_WZ(1).Y + 2)
            Pic1.Location = New Point(40 + LED_FQ_WZ(2).X, 6 + LED_FQ_WZ(2).Y + 4)
            Pic2.Location = New Point(40 + LED_FQ_WZ(3).X, 6 + LED_FQ_WZ(3).Y + 6)
        ElseIf LED_FQ_Type = 8 Then
            Pic11.Location = New Point(40 + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y + 1)
            Pic22.Location = New Point(40 + LED_FQ_WZ(1).X + 2, 6 + LED_FQ_WZ(1).Y)
            Pic1.Location = New Point(40 + LED_FQ_WZ(2).X + 2, 6 + LED_FQ_WZ(2).Y + 2)
        ElseIf LED_FQ_Type = 9 Then
            Pic11.Location = New Point(40 + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y)
            Pic22.Location = New Point(40 + LED_FQ_WZ(1).X, 6 + LED_FQ_WZ(1).Y + 2)
            Pic1.Location = New Point(40 + LED_FQ_WZ(2).X + 2, 6 + LED_FQ_WZ(2).Y + 1)
        ElseIf LED_FQ_Type = 10 Then
            Pic11.Location = New Point(40 + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y + 1)
            Pic22.Location = New Point(40 + LED_FQ_WZ(1).X + 2, 6 + LED_FQ_WZ(1).Y)
            Pic1.Location = New Point(40 + LED_FQ_WZ(2).X + 2, 6 + LED_FQ_WZ(2).Y + 2)
            Pic2.Location = New Point(40 + LED_FQ_WZ(3).X + 4, 6 + LED_FQ_WZ(3).Y + 1)
        ElseIf LED_FQ_Type = 11 Then
            Pic11.Location = New Point(40 + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y + 2)
            Pic22.Location = New Point(40 + LED_FQ_WZ(1).X + 2, 6 + LED_FQ_WZ(1).Y)
            Pic1.Location = New Point(40 + LED_FQ_WZ(2).X + 2, 6 + LED_FQ_WZ(2).Y + 2)
            Pic2.Location = New Point(40 + LED_FQ_WZ(3).X + 2, 6 + LED_FQ_WZ(3).Y + 4)
        ElseIf LED_FQ_Type = 12 Then
            Pic11.Location = New Point(40 + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y)
            Pic22.Location = New Point(40 + LED_FQ_WZ(1).X, 6 + LED_FQ_WZ(1).Y + 2)
            Pic1.Location = New Point(40 + LED_FQ_WZ(2).X, 6 + LED_FQ_WZ(2).Y + 4)
            Pic2.Location = New Point(40 + LED_FQ_WZ(3).X + 2, 6 + LED_FQ_WZ(3).Y + 2)
        End If

        Dim RRT As String = LED_NEW_RTF_JM.Text

        ' Because + binds tighter than &, FZ = 0 builds the key "[FQ001]" and the box name "Pli1".
        ' Areas with no record keep their current image.
        For FZ = 0 To LED_FQ_NuB - 1
            Cs = Find_Chr_Datas(RRT, "[FQ00" & FZ + 1 & "]")
            If Cs <> "" Then
                PicB = DirectCast(NEW_Panel.Controls.Item("Pli" & FZ + 1), PictureBox)
                XP = LED_FQ_Size(FZ).Width  '获取画面宽度
                YP = LED_FQ_Size(FZ).Height  '获取画面高度
                ' Content kinds are tried in a fixed order: rich text, time, date, the
                ' "[TMP-Data]" kind, picture set, GIF. The first tag found wins.
                Tsk = Find_Chr_Datas(Cs, "[TW-RTF]")
                If Tsk <> "" Then
                    ' Chars 8–9 of the record hold the same TSB1 index that TW_RTF_ini loads.
                    ' Index k (nonzero) uses Frame_Add(k − 1) as the background; 0 means a plain
                    ' black backing.
                    FW = Val(Mid(Cs, 8, 2))   '提取文字贴图背景图片
                    Ri1fx = Find_Chr_Datas(Tsk, "[RTF_XP]")
                    Ri1fy = Find_Chr_Datas(Tsk, "[RTF_YP]")
                    ' The renderer gets the alignment digit (char 4) and the RadS digit (char 5)
                    ' of the rich-text part, plus the area size and the stored offsets.
                    PicB.Image = RTF_YL_NEW(Find_Chr_Datas(Tsk, "[RTFDATA]"), Val(Mid(Tsk, 4, 1)), Val(Mid(Tsk, 5, 1)), XP, YP, Ri1fx, Ri1fy, FW)
                    If FW <> 0 Then
                        PicB.BackgroundImage = Frame_Add(FW - 1)
                        PicB.BackColor = Color.Transparent
                    Else
                        PicB.BackColor = Color.Black
                    End If
                Else
                    Tsk = Find_Chr_Datas(Cs, "[Tim-Data]")
                    If Tsk <> "" Then
                        ' The first argument picks the kind (1 time, 2 date, 3 the TMP kind). Time
                        ' and TMP read one option digit from char 2, date reads two digits from
                        ' chars 2–3, and all three pass char 1 as a separate flag.
                        PicB.Image = TDTForm1.TWD_YL(1, XP, YP, Val(Mid(Tsk, 2, 1)), Find_Chr_Datas(Tsk, "[Tim-ENFONT]"), Val(Mid(Tsk, 1, 1)), 0)
                    Else
                        Tsk = Find_Chr_Datas(Cs, "[Dat-Data]")
                        If Tsk <> "" Then
                            PicB.Image = TDTForm1.TWD_YL(2, XP, YP, Val(Mid(Tsk, 2, 2)), Find_Chr_Datas(Tsk, "[Dat-ENFONT]"), Val(Mid(Tsk, 1, 1)), 0)
                        Else
                            Tsk = Find_Chr_Datas(Cs, "[TMP-Data]")
                            If Tsk <> "" Then
                                PicB.Image = TDTForm1.TWD_YL(3, XP, YP, Val(Mid(Tsk, 2, 1)), Find_Chr_Datas(Tsk, "[TMP-FONT]"), Val(Mid(Tsk, 1, 1)), 0)
                            Else
                                Tsk = Find_Chr_Datas(Cs, "[DMT_Pli]")
                                If Tsk <> "" Then
                                    Dim Picstr2 As String   '动态图片集成显示
                                    ' Only the first picture of the set is shown. Dir returns an
                                    ' empty string for a missing file, so a missing path leaves
                                    ' the image unchanged instead of throwing.
                                    Picstr2 = Find_Chr_Datas(Tsk, "[DMT_PPath0]")
                                    If Dir(Picstr2) <> "" Then PicB.Image = Image.FromFile(Picstr2)
                                Else
                                    Tsk = Find_Chr_Datas(Cs, "[DMT_GIF]")
                                    If Tsk <> "" Then
                                        Dim Picstr5 As String
                                        Picstr5 = Find_Chr_Datas(Tsk, "[DMT_GPath]")
                                        If Dir(Picstr5) <> "" Then PicB.Image = Image.FromFile(Picstr5)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next

    End Function

End Class
