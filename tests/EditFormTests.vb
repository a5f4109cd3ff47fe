Imports BRANENEX.Module1

<Collection("Program")>
Public Class EditFormTests
    <Fact>
    Public Sub TextArea_WritesRecordCaptionAndReopens()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   StandardMode(F)
                   Dim Row As Panel = NewProgram(F)
                   AreaMenu(F, Row, 1)
                   F.TxtTool.PerformClick()
                   Dim E As BRANENEX.EditForm = Forms.EditForm
                   ' Each choice made here is checked twice below: once in the record written on
                   ' confirm and once in the editor reopened from that record.
                   E.RichTextBox1.Text = "AB 12"
                   E.Font1.Text = "16x16"
                   E.Color1.SelectedIndex = 1
                   E.MTSB1.PerformClick()
                   E.Acont1.SelectedIndex = 2
                   E.TSS1.SelectedIndex = 2
                   E.TSST1.SelectedIndex = 4
                   E.Button1.PerformClick()
                   Assert.True(F.Enabled)

                   ' Record(Row, 1) is the record of the row's first area; the text settings sit
                   ' under [ZK-TXT] inside it, and the text itself is stored as RTF under
                   ' [TXTDATA].
                   Dim Rec As String = Record(Row, 1)
                   Assert.StartsWith("0020204", Rec)
                   Dim Zk As String = Find_Chr_Datas(Rec, "[ZK-TXT]")
                   Assert.StartsWith("100", Zk)
                   Assert.Equal("16x16", Find_Chr_Datas(Zk, "[TFONT]"))
                   Assert.Equal("1", Find_Chr_Datas(Zk, "[TXT_FCOLOR]"))
                   ' Loading the stored RTF into a fresh RichTextBox checks the text and colour as
                   ' another reader sees them; TrimEnd drops any trailing line break from the
                   ' read-back, and colour index 1 is expected to come out red.
                   Dim Rich As New RichTextBox With {.Rtf = Find_Chr_Datas(Zk, "[TXTDATA]")}
                   Assert.Equal("AB 12", Rich.Text.TrimEnd())
                   Rich.SelectAll()
                   Assert.Equal(Color.Red.ToArgb, Rich.SelectionColor.ToArgb)
                   ' The row caption is expected to show action index 2 as ActonChr(2), speed
                   ' index 2 as Speed:3 and stay index 4 as Stay:4S.
                   Dim Caption As String = Row.Controls("Text").Text
                   Assert.Contains(ActonChr(2), Caption)
                   Assert.Contains("Speed:3", Caption)
                   Assert.Contains("Stay:4S", Caption)
                   Assert.True(JM_Chang_Ture)

                   ' Opening the area again must restore every choice from the record; Button2
                   ' then closes the editor without writing, and the main form must be usable
                   ' again.
                   AreaMenu(F, Row, 1)
                   F.TxtTool.PerformClick()
                   E = Forms.EditForm
                   Assert.Equal("AB 12", E.RichTextBox1.Text.TrimEnd())
                   Assert.Equal("16x16", E.Font1.Text)
                   Assert.Equal(1, E.Color1.SelectedIndex)
                   Assert.True(E.MTSB1.Checked)
                   Assert.Equal(2, E.Acont1.SelectedIndex)
                   Assert.Equal(2, E.TSS1.SelectedIndex)
                   Assert.Equal(4, E.TSST1.SelectedIndex)
                   E.Button2.PerformClick()
                   Assert.True(F.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub TextArea_KeepsWideCharactersAndLinesWhenReopened()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   StandardMode(F)
                   ' The text mixes two characters above 127 with a line feed, and these are the
                   ' cases a round trip through RTF can alter.
                   Dim Text As String = "AB你好" & vbLf & "line2"
                   Dim Row As Panel = TextProgram(F, Text)
                   ' Opening and confirming twice checks that the saved text survives being read
                   ' back into the editor and written again, not just a single save.
                   For Reopen As Integer = 1 To 2
                       AreaDoubleClick(F, Row, 1)
                       Forms.EditForm.Button1.PerformClick()
                   Next
                   ' The stored RTF must give back the exact text, line feed included; the frame
                   ' check after it expects 0A, that is 10 characters: A, B, the two wide
                   ' characters, the line feed and the five of line2, with each wide character
                   ' counted once.
                   Dim Rich As New RichTextBox With {.Rtf = Find_Chr_Datas(Record(Row, 1), "[TXTDATA]")}
                   Assert.Equal(Text, Rich.Text)
                   ' The text frame's character count follows its 19 header bytes.
                   Assert.Equal("0A", Mid(BRANENEX.SendDataModule.COM_ZK_Datas(0, Record(Row, 1)), 39, 2))
               End Sub)
    End Sub

    <Fact>
    Public Sub RichTextArea_WritesFontSizeStyleAndReopens()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   StandardMode(F)
                   Dim Row As Panel = NewProgram(F)
                   AreaMenu(F, Row, 1)
                   ' WRTF1 opens the rich-text editor, whose record is expected to start with 1
                   ' and to keep its settings under [TW-RTF] rather than [ZK-TXT].
                   F.WRTF1.PerformClick()
                   Dim E As BRANENEX.EditForm = Forms.EditForm
                   E.RichTextBox1.Text = "Hello"
                   E.Font1.Text = "DejaVu Sans"
                   E.FontSize1.Text = "14"
                   E.BTSB1.PerformClick()
                   E.Color1.SelectedIndex = 2
                   E.RTSB1.PerformClick()
                   E.RadS1.Checked = True
                   ' XPdata1 is expected to be stored as [RTF_XP] and colour index 2 as
                   ' [RTF_FCOLOR] 2, while the bold toggle and size 14 must show inside the RTF
                   ' itself.
                   E.XPdata1.Value = 3
                   E.Button1.PerformClick()

                   Dim Rec As String = Record(Row, 1)
                   Assert.StartsWith("1", Rec)
                   Dim Tw As String = Find_Chr_Datas(Rec, "[TW-RTF]")
                   Assert.StartsWith("100210", Tw)
                   Assert.Equal("3", Find_Chr_Datas(Tw, "[RTF_XP]"))
                   Assert.Equal("DejaVu Sans", Find_Chr_Datas(Tw, "[RFONT]"))
                   Assert.Equal("14", Find_Chr_Datas(Tw, "[RTF_FSIZE]"))
                   Assert.Equal("2", Find_Chr_Datas(Tw, "[RTF_FCOLOR]"))
                   Dim Rich As New RichTextBox With {.Rtf = Find_Chr_Datas(Tw, "[RTFDATA]")}
                   Assert.Equal("Hello", Rich.Text.TrimEnd())
                   Rich.SelectAll()
                   Assert.True(Rich.SelectionFont.Bold)
                   Assert.Equal(14.0F, Rich.SelectionFont.Size)

                   ' A double click on a rich-text area opens it again in the rich-text editor.
                   AreaDoubleClick(F, Row, 1)
                   E = Forms.EditForm
                   ' After the double click, Fomr_Chr must read WD, and the editor must show every
                   ' setting saved above.
                   Assert.Equal("WD", Fomr_Chr)
                   Assert.Equal("Hello", E.RichTextBox1.Text.TrimEnd())
                   Assert.Equal("14", E.FontSize1.Text)
                   Assert.True(E.BTSB1.Checked)
                   Assert.True(E.RTSB1.Checked)
                   Assert.True(E.RadS1.Checked)
                   E.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub EmptyTextOrCancel_LeaveTheAreaUnchanged()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   StandardMode(F)
                   Dim Row As Panel = NewProgram(F)
                   ' Before holds the row's whole data text, so the two checks below compare every
                   ' field of the program, not only its first area.
                   Dim Before As String = Row.Controls("JMRTF").Text
                   AreaMenu(F, Row, 1)
                   F.TxtTool.PerformClick()
                   ' Confirming while the editor's text is still empty must not write an area.
                   Forms.EditForm.Button1.PerformClick()
                   Assert.Equal(Before, Row.Controls("JMRTF").Text)
                   AreaMenu(F, Row, 1)
                   F.TxtTool.PerformClick()
                   Forms.EditForm.RichTextBox1.Text = "X"
                   ' Cancelling after text has been typed must discard that text as well.
                   Forms.EditForm.Button2.PerformClick()
                   Assert.Equal(Before, Row.Controls("JMRTF").Text)
                   Assert.True(F.Enabled)
               End Sub)
    End Sub
End Class
