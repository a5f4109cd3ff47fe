Imports System.IO
Imports BRANENEX.Module1

''' <summary>
''' The serial jobs against the stand-in board (stubs/LedBoard), which tests/run.sh starts on
''' /dev/ttyUSB0 serving screens 1 and 2 and logging to /tmp/ledboard-tests.log.
''' </summary>
<Collection("Program")>
Public Class SerialTests
    ''' <summary>
    ''' The port name given to Find_NEW_COM for the served screens; the board writes each request it
    ''' handles to BoardLog.
    ''' </summary>
    Private Const Port As String = "/dev/ttyUSB0"
    Private Const BoardLog As String = "/tmp/ledboard-tests.log"

    ''' <summary>
    ''' Reads the whole log as it stands at the call, so a check sees every line written so far.
    ''' </summary>
    Private Shared Function Board() As String
        Return File.ReadAllText(BoardLog)
    End Function

    ''' <summary>
    ''' Reads the status caption on the forms' thread and serves as the failure message, so a
    ''' timed-out wait shows the text the job stopped at.
    ''' </summary>
    Private Shared Function Status(ByVal F As BRANENEX.MainForm) As String
        Return Ui.Run(Function() F.ZktextTool.Text)
    End Function

    <Fact>
    Public Sub FindLed_MarksServedScreensOnline()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   Screens(F, 1, 2, 3)
                   ' With the port set to NONE no board can answer, and the status shows the
                   ' COM_Text15 text from the language file.
                   F.Find_NEW_COM("NONE")
                   F.FindLEDTool.PerformClick()
                   Assert.Equal(GetINI("COMtext", "COM_Text15", LanguageFile), F.ZktextTool.Text)
                   F.Find_NEW_COM(Port)
                   F.FindLEDTool.PerformClick()
                   ' Screens 1 and 2 answer and get image 5, while screen 3 stays at image 1,
                   ' which gives the counts online:2, offline:1.
                   Assert.Equal(5, F.TrV1.Nodes(0).ImageIndex)
                   Assert.Equal(5, F.TrV1.Nodes(1).ImageIndex)
                   Assert.Equal(1, F.TrV1.Nodes(2).ImageIndex)
                   Assert.Contains("online:2,offline:1", F.ZktextTool.Text)
                   ' A version reply with one more byte behind it is still read, and the buffer emptied.
                   LED_COM_Ture_Ci = 0
                   ' The reply is 42 hex digits (21 bytes) and its final "00" is the extra byte;
                   ' ONMLoadB must count it as one good reply and empty strDataS.
                   strDataS = "4C4359" & New String("0"c, 16) & "0040" & "10" & New String("0"c, 12) & "00"
                   F.ONMLoadB(Nothing, EventArgs.Empty)
                   Assert.Equal(1, LED_COM_Ture_Ci)
                   Assert.Equal("", strDataS)
               End Sub)
    End Sub

    <Fact>
    Public Sub SendToSelectedLed_DeliversItsPrograms()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   Screens(F, 1, 2)
                   TextProgram(F, "AB 12")
                   F.Find_NEW_COM(Port)
                   ' The send runs on after the click returns, so the wait happens outside Ui.Run
                   ' and the forms' thread stays free to pump the serial and timer messages.
                   F.SendLEDTool.PerformClick()
               End Sub)
        Assert.True(Ui.WaitFor(Function() F.ZktextTool.Text = "状态:发送节目完成..."), Status(F))
        Assert.Contains("address 1: clear programs", Board())
        ' One area over the whole 64x16 board gives x=0 y=0 w=64 h=16, and attributes has one
        ' entry per character: five for "AB 12", three for "one" and "two".
        Assert.Contains("address 1: program 1 table, 1 areas: x=0 y=0 w=64 h=16", Board())
        Assert.Contains("address 1: program 1 area 0 text: action=1 speed=2 stay=4 frame=0 align=0 lines=0 attributes=11,11,11,11,11 text=""AB 12""", Board())
    End Sub

    <Fact>
    Public Sub SendToAll_DeliversEachScreensPrograms()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   Screens(F, 1, 2, 3)
                   TextProgram(F, "one")
                   F.TrV1.SelectedNode = F.TrV1.Nodes(1)
                   TextProgram(F, "two")
                   F.Find_NEW_COM(Port)
                   ' There are three screens but the board serves only addresses 1 and 2, so the
                   ' final status counts two successes and one failure; the wait is longer than
                   ' the default 10 seconds.
                   F.SendALLLED.PerformClick()
               End Sub)
        Assert.True(Ui.WaitFor(Function() F.ZktextTool.Text.StartsWith("状态:发送所有显示屏完成"), 30), Status(F))
        Assert.Equal("状态:发送所有显示屏完成(成功2个,失败1个)", Status(F))
        Assert.Contains("address 1: program 1 area 0 text: action=1 speed=2 stay=4 frame=0 align=0 lines=0 attributes=11,11,11 text=""one""", Board())
        Assert.Contains("address 2: program 1 area 0 text: action=1 speed=2 stay=4 frame=0 align=0 lines=0 attributes=11,11,11 text=""two""", Board())
    End Sub

    <Fact>
    Public Sub ClockSync_SetsEveryServedScreen()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   Screens(F, 1, 2)
                   F.Find_NEW_COM(Port)
                   ' Both served screens succeed with no failures, and the board logs each
                   ' address's clock as set to today's date, taken from Now.
                   F.JiaoShiLED2.PerformClick()
               End Sub)
        Assert.True(Ui.WaitFor(Function() F.ZktextTool.Text.StartsWith("状态:校时完成"), 20), Status(F))
        Assert.Equal("状态:校时完成(成功2个,失败0个)", Status(F))
        Dim Today As String = Now.ToString("yyyy-MM-dd")
        Assert.Contains("address 1: clock set to " & Today, Board())
        Assert.Contains("address 2: clock set to " & Today, Board())
    End Sub

    <Fact>
    Public Sub FrameWithBadChecksum_IsReportedAsChecksumError()
        Dim F As BRANENEX.MainForm = Ui.Main()
        Ui.Run(Sub()
                   ' As a send to the selected LED leaves it: window disabled, port open.
                   F.Enabled = False
                   Send_All_ID_Ture = False
                   ' LED_COM_Char is private, so reflection clears it before Fsong runs.
                   GetType(BRANENEX.MainForm).GetField("LED_COM_Char", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(F, "")
                   F.SerialPort1.PortName = Port
                   F.SerialPort1.Open()
                   strDataS = ""
                   ' COM_Send_Datas builds a frame for address 1, and its last two bytes are
                   ' replaced with 00 and 80, which the board reports as a checksum error.
                   Dim Frame As String = BRANENEX.SendDataModule.COM_Send_Datas("0D0000", 1)
                   Hexsj = Mid(Frame, 1, Frame.Length - 4) & "00" & "80"
                   F.Fsong()
               End Sub)
        Assert.True(Ui.WaitFor(Function() F.ZktextTool.Text = "状态:发送失败校验和错误...Err..."), Status(F))
        Assert.Contains("address 1: checksum error", Board())
        ' After the failure the window must be enabled again and the port closed, undoing the
        ' setup above.
        Assert.True(Ui.Run(Function() F.Enabled And Not F.SerialPort1.IsOpen))
    End Sub
End Class
