Imports BRANENEX.Module1

<Collection("Program")>
Public Class StartTests
    <Fact>
    Public Sub Start_LoadsStandardModeWithEnglishCaptions()
        Ui.Main()
        ' Started is captured once, at the first show, so this test sees the opening state
        ' whatever tests ran before it.
        Assert.Equal("JYMS|True|False|U1664RG|File|Find LED|True|0", Ui.Started)
        ' ActonChr holds 21 action names, and the English list starts with Immediate.
        Assert.Equal(21, ActonChr.Length)
        Assert.Equal("Immediate", ActonChr(0))
    End Sub

    <Fact>
    Public Sub About_ShowsNameAndVersionAndEnablesTheWindowAgain()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   F.AboutTool.PerformClick()
                   Assert.False(F.Enabled)
                   Dim About As BRANENEX.AboutBox1 = Forms.AboutBox1
                   ' Under the test runner the product and version are the runner's (the entry assembly).
                   Assert.NotEqual("", About.LabelProductName.Text)
                   ' The version label is digits and dots from the entry assembly followed
                   ' directly by the BanBengV suffix.
                   Assert.Matches("^[0-9.]+" & Text.RegularExpressions.Regex.Escape(BanBengV) & "$", About.LabelVersion.Text)
                   About.OKButton.PerformClick()
                   Assert.True(F.Enabled)
               End Sub)
    End Sub
End Class
