Imports System.IO
Imports BRANENEX.Module1

<Collection("Program")>
Public Class UsbTests
    <Fact>
    Public Sub UsbExport_WritesEachScreenWithProgramsToTheStick()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Dim Stick As String = Path.Combine(Path.GetTempPath(), "usb-test")
        If Directory.Exists(Stick) Then Directory.Delete(Stick, True)
        Directory.CreateDirectory(Stick)
        Ui.Run(Sub()
                   Screens(F, 1, 2, 3)
                   TextProgram(F, "one")
                   F.TrV1.SelectedNode = F.TrV1.Nodes(1)
                   TextProgram(F, "two")
                   F.USBLEDTool.PerformClick()
                   Dim Usb As BRANENEX.USBForm1 = Forms.USBForm1
                   Usb.CheckBox1.Checked = False
                   ' The added entry is selected as the drive, and the export lands under
                   ' Stick/E:/_@LCYLED.
                   Usb.ComboBox1.SelectedIndex = Usb.ComboBox1.Items.Add(Stick & "/E:\")
                   Usb.Button1.PerformClick()
                   Usb.Close()

                   Dim Root As String = Path.Combine(Stick, "E:", "_@LCYLED")
                   Dim Folders As String() = Directory.GetDirectories(Root)
                   Array.Sort(Folders)
                   Assert.Equal({Path.Combine(Root, "CALDERIA001"), Path.Combine(Root, "CALDERIA002")}, Folders)
                   Assert.False(File.Exists(Path.Combine(Root, "CALDERIA002", "_@L000.lcy")))
                   F.TrV1.SelectedNode = F.TrV1.Nodes(1)
                   ' Rebuilding screen 2's data leaves in Seng_FQlbDATA what the export should
                   ' have written, and the file from byte 4 on, as hex, must equal it.
                   BRANENEX.SendDataModule.U_Save_JMDATA_All()
                   Dim Written As Byte() = File.ReadAllBytes(Path.Combine(Root, "CALDERIA002", "_@LDPL.lcy"))
                   Assert.Equal(BRANENEX.SendDataModule.Seng_FQlbDATA, BitConverter.ToString(Written, 4).Replace("-", ""))
               End Sub)
    End Sub

    <Fact>
    Public Sub UsbExport_ReportsAFileThatCouldNotBeWritten()
        Dim F As BRANENEX.MainForm = Ui.Main()
        ' A full stick: the clock file leads to /dev/full, where every write fails.
        Dim Stick As String = Path.Combine(Path.GetTempPath(), "usb-full") & "/"
        If Directory.Exists(Stick) Then Directory.Delete(Stick, True)
        Directory.CreateDirectory(Stick)
        Dim Link As Process = Process.Start("ln", "-s /dev/full " & Stick & "_@L000.lcy")
        Link.WaitForExit()
        Assert.Equal(0, Link.ExitCode)
        Ui.Run(Sub()
                   ' WriteFiletoUSB returns False when a write fails, and disposing the form makes
                   ' a later Forms.USBForm1 a fresh instance.
                   Assert.False(Forms.USBForm1.WriteFiletoUSB(Stick, New String("0"c, 10000)))
                   Forms.USBForm1.Dispose()
               End Sub)
    End Sub
End Class
