Imports BRANENEX.Module1

<Collection("Program")>
Public Class StartTests
    <Fact>
    Public Sub Start_LoadsStandardModeWithEnglishCaptions()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   Assert.Equal("JYMS", Softwold_Type)
                   Assert.True(F.TBEZ1.Checked)
                   Assert.False(F.P485.Visible)
                   Assert.Equal("U1664RG", F.Type1.Text)
                   Assert.Equal("File", F.FileTool.Text)
                   Assert.Equal("Find LED", F.FindLEDTool.Text)
                   Assert.True(F.LTOOLS1.Checked)
                   Assert.Equal(21, ActonChr.Length)
               End Sub)
    End Sub
End Class
