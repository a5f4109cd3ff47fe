Imports BRANENEX.Module1

<Collection("Program")>
Public Class LanguageTests
    <Fact>
    Public Sub LanguageMenu_SwitchesCaptionsAndIsRemembered()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   StandardMode(F)
                   ' LTOOLS2 selects Simplified Chinese: the captions change at once, the menu
                   ' item becomes checked, and the name is stored under System/Language in the
                   ' settings file at SySpath.
                   F.LTOOLS2.PerformClick()
                   Assert.Equal("文件", F.FileTool.Text)
                   Assert.Equal("寻找LED", F.FindLEDTool.Text)
                   Assert.Equal("Simplified Chinese", GetINI("System", "Language", SySpath))
                   Assert.True(F.LTOOLS2.Checked)
                   F.LTOOLS4.PerformClick()
                   Assert.Equal("파일", F.FileTool.Text)
                   ' LTOOLS0 stores "auto" rather than a language name, yet under the test runner
                   ' its captions come out in English.
                   F.LTOOLS0.PerformClick()
                   Assert.Equal("File", F.FileTool.Text)
                   Assert.Equal("auto", GetINI("System", "Language", SySpath))
                   ' LTOOLS1 is the explicit English choice, so its captions match the auto choice
                   ' while its stored value differs.
                   F.LTOOLS1.PerformClick()
                   Assert.Equal("English", GetINI("System", "Language", SySpath))
                   Assert.Equal("File", F.FileTool.Text)
               End Sub)
    End Sub
End Class
