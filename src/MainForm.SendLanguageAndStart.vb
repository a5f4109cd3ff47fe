' Sends the stored program data to the display over SerialPort1, reads status replies from ComSP1,
' turns the program panels into tagged text, and handles language choice plus form start and
' close. A send begins in SendLEDTool_Click, which builds the data through SendDataModule and
' writes a first frame through Fsong; further steps are left to Timer1. Fsong writes whatever hex
' text is in the shared Hexsj field. Reply bytes collect as hex text in the shared strDataS until
' ONMLoadB checks them on the UI thread. Every GetINI text lookup reads LanguageFile, so the
' language handlers set it before SysText_ini and Find_Chr_ini rebuild the screen.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private Sub SendLEDTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendLEDTool.Click, SendledTool2.Click
        On Error GoTo errexit
        Dim LED_JiE As Boolean
        Dim LED_YZ_XH As Short
        LED_JiE = False
        LED_YZ_XH = 0
        ZktextTool.Text = GetINI("COMtext", "COM_Text6", LanguageFile)
        ' The form stays disabled until an exit path re-enables it; the path that hands over to
        ' Timer1 returns with it still disabled.
        Enabled = False
        Send_All_ID_Ture = False
        ' With port "NONE" nothing is opened or sent; control falls through to errexit, which
        ' shows the COM_Text9 status and re-enables the form.
        If TSCOM.Text = "NONE" Then
        Else
            ' The port is closed first because a SerialPort's PortName cannot be changed while it
            ' is open.
            If SerialPort1.IsOpen Then SerialPort1.Close()
            SerialPort1.PortName = TSCOM.Text
            If SerialPort1.IsOpen = False Then SerialPort1.Open()
            Send_DGID_Datas = SendDataModule.COM_Save_JMDATA_All()
            If Send_DGID_Datas <> "" Then
                LED_COM_Char = ""
                COM_Longs = 10
                strDataS = ""
                ' The first three characters of the data are read as a decimal count; "005…" gives
                ' 5, so the progress bar maximum becomes 7.
                Send_JM_HaoS = Val(Mid(Send_DGID_Datas, 1, 3))
                Send_LED_Now_ID = NEW_ID_char
                Send_JM_NowHao = 0
                Find_senddata()
                ' An empty Send_JM_ZBBZ after Find_senddata is treated as a failure and goes to
                ' errexit.
                If Send_JM_ZBBZ <> "" Then
                    Jindu1.Value = 0
                    Jindu1.Visible = True
                    Jindu1.Maximum = Send_JM_HaoS + 2
                    Send_JM_ZBBZ = "DEL"
                    Hexsj = SendDataModule.COM_Send_Datas("0D0000", Send_LED_Now_ID)
                    Fsong()
                    ZktextTool.Text = GetINI("COMtext", "COM_Text1", LanguageFile) & ".."
                    Timer1.Enabled = True
                    Exit Sub
                Else
                    GoTo errexit
                End If
            Else
                ' With no data the port is closed and a fixed message is shown; the Exit Sub below
                ' keeps this path out of errexit.
                If SerialPort1.IsOpen Then SerialPort1.Close()
                ZktextTool.Text = "状态:不存在需要发送的节目内容！！"
                Enabled = True
            End If
            Exit Sub
        End If
