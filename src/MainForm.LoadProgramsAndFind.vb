' Rebuilds the program list from a saved tagged rich-text document and decides whether a program
' has anything worth sending to the display. Win_ini reads each program section with
' Find_Chr_Datas and fills the shared LED_FQ_* area arrays. It then calls ADD_JM and draws a
' preview of each area into picture boxes found by name in NEW_Panel. PD_JMSend_ture reads the
' same section and area tags to test for sendable content. Timer1_Tick finishes or hands over a
' serial send once its timer fires.
Imports System.IO.Ports 'SerialPort控件所需的空间
Imports System.Threading

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Public Function Win_ini(ByVal ini As Boolean) As Short
        Dim Loead_Char As String = ""
        Dim TXT_Char As String
        ' When ini is False the document is first reloaded from NEW_DataFile; otherwise whatever
        ' Ri1 already holds is parsed.
        If ini = False Then Ri1.LoadFile(NEW_DataFile)

        TXT_Char = Ri1.Text
        ' A document whose logo tag does not hold the expected marker is treated as empty, so no
        ' programs are rebuilt from it.
        If Find_Chr_Datas(TXT_Char, "[logo=LCY]") <> "www.vendor.example" Then TXT_Char = ""
        FPanel1.Controls.Clear()
        ' Programs are numbered from 1 in tags [JM-NEW1], [JM-NEW2] and so on; Val turns a missing
        ' or non-numeric count into 0, which skips the loop.
        For JM_Nub As Short = 1 To Val(Find_Chr_Datas(TXT_Char, "[LED_JM_Longs]"))
            Dim JM_Char As String = Find_Chr_Datas(TXT_Char, Chr(91) + "JM-NEW" + JM_Nub.ToString + Chr(93))
            If JM_Char <> "" Then

                ' The program string starts with a fixed header: character 1 is the area count,
                ' characters 2-3 the type and character 4 the send flag, e.g. "2051" gives 2
                ' areas, type 5, send on.
                LED_FQ_NuB = Val(Mid(JM_Char, 1, 1))
                LED_FQ_Type = Val(Mid(JM_Char, 2, 2))
                ' Area tags are 1-based while the arrays are 0-based, so array slot 0 reads
                ' [FQSX1]/[FQSY1] for size and [FQLX1]/[FQLY1] for position; these are filled
                ' before ADD_JM is called.
                For A As Short = 0 To LED_FQ_NuB - 1
                    LED_FQ_Size(A) = New Size(Val(Find_Chr_Datas(JM_Char, "[FQSX" + (A + 1).ToString + "]")), Val(Find_Chr_Datas(JM_Char, "[FQSY" + (A + 1).ToString + "]")))
                    LED_FQ_WZ(A) = New Point(Val(Find_Chr_Datas(JM_Char, "[FQLX" + (A + 1).ToString + "]")), Val(Find_Chr_Datas(JM_Char, "[FQLY" + (A + 1).ToString + "]")))
                Next
                ADD_JM(True, False)
                ' ADD_JM must run first because this and the following lookups search NEW_Panel by
                ' control name; the whole program string is kept in a control's Text inside that
                ' panel.
                NEW_Panel.Controls.Item(Chr(74) + Chr(77) + Chr(82) + Chr(84) + Chr(70)).Text = JM_Char '设置节目全部数据
                Dim Send_True_Check As CheckBox = NEW_Panel.Controls.Item(Chr(83) + Chr(101) + Chr(110) + Chr(100) + Chr(84) + Chr(117) + Chr(114) + Chr(101))
                If Val(Mid(JM_Char, 4, 1)) = 1 Then Send_True_Check.Checked = True Else Send_True_Check.Checked = False
                For A As Short = 0 To LED_FQ_NuB - 1
                    ' The area count comes from one character, so area tags run from [FQ001] up to
                    ' at most [FQ009].
                    Loead_Char = Find_Chr_Datas(JM_Char, "[FQ00" + (A + 1).ToString + Chr(93))
                    If Loead_Char <> "" Then
                        Dim Pli_Control As PictureBox = NEW_Panel.Controls.Item(Chr(80) + Chr(108) + Chr(105) + (A + 1).ToString)
                        Dim Pli_w As Short = LED_FQ_Size(A).Width
                        Dim Pli_h As Short = LED_FQ_Size(A).Height
                        ' Content types are tried in a fixed order (plain text, rich text, time,
                        ' date, temperature, picture, GIF), and only the first one found is
                        ' previewed.
                        Dim FQ_Char As String = Find_Chr_Datas(Loead_Char, "[ZK-TXT]")
                        If FQ_Char <> "" Then
                            ' Plain text is drawn with fixed offsets L=0, T=-2 and no frame.
                            Dim Old_Rnd As Short = 0, L As Short = 0, T As Short = -2
                            Pli_Control.Image = RTF_YL_NEW(Find_Chr_Datas(FQ_Char, "[TXTDATA]"), Val(Mid(FQ_Char, 1, 1)), Val(Mid(FQ_Char, 2, 1)), Pli_w, Pli_h, L, T, Old_Rnd)
                            Pli_Control.BackColor = Color.Black
                        Else
                            FQ_Char = Find_Chr_Datas(Loead_Char, "[TW-RTF]")
                            If FQ_Char <> "" Then
                                ' Rich-text areas take the frame number from characters 8-9 of the
                                ' area section and their offsets from the [RTF_XP] and [RTF_YP]
                                ' tags.
                                Dim Old_Rnd As Short = Val(Mid(Loead_Char, 8, 2)), L As Short = Find_Chr_Datas(FQ_Char, "[RTF_XP]"), T As Short = Find_Chr_Datas(FQ_Char, "[RTF_YP]")
                                Pli_Control.Image = RTF_YL_NEW(Find_Chr_Datas(FQ_Char, "[RTFDATA]"), Val(Mid(FQ_Char, 4, 1)), Val(Mid(FQ_Char, 5, 1)), Pli_w, Pli_h, L, T, Old_Rnd)
                                ' Frame numbers are 1-based, so a stored 3 uses Frame_Add(2); a
                                ' transparent back colour lets that frame show behind the image.
                                If Old_Rnd <> 0 Then
                                    Pli_Control.BackgroundImage = Frame_Add(Old_Rnd - 1)
                                    Pli_Control.BackColor = Color.Transparent
                                Else
                                    Pli_Control.BackColor = Color.Black
                                End If
                            Else
                                FQ_Char = Find_Chr_Datas(Loead_Char, "[Tim-Data]")
                                If FQ_Char <> "" Then
                                    ' The first argument to TWD_YL selects the preview kind (1
                                    ' time, 2 date, 3 temperature); only the date branch reads a
                                    ' two-character style from characters 2-3.
                                    Pli_Control.Image = TDTForm1.TWD_YL(1, Pli_w, Pli_h, Val(Mid(FQ_Char, 2, 1)), Find_Chr_Datas(FQ_Char, "[Tim-ENFONT]"), Val(Mid(FQ_Char, 1, 1)), 0)
                                Else
                                    FQ_Char = Find_Chr_Datas(Loead_Char, "[Dat-Data]")
                                    If FQ_Char <> "" Then
                                        Pli_Control.Image = TDTForm1.TWD_YL(2, Pli_w, Pli_h, Val(Mid(FQ_Char, 2, 2)), Find_Chr_Datas(FQ_Char, "[Dat-ENFONT]"), Val(Mid(FQ_Char, 1, 1)), 0)
                                    Else
                                        FQ_Char = Find_Chr_Datas(Loead_Char, "[TMP-Data]")
                                        If FQ_Char <> "" Then
                                            Pli_Control.Image = TDTForm1.TWD_YL(3, Pli_w, Pli_h, Val(Mid(FQ_Char, 2, 1)), Find_Chr_Datas(FQ_Char, "[TMP-FONT]"), Val(Mid(FQ_Char, 1, 1)), 0)
                                        Else '查找动态图像数据
                                            FQ_Char = Find_Chr_Datas(Loead_Char, "[DMT_Pli]")
                                            If FQ_Char <> "" Then
                                                ' Only the first stored path is previewed. Dir
                                                ' returns an empty string for a missing file, so a
                                                ' missing file leaves the box blank instead of
                                                ' throwing.
                                                Dim PliNew As String = Find_Chr_Datas(FQ_Char, "[DMT_PPath0]") '提取路径
                                                If Dir(PliNew) <> "" Then
                                                    Pli_Control.Image = Image.FromFile(PliNew)
                                                End If

                                            Else
                                                FQ_Char = Find_Chr_Datas(Loead_Char, "[DMT_GIF]")
                                                If FQ_Char <> "" Then
                                                    Dim PliNew As String = Find_Chr_Datas(FQ_Char, "[DMT_GPath]") '提取路径
                                                    If Dir(PliNew) <> "" Then
                                                        Pli_Control.Image = Image.FromFile(PliNew)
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
                ' With a single area, Loead_Char still holds that area's section, and its
                ' two-character fields at positions 2, 4, 6 and 8 are passed to ADD_Char.
                If LED_FQ_NuB = 1 Then
                    If Loead_Char <> "" Then NEW_Panel.Controls.Item("Text").Text = ADD_Char(LED_FQ_NuB, Val(Mid(Loead_Char, 2, 2)), Val(Mid(Loead_Char, 4, 2)), Val(Mid(Loead_Char, 6, 2)), Val(Mid(Loead_Char, 8, 2)), True)
                End If
            End If
        Next


        ' Replacing NEW_Panel drops the reference to the last program panel that was built.
        NEW_Panel = New Panel
        NEW_Panel.Name = Chr(76) + Chr(67) + Chr(89)
    End Function


    Private Sub FindLEDTool_Click(sender As Object, e As EventArgs) Handles FindLEDTool.Click
        ' The form stays disabled while Find_LED_All runs, so no other command can start during
        ' the search.
        Me.Enabled = False
        Find_LED_All()
        Me.Enabled = True

    End Sub


    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        ' The timer fires once and then stops itself; a fixed port code hands control to Timer3
        ' instead of finishing here.
        Timer1.Enabled = False
        If LED_COM_Char = Chr(67) + Chr(52) Then
            Timer3.Enabled = True

            Exit Sub
        End If
        ' When not sending to all IDs the send is over, so the port is closed, the status text is
        ' restored and the form is re-enabled; otherwise Timer2 carries on.
        If Send_All_ID_Ture = False Then
            If SerialPort1.IsOpen = True Then
                SerialPort1.Close()
            End If

            ' The status text is read from the language file and a fixed suffix is appended to it.
            ZktextTool.Text = GetINI(Chr(67) + Chr(79) + Chr(77) + Chr(116) + Chr(101) + Chr(120) + Chr(116), Chr(67) + Chr(79) +
                                 Chr(77) + Chr(95) + Chr(84) + Chr(101) + Chr(120) + Chr(116) + Chr(50), LanguageFile) + Chr(46) + Chr(46) + Chr(46) + Chr(46) + Chr(46) + Chr(46) + Chr(46) + Chr(88)

            Jindu1.Visible = False
            Me.Enabled = True
        Else
            Timer2.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Returns True only when the send flag (character 4) is 1 and at least one area has content: a
    ''' time, date or temperature item, non-blank text, or an image or GIF file that exists.
    ''' </summary>
    Public Function PD_JMSend_ture(ByVal JMDATA As String) As Boolean
        Dim Pjieguo As Boolean = False
        ' A hidden RichTextBox turns stored RTF into plain text, so formatting-only text counts as
        ' blank; it is disposed before returning.
        Dim Ri12 As New RichTextBox
        If Val(Mid(JMDATA, 4, 1)) = 1 Then '是否发送节目到LED
            Dim LED_FQ_NuM As Short = Val(Mid(JMDATA, 1, 1)) '方区数量
            For A As Short = 1 To LED_FQ_NuM
                Dim LCY_Char As String = Find_Chr_Datas(JMDATA, "[FQ00" + A.ToString + Chr(93))
                If LCY_Char <> "" Then
                    Dim Loead_Char As String = Find_Chr_Datas(LCY_Char, "[Tim-Data]")
                    Dim Dat_Char As String = Find_Chr_Datas(LCY_Char, "[Dat-Data]")
                    Dim Temp_Char As String = Find_Chr_Datas(LCY_Char, "[TMP-Data]")
                    If Loead_Char <> "" Or Dat_Char <> "" Or Temp_Char <> "" Then
                        ' Setting A to 10 ends the loop early, because there are at most 9 areas.
                        A = 10
                        Pjieguo = True
                    Else
                        Loead_Char = Find_Chr_Datas(LCY_Char, "[ZK-TXT]")
                        If Loead_Char <> "" Then  '查找文本数据
                            Ri12.Rtf = Find_Chr_Datas(Loead_Char, "[TXTDATA]")
                            If Trim(Ri12.Text) <> "" Then
                                A = 10
                                Pjieguo = True
                            End If
                        Else
                            Loead_Char = Find_Chr_Datas(LCY_Char, "[TW-RTF]")
                            If Loead_Char <> "" Then  '查找文本数据
                                Ri12.Rtf = Find_Chr_Datas(Loead_Char, "[RTFDATA]")
                                If Trim(Ri12.Text) <> "" Then
                                    A = 10
                                    Pjieguo = True
                                End If
                            Else
                                Loead_Char = Find_Chr_Datas(LCY_Char, "[DMT_Pli]") '动态图像==============
                                If Loead_Char <> "" Then
                                    ' Unlike the preview, every stored picture path is checked,
                                    ' from [DMT_PPath0] up to the count in [DMT_PliS].
                                    Dim Lujing_Num As Short = Find_Chr_Datas(Loead_Char, "[DMT_PliS]")
                                    For i As Short = 0 To Lujing_Num - 1
                                        Dim Lujing As String = Find_Chr_Datas(Loead_Char, "[DMT_PPath" + i.ToString + Chr(93))
                                        If Dir(Lujing) <> "" Then
                                            A = 10
                                            Pjieguo = True
                                        End If
                                    Next
                                Else
                                    Loead_Char = Find_Chr_Datas(LCY_Char, "[DMT_GIF]")
                                    ' Because And does not short-circuit, Dir runs on the GIF path
                                    ' even when no GIF section was found.
                                    If Loead_Char <> "" And Dir(Find_Chr_Datas(Loead_Char, "[DMT_GPath]")) <> "" Then
                                        A = 10
                                        Pjieguo = True
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End If
        Ri12.Dispose()
        Return Pjieguo
    End Function

End Class
