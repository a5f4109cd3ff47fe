Imports System.IO
Imports BRANENEX.Module1

<Collection("Program")>
Public Class StorageTests
    <Fact>
    Public Sub MledFile_SavedProgramsComeBackOnOpen()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   StandardMode(F)
                   TextProgram(F, "AB 12")
                   ' A second program with layout Ra2, so the saved file holds two rows with
                   ' different layouts.
                   NewProgram(F, "Ra2")
                   Dim Saved As String = Path.Combine(Path.GetTempPath(), "storage-test.MLED")
                   File.WriteAllText(Saved, "")
                   ' Presetting JMGFile_path to an existing file makes SaveFile1 write the rows to
                   ' Saved.
                   WriteINI("System", "JMGFile_path", Saved, SySpath)
                   F.SaveFile1.PerformClick()

                   ' The timer is armed before the click because NewFile1's confirmation box
                   ' blocks the thread until answered; the timer ticks inside that box's message
                   ' loop.
                   AnswerMessageBox(DialogResult.Yes)
                   F.NewFile1.PerformClick()
                   Assert.Equal(0, F.FPanel1.Controls.Count)
                   Assert.Equal("", GetINI("System", "JMGFile_path", SySpath))
                   Dim Opened As String = NEW_DataFile
                   ' Win_ini loads from NEW_DataFile, so it points at Saved only for this load and
                   ' is restored so later tests keep their own data file.
                   NEW_DataFile = Saved
                   F.Win_ini(False)
                   NEW_DataFile = Opened
                   Assert.Equal(2, F.FPanel1.Controls.Count)
                   ' The rows come back in the order they were created: the first record starts
                   ' 1011, the second 2021.
                   Assert.StartsWith("1011", F.FPanel1.Controls(0).Controls("JMRTF").Text)
                   Assert.StartsWith("2021", F.FPanel1.Controls(1).Controls("JMRTF").Text)
                   ' The area's TXTDATA field holds RTF; loading it into a RichTextBox recovers
                   ' the plain text, and TrimEnd drops the trailing line end.
                   Dim Rich As New RichTextBox With {.Rtf = Find_Chr_Datas(Record(F.FPanel1.Controls(0), 1), "[TXTDATA]")}
                   Assert.Equal("AB 12", Rich.Text.TrimEnd())
               End Sub)
    End Sub

    <Fact>
    Public Sub PanelType_SwitchesSizeAndKeepsEachTypesPrograms()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   StandardMode(F)
                   ' TS_MODE24 switches the media type, the board type caption and the data file
                   ' together.
                   F.TS_MODE24.PerformClick()
                   Assert.Equal("U24", Media_Type)
                   Assert.Equal("U2480RGB", F.Type1.Text)
                   Assert.EndsWith("DataB.MLED", NEW_DataFile)
                   Dim Before As Integer = F.FPanel1.Controls.Count
                   ' A new area on this type records 80 in FQSX1, while switching back to the 16
                   ' type gives LED_X 64.
                   Assert.Equal("80", Find_Chr_Datas(NewProgram(F).Controls("JMRTF").Text, "[FQSX1]"))
                   F.TS_MODE16.PerformClick()
                   Assert.Equal(64, LED_X)
                   Assert.EndsWith("DataA.MLED", NEW_DataFile)
                   F.TS_MODE24.PerformClick()
                   ' Returning to the 24 type brings back the program added there, so each type
                   ' keeps its own rows.
                   Assert.Equal(Before + 1, F.FPanel1.Controls.Count)
                   F.TS_MODE16.PerformClick()

                   Screens(F, 1, 2)
                   F.TS_MODE24.PerformClick()
                   ' The database switches too, to MsDataB.mdb; screen 2, made in the 16 type's
                   ' database, is absent there and listed again after switching back.
                   Assert.EndsWith("MsDataB.mdb;", NEW_DatabasePath)
                   Assert.DoesNotContain("2.LED", Listed(F))
                   F.TS_MODE16.PerformClick()
                   Assert.Equal("1.LED,2.LED", Listed(F))
               End Sub)
    End Sub

    <Fact>
    Public Sub ScreenRow_KeepsItsProgramsAcrossSelection()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   Screens(F, 1, 2)
                   NewProgram(F)
                   ' Changing the selection saves the current rows and shows the new screen's:
                   ' screen 2 has none, and reselecting screen 1 brings back its one program.
                   F.TrV1.SelectedNode = F.TrV1.Nodes(1)
                   Assert.Equal(0, F.FPanel1.Controls.Count)
                   F.TrV1.SelectedNode = F.TrV1.Nodes(0)
                   Assert.Equal(1, F.FPanel1.Controls.Count)
                   ' Screen 1's database row, keyed 001, now holds the program record, which shows
                   ' the switch wrote it.
                   FillListBox("Select * from LEDDATA where LEDID='001'", False)
                   Assert.Contains("[JM-NEW1]1011", F.Ri1.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub DeletedScreen_IsGoneFromTheList()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   Screens(F, 1, 2, 3)
                   F.TrV1.SelectedNode = F.TrV1.Nodes(1)
                   AnswerMessageBox(DialogResult.Yes)
                   ' Each Del1 needs a Yes answer and removes the selected screen; QingKOng1, also
                   ' answered Yes, leaves only 1.LED.
                   F.Del1.PerformClick()
                   FillListBox("Select * from LEDDATA", True)
                   Assert.Equal("1.LED,3.LED", Listed(F))
                   AnswerMessageBox(DialogResult.Yes)
                   F.QingKOng1.PerformClick()
                   FillListBox("Select * from LEDDATA", True)
                   Assert.Equal("1.LED", Listed(F))
               End Sub)
    End Sub

    <Fact>
    Public Sub DeletedLastScreen_LeavesOneEmptyRowForScreenOne()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   Screens(F, 1, 2)
                   AnswerMessageBox(DialogResult.Yes)
                   ' Screens leaves screen 1 selected, so this deletes it; deleting the remaining
                   ' screen then leaves one 1.LED with an empty record.
                   F.Del1.PerformClick()
                   NewProgram(F)
                   AnswerMessageBox(DialogResult.Yes)
                   F.Del1.PerformClick()
                   Assert.Equal("1.LED", Listed(F))
                   FillListBox("Select * from LEDDATA", True)
                   Assert.Equal("1.LED", Listed(F))
                   FillListBox("Select * from LEDDATA where LEDID='001'", False)
                   Assert.Equal("", F.Ri1.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ScreenWithoutRow_LoadsNothingAndIsNotWritten()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   Screens(F, 1)
                   F.Ri1.Text = "something"
                   ' LEDID 777 has no row, and loading it empties Ri1 instead of keeping the old
                   ' text.
                   FillListBox("Select * from LEDDATA where LEDID='777'", False)
                   Assert.Equal("", F.Ri1.Text)
                   JM_Chang_Ture = True
                   F.Ri1.Text = "programs"
                   ' Saving changes for a screen with no row must not create one, so the list
                   ' still holds only 1.LED.
                   MDB_Chang("777")
                   JM_Chang_Ture = False
                   FillListBox("Select * from LEDDATA", True)
                   Assert.Equal("1.LED", Listed(F))
               End Sub)
    End Sub
End Class
