Imports BRANENEX.Module1

''' <summary>
''' Classes that name the "Program" collection never run at the same time as each other, which
''' matters because they all set and read shared Module1 fields such as JM_Chang_Ture.
''' </summary>
<Collection("Program")>
Public Class Add485Tests
    <Fact>
    Public Sub Range_AddsEachScreenNotYetListed()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   ' Screens 1 and 4 exist, so the range 3 to 5 is expected to add only 3 and 5,
                   ' skipping 4, and to keep the list in number order: 1, 3, 4, 5.
                   Screens(F, 1, 4)
                   F.RS485AddAll1.PerformClick()
                   Forms.ADD485.NU1.Value = 3
                   Forms.ADD485.NU2.Value = 5
                   Forms.ADD485.Button1.PerformClick()
                   Assert.True(F.Enabled)
                   Assert.Equal("1.LED,3.LED,4.LED,5.LED", Listed(F))
                   ' The last screen added is expected to end up selected, and with a selection
                   ' the delete button is enabled.
                   Assert.Equal("5.LED", F.TrV1.SelectedNode.Text)
                   Assert.True(F.Del1.Enabled)
                   ' Reloading the list from the LEDDATA table shows that the additions reached
                   ' the database as well as the tree.
                   FillListBox("Select * from LEDDATA", True)
                   Assert.Equal("1.LED,3.LED,4.LED,5.LED", Listed(F))
               End Sub)
    End Sub

    <Fact>
    Public Sub ListedOrOutOfRange_AddsNothing()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   Screens(F, 1, 2)
                   ' The range 1 to 2 names only screens that are already listed, and 1000 to 1005
                   ' lies out of range; after both, the reload from LEDDATA must still show just 1
                   ' and 2.
                   For Each Range As Integer() In {New Integer() {1, 2}, New Integer() {1000, 1005}}
                       F.RS485AddAll1.PerformClick()
                       Forms.ADD485.NU1.Value = Range(0)
                       Forms.ADD485.NU2.Value = Range(1)
                       Forms.ADD485.Button1.PerformClick()
                   Next
                   FillListBox("Select * from LEDDATA", True)
                   Assert.Equal("1.LED,2.LED", Listed(F))
               End Sub)
    End Sub
End Class
