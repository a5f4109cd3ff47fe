Imports BRANENEX.Module1

<Collection("Program")>
Public Class StartTests
    <Fact>
    Public Sub Start_LoadsStandardModeWithEnglishCaptions()
        Ui.Main()
        Assert.Equal("JYMS|True|False|U1664RG|File|Find LED|True|0", Ui.Started)
        Assert.Equal(21, ActonChr.Length)
        Assert.Equal("Immediate", ActonChr(0))
    End Sub
End Class
