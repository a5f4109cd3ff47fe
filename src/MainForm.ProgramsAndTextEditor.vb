' Manages the program list on the main form (pasting a copied program, starting a new one,
' deleting the selected one, closing) and prepares the text editor form for one display area of
' the current program. Each program is a panel in FPanel1 whose "JMRTF" control holds a tagged
' text record: a leading area count, per-area size and position tags, and one "[FQ00n]" block per
' area describing its content. NEW_Panel is the current program, and a panel named "LCY" stands
' for no selection. Pasting fills the shared LED_FQ_* arrays before creating the panel, and
' ZK_TXT_ini locates the record through Find_JM_RTF before reading it.
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


#Region "串口2选择复制属性"
    Private Sub PASTE1_Click(sender As Object, e As EventArgs) Handles PASTE2.Click, PASTE1.Click
        ' Handles both paste buttons by rebuilding the panel held in COPY_Panel as a new program
        ' and redrawing each area's preview from its stored content block.
        Dim I, N As Short
        Dim CD, fst, Fs As String

        N = FPanel1.Controls.Count
        ' The same limit as a new program: 999 in JYMS mode, 100 otherwise.
        If N >= IIf(Softwold_Type = "JYMS", 999, 100) Then
            MessageBox.Show(Me, GetINI("Botext", "TIPSTEXT9", LanguageFile), GetINI("Botext", "TIPS1", LanguageFile), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' A COPY_Panel still named "COPY" makes the paste do nothing.
        If COPY_Panel.Name = "COPY" Then
            Exit Sub
        End If
        FQ_XZ_int()
        fst = ""
        Fs = COPY_Panel.Controls("JMRTF").Text
        CD = ""
        If Fs <> "" Then
            ' Record header: character 1 is the area count, characters 2-3 the area type and
            ' character 4 the send flag. For example, "2031..." gives two areas of type 3 with
            ' sending checked.
            LED_FQ_NuB = Val(Mid(Fs, 1, 1))
            LED_FQ_Type = Val(Mid(Fs, 2, 2))
            Dim Pst As PictureBox
            Dim Psx, Psy, Ptt, Pyt, Pzk As Short
            Dim Scm As String
            ' The area sizes and positions must be in LED_FQ_Size and LED_FQ_WZ before ADD_JM
            ' runs, because these arrays are read from shared state rather than passed in.
            For I = 0 To LED_FQ_NuB - 1
                LED_FQ_Size(I).Width = Val(Find_Chr_Datas(Fs, "[FQSX" & I + 1 & "]"))
                LED_FQ_Size(I).Height = Val(Find_Chr_Datas(Fs, "[FQSY" & I + 1 & "]"))
                LED_FQ_WZ(I).X = Val(Find_Chr_Datas(Fs, "[FQLX" & I + 1 & "]"))
                LED_FQ_WZ(I).Y = Val(Find_Chr_Datas(Fs, "[FQLY" & I + 1 & "]"))
            Next I
            ADD_JM(True, True)
            NEW_Panel.Controls("JMRTF").Text = Fs
            JM_Chang_Ture = True
            Dim CB1 As CheckBox
            CB1 = NEW_Panel.Controls("SendTure")
            If Val(Mid(Fs, 4, 1)) = 1 Then
                CB1.Checked = True
            Else
                CB1.Checked = False
            End If

            For I = 0 To LED_FQ_NuB - 1
                ' Each area block is tested against the content tags in a fixed order (text, rich
                ' text, time, date, temperature, picture, GIF), and only the first tag found is
                ' rendered. An empty block leaves that area's preview untouched.
                CD = Find_Chr_Datas(Fs, "[FQ00" & I + 1 & "]")
                If CD <> "" Then
                    Pst = NEW_Panel.Controls("Pli" & I + 1)
                    Psx = LED_FQ_Size(I).Width
                    Psy = LED_FQ_Size(I).Height
                    fst = Find_Chr_Datas(CD, "[ZK-TXT]")
                    If fst <> "" Then
                        ' Characters 8-9 of the area block hold the frame index, with 0 meaning no
                        ' frame. Frame n uses Frame_Add(n - 1) as the background, and the picture
                        ' box is made transparent so the frame shows through; otherwise the
                        ' background is black.
                        Pzk = Val(Mid(CD, 8, 2))
                        Ptt = 0
                        Pyt = 0
                        Pst.Image = RTF_YL_NEW(Find_Chr_Datas(fst, "[TXTDATA]"), Val(Mid(fst, 1, 1)), Val(Mid(fst, 2, 1)), Psx, Psy, Ptt, Pyt, Pzk)
                        If Pzk <> 0 Then
                            Pst.BackgroundImage = Frame_Add(Pzk - 1)
                            Pst.BackColor = Color.Transparent
                        Else
                            Pst.BackColor = Color.Black
                        End If
                    Else
                        fst = Find_Chr_Datas(CD, "[TW-RTF]")
                        If fst <> "" Then
                            Pzk = Val(Mid(CD, 8, 2))
                            ' Unlike plain text, rich text carries its own X and Y offsets, and
                            ' its two option digits sit at characters 4 and 5.
                            Ptt = Find_Chr_Datas(fst, "[RTF_XP]")
                            Pyt = Find_Chr_Datas(fst, "[RTF_YP]")
                            Pst.Image = RTF_YL_NEW(Find_Chr_Datas(fst, "[RTFDATA]"), Val(Mid(fst, 4, 1)), Val(Mid(fst, 5, 1)), Psx, Psy, Ptt, Pyt, Pzk)
                            If Pzk <> 0 Then
                                Pst.BackgroundImage = Frame_Add(Pzk - 1)
                                Pst.BackColor = Color.Transparent
                            Else
                                Pst.BackColor = Color.Black
                            End If
                        Else
                            fst = Find_Chr_Datas(CD, "[Tim-Data]")
                            If fst <> "" Then
                                ' The first argument of TWD_YL picks the kind of preview: 1 for
                                ' time, 2 for date and 3 for temperature. The date block reads a
                                ' two-character style field where the other two read one
                                ' character.
                                Pst.Image = TDTForm1.TWD_YL(1, Psx, Psy, Val(Mid(fst, 2, 1)), Find_Chr_Datas(fst, "[Tim-ENFONT]"), Val(Mid(fst, 1, 1)), 0)
                            Else
                                fst = Find_Chr_Datas(CD, "[Dat-Data]")
                                If fst <> "" Then
                                    Pst.Image = TDTForm1.TWD_YL(2, Psx, Psy, Val(Mid(fst, 2, 2)), Find_Chr_Datas(fst, "[Dat-ENFONT]"), Val(Mid(fst, 1, 1)), 0)
                                Else
                                    fst = Find_Chr_Datas(CD, "[TMP-Data]")
                                    If fst <> "" Then
                                        Pst.Image = TDTForm1.TWD_YL(3, Psx, Psy, Val(Mid(fst, 2, 1)), Find_Chr_Datas(fst, "[TMP-FONT]"), Val(Mid(fst, 1, 1)), 0)
                                    Else
                                        fst = Find_Chr_Datas(CD, "[DMT_Pli]")
                                        If fst <> "" Then
                                            Scm = Find_Chr_Datas(fst, "[DMT_PPath0]")
                                            ' A picture is loaded only when Dir finds the stored
                                            ' path, so a moved file leaves the preview empty.
                                            If Dir(Scm) <> "" Then
                                                Pst.Image = Image.FromFile(Scm)
                                            End If
                                        Else
                                            fst = Find_Chr_Datas(CD, "[DMT_GIF]")
                                            If fst <> "" Then
                                                Scm = Find_Chr_Datas(fst, "[DMT_GPath]")
                                                If Dir(Scm) <> "" Then
                                                    Pst.Image = Image.FromFile(Scm)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            ' Only a single-area program fills the "Text" control. CD then holds area 1's block,
            ' whose characters 2-3, 4-5, 6-7 and 8-9 carry the action, speed, dwell and frame
            ' indexes.
            If LED_FQ_NuB = 1 Then
                If CD <> "" Then
                    NEW_Panel.Controls("Text").Text = ADD_Char(LED_FQ_NuB, Val(Mid(CD, 2, 2)), Val(Mid(CD, 4, 2)), Val(Mid(CD, 6, 2)), Val(Mid(CD, 8, 2)), True)
                End If
            End If
        End If
    End Sub
#End Region

#Region "新建节目选择属性"
    Private Sub NewJM1_Click(sender As Object, e As EventArgs) Handles NewJM2.Click, NewJM1.Click
        Dim I As Short
        Dim J As Short
        ' Applies the same program limit as paste before opening FXForm. The main form is disabled
        ' right after the form is shown, and nothing in this handler enables it again.
        I = FPanel1.Controls.Count
        If Softwold_Type = "JYMS" Then
            J = 999
        Else
            J = 100
        End If
        If I >= J Then
            MessageBox.Show(Me, GetINI("Botext", "TIPSTEXT9", LanguageFile), GetINI("Botext", "TIPS1", LanguageFile), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Support.ShowForm(FXForm, 0, Me)
        Me.Enabled = False
    End Sub
#End Region

#Region "返回操作界面"
    Private Sub Exit2_Click(sender As Object, e As EventArgs) Handles Exit2.Click, Exte1.Click
        Me.Close()
    End Sub
#End Region

#Region "删除节目"
    Private Sub DELJM1_Click(sender As Object, e As EventArgs) Handles DELJM2.Click, DELJM1.Click
        ' "LCY" is the placeholder name, so deleting is skipped when no program is selected.
        If NEW_Panel.Name <> "LCY" Then
            If (MessageBox.Show(Me, GetINI("Botext", "TIPSTEXT1", LanguageFile), GetINI("Botext", "TIPS1", LanguageFile), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes) Then
                ' Removes the program's panel only after the user answers Yes, then runs ADD_NB,
                ' plus ADD_LED_NB in JYMS mode.
                FPanel1.Controls.Remove(NEW_Panel)
                ADD_NB()
                If Softwold_Type = "JYMS" Then
                    ADD_LED_NB()
                End If
                ' A fresh placeholder panel replaces the deleted one so later handlers see "no
                ' selection" instead of a panel that has been detached.
                NEW_Panel = New Panel With {.Name = "LCY"}
                DELJM2.Enabled = False
                JM_Chang_Ture = True
            Else
                Exit Sub
            End If
        End If
    End Sub
#End Region

#Region "查找节目RTF"
    Public Function Find_JM_RTF() As Short
        ' Without a selected program, LED_NEW_RTF_JM keeps whatever it pointed to before. The
        ' function never assigns a result, so it returns 0.
        If NEW_Panel.Name = "LCY" Then Exit Function
        ' The search is recursive, and the first RichTextBox named "JMRTF" becomes the shared
        ' record reference.
        For Each it As Control In (NEW_Panel.Controls.Find("JMRTF", True))
            If TypeOf it Is RichTextBox Then
                LED_NEW_RTF_JM = it
                Exit For
            End If
        Next
    End Function
#End Region

#Region "字库属性RTF初始化位置"

    Public Function Font_ini(ByVal Fontname As String) As Short
        ' If assigning the font name raises an error, the box falls back to "Arial".
        On Error GoTo L0
        EditForm.Font1.Text = Fontname
        Exit Function
L0:
        EditForm.Font1.Text = "Arial"
    End Function

    Public Function Edit_ini_S_ST() As Short
        Dim I As Short

        ' 初始化速度值
        For I = 1 To 15
            EditForm.TSS1.Items.Add(I)
        Next

        ' 初始化停留时间
        For I = 0 To 15
            EditForm.TSST1.Items.Add(I)
        Next

        ' 初始化框
        EditForm.TSB1.Items.Add("None")
        For I = 1 To 4
            EditForm.TSB1.Items.Add("Frame" & I)
        Next

        ' 初始化字号0-30
        Dim j As Short
        ' Thirty sizes are added: 5-12 in steps of 1, 14-30 in steps of 2, then 32-44 in steps of
        ' 1. The last run starts because j becomes 32 after 30 and the j > 30 branch takes over.
        j = 5
        For I = 1 To 30
            EditForm.FontSize1.Items.Add(j)
            If j < 12 Then
                j = j + 1
            Else
                If j > 30 Then
                    j = j + 1
                Else
                    j = j + 2
                End If
            End If
        Next
    End Function

    Public Function ZK_TXT_ini() As Short
        Dim Fl As String
        Dim Psx, Psy, J As Short

        ' Items are appended without clearing, so each call adds another full set to the font,
        ' action, speed, dwell, frame and color lists.
        Dim sz() As String = New String(4) {}
        sz(0) = "12x12"
        sz(1) = "16x16"
        sz(2) = "16x16B"
        sz(3) = "24x24"
        sz(4) = "24x24B"
        EditForm.Font1.Items.AddRange(sz)
        EditForm.Acont1.Items.AddRange(ActonChr)
        Edit_ini_S_ST()
        '初始化颜色
        For fd As Integer = 0 To 6
            Colorim(fd) = EditForm.RGBImage.Images(fd)
            EditForm.Color1.Items.Add(Colorim(fd))
        Next
        ' Must run before the record is read so that LED_NEW_RTF_JM refers to the current program.
        Find_JM_RTF()
        Psx = Val(Find_Chr_Datas(LED_NEW_RTF_JM.Text, "[FQSX" & LED_FQ_Now_NuB & "]"))
        Psy = Val(Find_Chr_Datas(LED_NEW_RTF_JM.Text, "[FQSY" & LED_FQ_Now_NuB & "]"))
        ' The preview box is 2 pixels larger than the area and is centred in GB1, 6 pixels lower.
        ' For a 64x16 area this gives PictureBox1 66x18, Ric2 and Ri1 88x20, and RTYL1 68x20.
        EditForm.PictureBox1.Width = Psx + 2
        EditForm.PictureBox1.Height = Psy + 2
        EditForm.PictureBox1.Left = (EditForm.GB1.Width - EditForm.PictureBox1.Width) \ 2
        EditForm.PictureBox1.Top = (EditForm.GB1.Height - EditForm.PictureBox1.Height) \ 2 + 6
        EditForm.Ric2.Height = Psy + 4
        EditForm.Ric2.Width = Psx + 4 + 16 + 4
        Me.Ri1.Height = Psy + 4
        Me.Ri1.Width = Psx + 4 + 16 + 4

        EditForm.RTYL1.Height = Psy + 4
        EditForm.RTYL1.Width = Psx + 4

        Fl = Find_Chr_Datas(LED_NEW_RTF_JM.Text, "[FQ00" & LED_FQ_Now_NuB & "]")
        If Fl <> "" Then
            ' Characters 2-3, 4-5, 6-7 and 8-9 of the area block are list indexes for action,
            ' speed, dwell and frame.
            EditForm.Acont1.SelectedIndex = Val(Mid(Fl, 2, 2))
            EditForm.TSS1.SelectedIndex = Val(Mid(Fl, 4, 2))
            EditForm.TSST1.SelectedIndex = Val(Mid(Fl, 6, 2))
            EditForm.TSB1.SelectedIndex = Val(Mid(Fl, 8, 2))
            Fl = Find_Chr_Datas(Fl, "[ZK-TXT]")
            If Fl <> "" Then
                ' Character 1 of the text block sets alignment: 1 checks MTSB1, 2 checks RTSB1,
                ' and any other value clears all three buttons.
                If Val(Mid(Fl, 1, 1)) = 1 Then
                    EditForm.LTSB1.Checked = False
                    EditForm.MTSB1.Checked = True
                    EditForm.RTSB1.Checked = False
                ElseIf Val(Mid(Fl, 1, 1)) = 2 Then
                    EditForm.LTSB1.Checked = False
                    EditForm.MTSB1.Checked = False
                    EditForm.RTSB1.Checked = True
                Else
                    EditForm.LTSB1.Checked = False
                    EditForm.MTSB1.Checked = False
                    EditForm.RTSB1.Checked = False
                End If
                ' RadS1 and ChSF1 are only ever set here, never cleared, so their existing state
                ' stays when the digit is not 1.
                If Val(Mid(Fl, 2, 1)) = 1 Then
                    EditForm.RadS1.Checked = True
                End If

                If Val(Mid(Fl, 3, 1)) = 1 Then
                    EditForm.ChSF1.Checked = True
                End If
                EditForm.XPdata1.Value = 0
                EditForm.YPdata1.Value = -2
                Font_ini(Find_Chr_Datas(Fl, "[TFONT]"))
                ' The stored font name is restored, but the size is always reset to 12.
                EditForm.FontSize1.Text = 12
                EditForm.Color1.SelectedIndex = Val(Find_Chr_Datas(Fl, "[TXT_FCOLOR]"))

                EditForm.RichTextBox1.Rtf = (Find_Chr_Datas(Fl, "[TXTDATA]"))
                ' Puts the caret after the restored text.
                EditForm.RichTextBox1.SelectionStart = EditForm.RichTextBox1.TextLength
            Else
                ' A block without a text section falls back to the same defaults as a missing
                ' block.
                GoTo L0
            End If
        Else
L0:
            Dim newfont As Font
            ' The defaults depend on display height: 24 rows gets the 24x24B dot font with
            ' 18-point bold Arial, and any other height gets 16x16 with 12-point regular. Action
            ' index 1, speed 3, dwell 4, no frame and color index 1 are also set.
            If LED_Y = 24 Then
                EditForm.Font1.Text = "24x24B"
                EditForm.FontSize1.Text = "18"
                newfont = New Font("Arial", 18, FontStyle.Bold)
            Else
                EditForm.Font1.Text = "16x16"
                EditForm.FontSize1.Text = "12"
                newfont = New Font("Arial", 12, FontStyle.Regular)
            End If
            EditForm.Acont1.SelectedIndex = 1
            EditForm.TSS1.SelectedIndex = 2
            EditForm.TSST1.SelectedIndex = 4
            EditForm.TSB1.SelectedIndex = 0
            EditForm.Color1.SelectedIndex = 1
            EditForm.RichTextBox1.Text = ""
            ' Selecting the empty text and setting SelectionFont makes typed text start in the
            ' default font.
            EditForm.RichTextBox1.SelectAll()
            EditForm.RichTextBox1.SelectionFont = newfont
        End If

        EditForm.XPdata1.Value = 0
        EditForm.YPdata1.Value = -2
        ' Bold, italic, underline, font size and offsets are locked whatever branch ran above.
        EditForm.BTSB1.Enabled = False
        EditForm.ITSB1.Enabled = False
        EditForm.UTSB1.Enabled = False
        EditForm.FontSize1.Enabled = False
        EditForm.YPdata1.Enabled = False
        EditForm.XPdata1.Enabled = False
        ' The first character of the record is the area count. A count of 0 or more than 1
        ' disables the frame list, so only a single-area program can choose a frame.
        J = Mid(LED_NEW_RTF_JM.Text, 1, 1)
        If J = 0 Or J > 1 Then
            EditForm.TSB1.Enabled = False
        Else
            EditForm.TSB1.Enabled = True
        End If
        EditForm.RichTextBox1.Focus()
    End Function

#End Region

End Class