' Reached on any runtime error, on port "NONE", or when Find_senddata leaves Send_JM_ZBBZ empty.
errexit:
        If SerialPort1.IsOpen Then SerialPort1.Close()
        ZktextTool.Text = GetINI("COMtext", "COM_Text9", LanguageFile)
        Enabled = True

    End Sub
    ''' <summary>
    ''' Each pair of hex characters in Hexsj becomes one byte, and the bytes go out in 220-byte
    ''' blocks with a 300 ms pause after each full block, then the remainder. Example: 1000
    ''' characters give 500 bytes, sent as offsets 0–219 and 220–439 with pauses, then 60 bytes from
    ''' 440. Errors end the write without reporting, and the result is never set, so it is always
    ''' False.
    ''' </summary>
    Function Fsong() As Boolean
        On Error GoTo errexit
        Dim CHARS(), Datsong() As Byte, i As Short, k As Short, LENS() As Short, j As Short
        ReDim Datsong(Len(Hexsj) / 2 - 1)
        k = Len(Hexsj)
        i = k
        For j = 1 To i Step 2
            Datsong((j - 1) / 2) = CShort(Val("&H" + Mid(Hexsj, j, 2)))
        Next j
        ReDim CHARS(Len(Hexsj) / 220)
        ReDim LENS(CHARS.Length)
        k = k / 2
        ' CHARS(0) holds the number of full 220-byte blocks, computed from the byte count k rather
        ' than the character count.
        CHARS(0) = k \ 220
        If CHARS(0) >= 1 Then
            For i = 0 To CHARS(0) - 1
                SerialPort1.Write(Datsong, i * 220, 220)
                System.Threading.Thread.Sleep(300)
            Next i
        End If
        ' Any bytes past the last full block are written in one final Write at offset CHARS(0) *
        ' 220.
        If k Mod 220 <> 0 Then
            LENS(0) = CShort(k Mod 220)
            SerialPort1.Write(Datsong, CHARS(0) * 220, LENS(0))

        End If
errexit:
    End Function

    Private Sub ComSP1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles ComSP1.DataReceived
        On Error GoTo errexit
        Threading.Thread.Sleep(2)
        Application.DoEvents()
        Dim bytesNum As Integer = ComSP1.BytesToRead  '获取接收到的字节的个数
        ' Each event replaces mRecvByte, so the bytes outlast this call only as hex text in
        ' strDataS.
        ReDim mRecvByte(bytesNum - 1)     '为数组重新定义长度
        ComSP1.Read(mRecvByte, 0, bytesNum)   '读取接收到的字节
        For ixy As Integer = 0 To UBound(mRecvByte)
            ' Every byte becomes two hex characters, padded with a leading zero: 10 becomes "0A",
            ' 76 becomes "4C".
            strDataS = strDataS & IIf(mRecvByte(ixy) > 15, Hex(mRecvByte(ixy)), "0" & Hex(mRecvByte(ixy)))
        Next ixy
        ' Parsing happens once at least 40 hex characters (20 bytes) have built up.
        ' BeginInvoke moves it to the UI thread, because this event runs on a serial-port thread.
        If strDataS.Length >= 40 Then
            ' The sender argument carries the remaining byte count, which ONMLoadB does not read.
            Me.BeginInvoke(New System.EventHandler(AddressOf ONMLoadB), _
            New Object() {ComSP1.BytesToRead, EventArgs.Empty})

        End If
Errexit:
    End Sub
    Public Sub ONMLoadB(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Ver11 As Integer
        Dim LEDVHAO, Ver1 As String
        Dim X_XS, Y_XS As Short
        ' Checked again because an earlier queued call may already have cleared strDataS.
        If strDataS.Length >= 40 Then
            ' Only text that starts with the three-byte marker "4C4359" is parsed.
            If Mid(strDataS, 1, 6) = "4C4359" Then
                LEDVHAO = Mid(strDataS, 1, 2)
                ' The width comes from the bytes at hex positions 23 and 25, high byte first: "00"
                ' then "50" gives 80. The height is read from position 27.
                X_XS = HexToDec(Mid(strDataS, 23, 2)) * 256 + HexToDec(Mid(strDataS, 25, 2))
                Y_XS = HexToDec(Mid(strDataS, 27, 2))
                ' A reply counts only when its width matches the current panel width LED_X (64 or
                ' 80). Only then is LED_COM_Ture_Ci set to 1 and the version shown.
                If X_XS = LED_X Then
                    LED_COM_Ture_Ci = 1
                    Ver1 = Val(HexToDec(Mid(strDataS, 17, 2)))
                    Ver11 = Val(HexToDec(Mid(strDataS, 19, 2)))
                    ' The version is shown as the two values read at positions 17 and 19, joined
                    ' by a dot.
                    Ver1 = Ver1 & "." & Ver11
                    ZktextTool.Text = GetINI("COMtext", "COM_Text7", LanguageFile) & "(" & GetINI("COMtext", "COM_Text8", LanguageFile) & Ver1 & ")"
                End If
            End If
            ' Every reply is discarded after the check, whether or not it matched.
            strDataS = ""
        End If
    End Sub
    ''' <summary>
    ''' Builds one text in which each value sits between two identical tags, with two spaces between
    ''' entries. That text is written to Ri1.Text, and the function returns 0.
    ''' </summary>
    Public Function SAVE_JMDATA() As Short
        Dim Comp_Data_String As String, LED_JM_DAL As Short
        Dim nub_Str As String
        Comp_Data_String = "[logo=LCY]www.vendor.example[logo=LCY]" & "  "
        Comp_Data_String = Comp_Data_String & "[LED_X_NOW]" & LED_X & "[LED_X_NOW]" & "  "
        Comp_Data_String = Comp_Data_String & "[LED_Y_NOW]" & LED_Y & "[LED_Y_NOW]" & "  "
        LED_JM_DAL = 0
        Dim ctrl() As Control = Me.FPanel1.Controls.Find("NB", True)
        Dim pa As Panel
        ' Each label named NB that Find returns adds the JMRTF text of its parent panel.
        ' LED_JM_Longs ends up with the number of the last label found, or 0 when there are none.
        For Each c As Control In ctrl
            If TypeOf (c) Is Label Then
                nub_Str = c.Text
                ' A label such as "3." becomes "3" and then 3; text that does not convert to Short
                ' raises an exception, since this function has no error handler.
                LED_JM_DAL = Replace(nub_Str, ".", "")
                pa = c.Parent
                Comp_Data_String = Comp_Data_String & "[JM-NEW" & LED_JM_DAL & "]" & pa.Controls("JMRTF").Text & "[JM-NEW" & LED_JM_DAL & "]" & "  "
            End If
        Next

        Ri1.Text = Comp_Data_String & "[LED_JM_Longs]" & LED_JM_DAL & "[LED_JM_Longs]"
    End Function
    '取系统语言
    Public Function GetOsType() As String
        Dim strTmp As String
        ' Where kernel32 is not to be had (Mono), the locale is unknown and English is taken.
        On Error Resume Next
        ' The default locale ID is compared as hex text; 2052 gives "804" (Simplified Chinese),
        ' and IDs not listed give English.
        strTmp = Hex(GetSystemDefaultLCID)
        Select Case strTmp
            Case "804"
                GetOsType = "Simplified Chinese"
            Case "404", "C04"
                GetOsType = "Traditional Chinese"
            Case "409"
                GetOsType = "English"
            Case Else
                GetOsType = "English"
        End Select
    End Function
    ''' <summary>
    ''' Clears all five language menu checks, then checks item m; a value outside 0–4 leaves none
    ''' checked. The result is never set.
    ''' </summary>
    Function Lang_Ture(ByVal m As Short) As Short
        LTOOLS0.Checked = False
        LTOOLS1.Checked = False
        LTOOLS2.Checked = False
        LTOOLS3.Checked = False
        LTOOLS4.Checked = False
        Select Case m
            Case 0
                LTOOLS0.Checked = True
            Case 1
                LTOOLS1.Checked = True
            Case 2
                LTOOLS2.Checked = True
            Case 3
                LTOOLS3.Checked = True
            Case 4
                LTOOLS4.Checked = True
        End Select
    End Function
    ''' <summary>
    ''' Reads the Language key from System.ini. "auto" uses the OS language and checks item 0; the
    ''' four known names check items 1–4; any other text leaves item 0 checked. LanguageFile is
    ''' built from the resulting name as it stands, with no check that the file exists.
    ''' </summary>
    Public Function Langua() As Short '参数文件文件读入
        Dim Language_Ture_File, L_Wj, L_Name As String, L_Ture As Boolean
        Dim Lang_Val As Int16
        Language_Ture_File = My.Application.Info.DirectoryPath & "\System.ini"
        L_Wj = My.Application.Info.DirectoryPath & "\Language\"
        LTOOLS1.Text = "English"
        LTOOLS2.Text = "Simplified Chinese"
        LTOOLS3.Text = "Traditional Chinese"

        L_Ture = False
        L_Name = ""
        Lang_Val = 0
        Dim str As String
        str = ""
        str = GetINI("System", "Language", Language_Ture_File)
        If str = "auto" Then
            str = GetOsType()
            Lang_Ture(0)
        Else
            If str = "English" Then
                Lang_Val = 1
            ElseIf str = "Simplified Chinese" Then
                Lang_Val = 2
            ElseIf str = "Traditional Chinese" Then
                Lang_Val = 3
            ElseIf str = "Korean" Then
                Lang_Val = 4
            End If

            Lang_Ture(Lang_Val)
        End If
        LanguageFile = My.Application.Info.DirectoryPath & "\Language\" & str & ".ini"

        SysText_ini()
    End Function
    ''' <summary>
    ''' Acts only when "auto" is not already selected. It falls back to English.ini, and the program
    ''' ends if that file is also missing.
    ''' </summary>
    Private Sub LTOOLS0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LTOOLS0.Click

        If LTOOLS0.Checked = False Then
            LanguageFile = My.Application.Info.DirectoryPath & "\Language\" & GetOsType() & ".ini"
            If Dir(LanguageFile) = "" Then
                LanguageFile = My.Application.Info.DirectoryPath & "\Language\English.ini"
                If Dir(LanguageFile) = "" Then
                    If MessageBox.Show("Need to reinstall the software run error", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) = Windows.Forms.DialogResult.OK Then
                        End
                    End If
                End If
            End If
            SysText_ini()
            Find_Chr_ini()
            ' Stores "auto" rather than the resolved name, so the next start detects the OS
            ' language again.
            WriteINI("System", "Language", "auto", SySpath)
            Lang_Ture(0)
        End If
    End Sub

    Private Sub LTOOLS1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTOOLS1.Click
        Dim str As String
        ' Unlike the other language handlers, this one does not check that the file exists before
        ' loading it.
        If LTOOLS1.Checked = False Then
            str = "English"
            LanguageFile = My.Application.Info.DirectoryPath & "\Language\" & str & ".ini"
            SysText_ini()
            WriteINI("System", "Language", str, SySpath)
            Lang_Ture(1)
            Find_Chr_ini()
        End If


    End Sub

    Private Sub LTOOLS2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LTOOLS2.Click
        Dim str As String
        If LTOOLS2.Checked = False Then
            str = "Simplified Chinese"
            LanguageFile = My.Application.Info.DirectoryPath & "\Language\" & str & ".ini"
            If Dir(LanguageFile) = "" Then
                LanguageFile = My.Application.Info.DirectoryPath & "\Language\English.ini"
                If Dir(LanguageFile) = "" Then
                    If MessageBox.Show("Need to reinstall the software run error", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) = Windows.Forms.DialogResult.OK Then
                        End
                    End If
                End If
            End If
            SysText_ini()
            ' The chosen name is stored even when the English fallback was loaded, so the next
            ' start asks for the chosen file again.
            WriteINI("System", "Language", str, SySpath)
            Lang_Ture(2)
            Find_Chr_ini()
        End If
    End Sub

    Private Sub LTOOLS3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LTOOLS3.Click
        Dim str As String

        If LTOOLS3.Checked = False Then
            str = "Traditional Chinese"
            LanguageFile = My.Application.Info.DirectoryPath & "\Language\" & str & ".ini"
            If Dir(LanguageFile) = "" Then
                LanguageFile = My.Application.Info.DirectoryPath & "\Language\English.ini"
                If Dir(LanguageFile) = "" Then
                    If MessageBox.Show("Need to reinstall the software run error", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) = Windows.Forms.DialogResult.OK Then
                        End
                    End If
                End If
            End If
            SysText_ini()
            WriteINI("System", "Language", str, SySpath)
            Lang_Ture(3)
            Find_Chr_ini()
        End If
    End Sub

    Private Sub LTOOLS4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTOOLS4.Click
        Dim str As String
        If LTOOLS4.Checked = False Then
            str = "Korean"
            LanguageFile = My.Application.Info.DirectoryPath & "\Language\" & str & ".ini"

            If Dir(LanguageFile) = "" Then
                LanguageFile = My.Application.Info.DirectoryPath & "\Language\English.ini"
                If Dir(LanguageFile) = "" Then
                    If MessageBox.Show("Need to reinstall the software run error", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) = Windows.Forms.DialogResult.OK Then
                        End
                    End If
                End If
            End If
            SysText_ini()
            WriteINI("System", "Language", str, SySpath)
            Lang_Ture(4)
            Find_Chr_ini()
        End If
    End Sub
    ''' <summary>
    ''' The order matters: SAVE_JMDATA copies the panel texts into Ri1 before FPanel1 is cleared and
    ''' Win_ini(True) rebuilds it. Clearing first would leave nothing to collect.
    ''' </summary>
    Public Function Find_Chr_ini() As Short
        SAVE_JMDATA()
        FPanel1.Controls.Clear()
        Win_ini(True)
    End Function
    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        JM_Save()
        WriteINI("System", "SYSCOM", TSCOM.Text, SySpath)
        WriteINI("System", "Media_Type", Media_Type, SySpath)
        ' WZXX_ZCB_Ture holds the FontSmoothing registry value from load; smoothing is turned back
        ' on only if it was on then.
        If WZXX_ZCB_Ture <> "0" And WZXX_ZCB_Ture <> "" Then
            SystemParametersInfo(SPI_SETFONTSMOOTHING, True, 0&, SPIF_UPDATEINIFILE)
        End If
        End
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Form_ini_ture = False
        Me.Text = "MediaLED " & BanBengV
        ' If IsInstanceRunning reports another instance, a warning is shown and the program ends.
        If IsInstanceRunning() Then
            MessageBox.Show(GetINI("Botext", "TIPSTEXT", LanguageFile), GetINI("Botext", "TIPS", LanguageFile), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End
        End If
        '-----------判断系统默认字体------------------------'-----获取注册表信息--------
        Dim aa As String
        ' If font smoothing is on, it is turned off while the program runs and its registry value
        ' is kept for MainForm_FormClosed.
        aa = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Control Panel\Desktop", "FontSmoothing", String.Empty)
        If aa <> "" Then
            If aa <> "0" Then
                WZXX_ZCB_Ture = aa
                SystemParametersInfo(SPI_SETFONTSMOOTHING, 0, 0&, SPIF_UPDATEINIFILE)
            Else
                WZXX_ZCB_Ture = "0"
            End If
        End If

        ' Langua sets LanguageFile, which later GetINI text lookups read.
        Langua()

        Dim sver, sverW As Integer
        sver = My.Computer.Screen.Bounds.Height
        sverW = My.Computer.Screen.Bounds.Width

        ' Centres the form and lifts it 100 pixels; a 1080-pixel screen and a 600-pixel form give
        ' a top of 140. The top is never allowed to be 0 or less and becomes 20 then.
        Me.Top = (sver - Me.Height) / 2 - 100
        If Me.Top <= 0 Then Me.Top = 20
        Me.Left = (sverW - Me.Width) / 2

        Dim t As ToolStripComboBox = New ToolStripComboBox()
        For Each font As FontFamily In FontFamily.Families
            t.Items.Add(font.Name)
        Next
        ' The installed font family names are copied into Font_Str through a combo box that is
        ' never added to the form.
        ReDim Font_Str(t.Items.Count - 1)
        t.Items.CopyTo(Font_Str, 0)
        Jindu1.Visible = False
        NOW_Pli = None1
        NOW_Pli.BorderStyle = BorderStyle.FixedSingle
        NEW_Panel.Name = "LCY"
        COPY_Panel.Name = "COPY"
        Find_NEW_COM(GetINI("System", "SYSCOM", SySpath))
        SerialPort1.BaudRate = 115200
        SerialPort1.ReceivedBytesThreshold = 1
        SerialPort1.DataBits = 8
        SerialPort1.Parity = IO.Ports.Parity.None
        SerialPort1.StopBits = IO.Ports.StopBits.One
        ComSP1.BaudRate = 115200
        ComSP1.ReadBufferSize = 20
        ComSP1.ReceivedBytesThreshold = 1
        ComSP1.DataBits = 8
        ComSP1.Parity = IO.Ports.Parity.None
        ComSP1.StopBits = IO.Ports.StopBits.One
        Media_Type = GetINI("System", "Media_Type", SySpath)
        ' An empty or "U16" setting selects the 64×16 layout with the DataA files; any other value
        ' selects the 80×24 layout with the DataB files.
        If Media_Type = "" Or Media_Type = "U16" Then
            Media_Type = "U16"
            Type1.Text = "U1664RG"
            TS_MODE16.Checked = True
            NEW_DataFile = My.Application.Info.DirectoryPath & "\WorkData\DataA.MLED"
            NEW_DatabasePath = Application.StartupPath & "\WorkData\MsDataA.mdb;"
            LED_X = 64
            LED_Y = 16
        Else
            Media_Type = "U24"
            Type1.Text = "U2480RGB"
            TS_MODE24.Checked = True
            NEW_DataFile = My.Application.Info.DirectoryPath & "\WorkData\DataB.MLED"
            NEW_DatabasePath = Application.StartupPath & "\WorkData\MsDataB.mdb;"
            LED_X = 80
            LED_Y = 24
        End If
        TBEZ1.Checked = True
        TBFZ1.Checked = True

        JY_mode_ini()
        ' Form_ini_ture becomes True only after every setup step above has finished.
        Form_ini_ture = True
    End Sub
    ''' <summary>
    ''' Renumbers the NB labels "1.", "2.", … in the order Find returns them, changing only labels
    ''' whose text differs. It returns the count plus one, so three labels give 4.
    ''' </summary>
    Public Function ADD_NB() As Short
        Dim nub_Str As String, NUB_I As Short
        NUB_I = 1
        Dim ctrl() As Control = Me.FPanel1.Controls.Find("NB", True)
        For Each c As Control In ctrl
            If TypeOf (c) Is Label Then
                nub_Str = c.Text
                If nub_Str <> NUB_I & "." Then c.Text = NUB_I & "."
                NUB_I = NUB_I + 1
            End If
        Next
        Return NUB_I
    End Function
    ''' <summary>
    ''' Does the same for the LED_NB labels, giving "LED1", "LED2", …, and likewise returns the
    ''' count plus one.
    ''' </summary>
    Public Function ADD_LED_NB() As Short
        Dim nub_Str As String, NUB_I As Short
        NUB_I = 1
        Dim ctrl() As Control = Me.FPanel1.Controls.Find("LED_NB", True)
        For Each c As Control In ctrl
            If TypeOf (c) Is Label Then
                nub_Str = c.Text
                If nub_Str <> "LED" & NUB_I Then c.Text = "LED" & NUB_I
                NUB_I = NUB_I + 1
            End If
        Next
        Return NUB_I
    End Function
End Class
