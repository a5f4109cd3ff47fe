Imports System.IO
Imports System.Reflection
Imports System.Linq
Imports BRANENEX.Module1

<Collection("Program")>
Public Class EditingTests
    ''' <summary>
    ''' Calls a private instance handler of MainForm by name through reflection, with the given
    ''' sender and EventArgs.Empty, for controls the tests cannot click; a misspelt name makes
    ''' GetMethod return Nothing and Invoke throw NullReferenceException.
    ''' </summary>
    Private Shared Sub Handler(ByVal F As BRANENEX.MainForm, ByVal Name As String, ByVal Sender As Object)
        GetType(BRANENEX.MainForm).GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, New Object() {Sender, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' The JMRTF control of a program row holds that program's data text, which the tests compare
    ''' and slice.
    ''' </summary>
    Private Shared Function Data(ByVal Row As Control) As String
        Return Row.Controls("JMRTF").Text
    End Function

    <Fact>
    Public Sub Programs_CopyPasteSendFlagAndDelete()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   Screens(F, 1)
                   Dim First As Panel = TextProgram(F, "first")
                   ' Pasting before any copy must leave the single row alone.
                   F.PASTE2.PerformClick()
                   Assert.Equal(1, F.FPanel1.Controls.Count)
                   Handler(F, "Pane_Click", First)
                   F.COPY2.PerformClick()
                   ' The flag is cleared first so that the check after the paste proves the paste
                   ' set it.
                   JM_Chang_Ture = False
                   F.PASTE2.PerformClick()
                   Assert.Equal(2, F.FPanel1.Controls.Count)
                   Assert.True(JM_Chang_Ture)
                   Dim Second As Control = F.FPanel1.Controls(1)
                   Assert.Equal(Data(First), Data(Second))
                   ' The copy goes to the end and is numbered after its position, 2.
                   Assert.Equal("2.", Second.Controls("NB").Text)

                   Dim Send As CheckBox = Second.Controls("SendTure")
                   Send.Checked = False
                   ' Setting Checked raises no Click event, so CB_Click is invoked by hand; the
                   ' fourth character of the data must become 0 on the copy while the original
                   ' keeps 1, which shows the pasted row holds its own data.
                   Handler(F, "CB_Click", Send)
                   Assert.Equal("0", Mid(Data(Second), 4, 1))
                   Assert.Equal("1", Mid(Data(First), 4, 1))

                   Handler(F, "Pane_Click", First)
                   ' The answer is set before the click because the delete is expected to ask for
                   ' confirmation.
                   AnswerMessageBox(DialogResult.Yes)
                   F.DELJM2.PerformClick()
                   Assert.Equal(1, F.FPanel1.Controls.Count)
                   ' The remaining row must be the same control as before, moved up and renumbered
                   ' 1.
                   Assert.Same(Second, F.FPanel1.Controls(0))
                   Assert.Equal("1.", Second.Controls("NB").Text)
                   Assert.True(JM_Chang_Ture)
               End Sub)
    End Sub

    <Fact>
    Public Sub AreaLayout_SplitsTheProgramIntoItsAreas()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   StandardMode(F)
                   F.NewJM2.PerformClick()
                   ' Button3 ends the layout dialog without a program, so no row is added and the
                   ' main form must be usable again.
                   Forms.FXForm.Button3.PerformClick()
                   Assert.Equal(0, F.FPanel1.Controls.Count)
                   Assert.True(F.Enabled)
                   For Each Layout As String In {"Ra2", "Ra5", "Ra8"}
                       Dim Text As String = Data(NewProgram(F, Layout))
                       ' The first character is the area count and the next two are the layout
                       ' number: Ra8 gives Val("8") = 8, which must equal Val("08").
                       Dim Count As Integer = Val(Mid(Text, 1, 1))
                       Assert.Equal(Val(Mid(Layout, 3)), Val(Mid(Text, 2, 2)))
                       Dim Cells As Integer = 0
                       For A As Integer = 1 To Count
                           Dim X As Integer = Val(Find_Chr_Datas(Text, "[FQLX" & A & "]")), Y As Integer = Val(Find_Chr_Datas(Text, "[FQLY" & A & "]"))
                           Dim W As Integer = Val(Find_Chr_Datas(Text, "[FQSX" & A & "]")), H As Integer = Val(Find_Chr_Datas(Text, "[FQSY" & A & "]"))
                           ' Each area must fit inside the 64 by 16 screen, and the areas' sizes
                           ' must add up to 64 * 16 = 1024 cells, the whole screen.
                           Assert.True(X + W <= 64 And Y + H <= 16, Layout & " area " & A)
                           Cells += W * H
                       Next
                       Assert.Equal(64 * 16, Cells)
                   Next
                   ' Worked through: Ra2 gives 2 areas, layout 02, and 1 in the fourth place (the
                   ' character the send check box sets), which makes "2021"; Ra8 gives 3 areas,
                   ' which makes "3081".
                   Assert.Equal("2021", Mid(Data(F.FPanel1.Controls(0)), 1, 4))
                   Assert.Equal("3081", Mid(Data(F.FPanel1.Controls(2)), 1, 4))
               End Sub)
    End Sub

    <Fact>
    Public Sub AreaLayout_ChangesAProgramOnlyWhenConfirmed()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   StandardMode(F)
                   Dim Halves As Panel = NewProgram(F, "Ra2")
                   Dim Saved As String = Data(Halves)
                   Dim Rows As Panel = NewProgram(F, "Ra8")
                   ' A loaded layout, then Cancel.
                   Handler(F, "FQB_Click", Halves.Controls.OfType(Of Button)().First())
                   Forms.FXForm.Button3.PerformClick()
                   Assert.Equal(Saved, Data(Halves))
                   Assert.True(F.Enabled)
                   ' A loaded layout 8: its second area, 8 high, loads below the first area's minimum of 16.
                   Handler(F, "FQB_Click", Rows.Controls.OfType(Of Button)().First())
                   ' With Radi2 picked, the dialog is again ended by Button3; the count check
                   ' below shows that no row came of it.
                   Forms.FXForm.Radi2.Checked = True
                   Forms.FXForm.Button3.PerformClick()
                   ' Back to step 1 for layout 8: step 2 loads its first area, whose height is fixed;
                   ' the close box then adds nothing.
                   F.NewJM2.PerformClick()
                   Forms.FXForm.Ra2.PerformClick()
                   Forms.FXForm.Button2.PerformClick()
                   Forms.FXForm.Button1.PerformClick()
                   Forms.FXForm.Ra8.PerformClick()
                   Forms.FXForm.Button2.PerformClick()
                   Assert.False(Forms.FXForm.TraY.Enabled)
                   Forms.FXForm.Close()
                   ' Only the two programs made at the start remain: neither the cancelled layout
                   ' edits nor the closed dialog added a row.
                   Assert.Equal(2, F.FPanel1.Controls.Count)
                   Assert.True(F.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub TimeAndDateAreas_WriteTheirRecordsAndCanBeDeleted()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   StandardMode(F)
                   Dim Row As Panel = NewProgram(F, "Ra2")
                   AreaMenu(F, Row, 1)
                   ' The time area gets format index 1, colour index 2 and a stay of "20"; the
                   ' date area changes only its format and leaves every other setting at the
                   ' dialog's starting value.
                   F.TimeTool.PerformClick()
                   Forms.TDTForm1.TDWCom1.SelectedIndex = 1
                   Forms.TDTForm1.Color1.SelectedIndex = 2
                   Forms.TDTForm1.STime1.Text = "20"
                   Forms.TDTForm1.Button4.PerformClick()
                   AreaMenu(F, Row, 2)
                   F.DateTool.PerformClick()
                   Forms.TDTForm1.TDWCom1.SelectedIndex = 12
                   Forms.TDTForm1.Button4.PerformClick()
                   Assert.True(F.Enabled)

                   Dim Time As String = Record(Row, 1)
                   ' The two records are told apart by their first digit, 4 for the time area and
                   ' 5 for the date area, and their formats are stored under [Tim-Data] and
                   ' [Dat-Data].
                   Assert.StartsWith("401032000", Time)
                   Assert.StartsWith("21", Find_Chr_Datas(Time, "[Tim-Data]"))
                   Assert.Equal("F8x16", Find_Chr_Datas(Time, "[Tim-ENFONT]"))
                   Dim DateRecord As String = Record(Row, 2)
                   Assert.StartsWith("501030500", DateRecord)
                   Assert.StartsWith("012", Find_Chr_Datas(DateRecord, "[Dat-Data]"))
                   ' The stay of 20 s goes to the board as the one byte 14.
                   Dim Frame As String = BRANENEX.SendDataModule.COM_ZK_Datas(0, Time)
                   Assert.Equal(0, Frame.Length Mod 2)
                   Assert.Equal("14", Mid(Frame, 13, 2))

                   AreaMenu(F, Row, 1)
                   JM_Chang_Ture = False
                   AnswerMessageBox(DialogResult.Yes)
                   ' Deleting the first area after a Yes must empty only its record and set
                   ' JM_Chang_Ture, leaving the date area's record exactly as it was.
                   F.DelTool4.PerformClick()
                   Assert.Equal("", Record(Row, 1))
                   Assert.True(JM_Chang_Ture)
                   Assert.Equal(DateRecord, Record(Row, 2))
               End Sub)
    End Sub

    <Fact>
    Public Sub TimeArea_OpensWithItsFormatAfterAShorterRowIsBuilt()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   StandardMode(F)
                   Dim Row As Panel = NewProgram(F)
                   AreaMenu(F, Row, 1)
                   F.TimeTool.PerformClick()
                   ' Format index 5 is saved, then another program with layout Ra5 is built before
                   ' the first row's area is reopened.
                   Forms.TDTForm1.TDWCom1.SelectedIndex = 5
                   Forms.TDTForm1.Button4.PerformClick()
                   Dim Saved As String = Record(Row, 1)
                   NewProgram(F, "Ra5")
                   AreaDoubleClick(F, Row, 1)
                   ' The reopened dialog must show the format saved for this row, and confirming
                   ' it unchanged must write an identical record.
                   Assert.Equal("06:26 下午", Forms.TDTForm1.TDWCom1.Text)
                   Forms.TDTForm1.Button4.PerformClick()
                   Assert.Equal(Saved, Record(Row, 1))
               End Sub)
    End Sub

    <Fact>
    Public Sub TxtImport_MakesProgramsFromLinesOrChunks()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Dim Source As String = Path.Combine(Path.GetTempPath(), "import-test.txt")
        ' Two lines that each end in a line feed must make two programs, not three.
        File.WriteAllText(Source, "one" & vbLf & "two" & vbLf, Text.Encoding.UTF8)
        Ui.Run(Sub()
                   StandardMode(F)
                   Dim Import As BRANENEX.JBForm1 = Forms.JBForm1
                   ' The import returns the program list as text, and Win_ini(True) is expected to
                   ' rebuild the rows from what F.Ri1 then holds.
                   F.Ri1.Text = Import.TXT_NEW_ALLJM(Source, False)
                   Assert.Equal("2", Find_Chr_Datas(F.Ri1.Text, "[LED_JM_Longs]"))
                   F.Win_ini(True)
                   Assert.Equal(2, F.FPanel1.Controls.Count)
                   Dim Rich As New RichTextBox With {.Rtf = Find_Chr_Datas(Record(F.FPanel1.Controls(1), 1), "[TXTDATA]")}
                   Assert.Equal("two", Rich.Text.TrimEnd())

                   File.WriteAllText(Source, "abcdefghij", Text.Encoding.UTF8)
                   Import.NU1.Value = 4
                   ' With NU1 at 4, the 10 characters are expected to give 2 programs, the first
                   ' holding the first 8 characters.
                   F.Ri1.Text = Import.Read_File_P(Source)
                   F.Win_ini(True)
                   Assert.Equal(2, F.FPanel1.Controls.Count)
                   Rich.Rtf = Find_Chr_Datas(Record(F.FPanel1.Controls(0), 1), "[TXTDATA]")
                   Assert.Equal("abcdefgh", Rich.Text.TrimEnd())
                   ' Two rows: chunks of four make the segments 1 "abcd/efgh" and 2 "ij".
                   Import.CheckBox1.Checked = True
                   Import.NU1.Value = 2
                   Dim TwoRows As String = Import.Read_File_P(Source)
                   Import.CheckBox1.Checked = False
                   Assert.Equal("2", Find_Chr_Datas(TwoRows, "[LED_JM_Longs]"))
                   ' [JM-NEW2] is the second program, [FQ001] its first area and [TXTDATA] that
                   ' area's RTF.
                   Rich.Rtf = Find_Chr_Datas(Find_Chr_Datas(Find_Chr_Datas(TwoRows, "[JM-NEW2]"), "[FQ001]"), "[TXTDATA]")
                   Assert.Equal("ij", Rich.Text.TrimEnd())

                   ' The .doc path names a file that was never written, and the import must then
                   ' give no program, leaving no rows.
                   F.Ri1.Text = Import.TXT_NEW_ALLJM(Path.ChangeExtension(Source, ".doc"), False)
                   F.Win_ini(True)
                   Assert.Equal(0, F.FPanel1.Controls.Count)
                   Import.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub BatchChange_RecoloursEveryTextArea()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   StandardMode(F)
                   TextProgram(F, "one")
                   TextProgram(F, "two")
                   ' Batch change applies colour index 2 and font index 3 to every text area; the
                   ' first character of each row's RTF must then be lime and 18 point.
                   F.TBPCL1.PerformClick()
                   Forms.TXTPCLForm1.Color1.SelectedIndex = 2
                   Forms.TXTPCLForm1.Font1.SelectedIndex = 3
                   Forms.TXTPCLForm1.Button1.PerformClick()
                   Assert.True(F.Enabled)
                   Assert.Equal(2, F.FPanel1.Controls.Count)
                   For Each Row As Control In F.FPanel1.Controls
                       Dim Rich As New RichTextBox With {.Rtf = Find_Chr_Datas(Record(Row, 1), "[TXTDATA]")}
                       Rich.Select(0, 1)
                       Assert.Equal(Color.Lime.ToArgb, Rich.SelectionColor.ToArgb)
                       Assert.Equal(18.0F, Rich.SelectionFont.Size)
                   Next
               End Sub)
    End Sub
End Class
