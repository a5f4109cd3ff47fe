' Sends display programs and clock settings to a chain of display signs over SerialPort1, one sign
' at a time. SendALLLED_Click or JiaoShiLED2_Click opens the chosen port and starts Timer2
' (programs) or Timer3 (time). Each tick addresses one sign and puts the next frame in Hexsj
' before calling Fsong. SerialPort1_DataReceived collects the reply bytes as hex text in
' Module1.strDataS and hands them to ONMLoadA on the form thread. ONMLoadA walks the Send_JM_ZBBZ
' states and the program and partition counters, then re-arms the timer for the next sign.
' COM_TCL_Send runs a separate block transfer (C1, C2, C3) driven by CC and EE replies.
Imports System.Threading
Imports System.Management
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    '字体库发送逻辑代码

    '节目

    Public Function Find_NEW_COM(ByVal COMstr As String) As Integer
        ' Rebuilds the TSCOM list as "NONE" followed by each serial port name the system reports,
        ' then restores COMstr when given, or else the text TSCOM showed before the rebuild. If
        ' TSCOM ends up empty, or any step raises an error, the first entry ("NONE") is selected.
        On Error GoTo errdo
        Dim Str1, hz1, vl As String
        Dim ed As Integer
        hz1 = ""
        ed = 0
        ' hz1 holds the choice to restore, taken before the list is cleared.
        If COMstr = "" Then
            hz1 = TSCOM.Text
        Else
            hz1 = COMstr
        End If
        TSCOM.Items.Clear()
        TSCOM.Items.Add("NONE")
        For ed = 0 To My.Computer.Ports.SerialPortNames.Count - 1
            Str1 = ""
            Str1 = Replace(My.Computer.Ports.SerialPortNames.Item(ed), "COM", "")
            TSCOM.Items.Add(My.Computer.Ports.SerialPortNames.Item(ed))
        Next
        TSCOM.Text = hz1
        If TSCOM.Text = "" Then
            TSCOM.SelectedIndex = 0
        End If
        Exit Function
errdo:
        TSCOM.SelectedIndex = 0
    End Function
    ''' <summary>
    ''' Checksum for a frame body. It adds the value of each two-character hex pair, keeps the low
    ''' byte of the sum as two hex digits, and maps 80 to 7F so the checksum never equals the 80
    ''' frame delimiter. Example: "FF02" sums to 255 + 2 = 257, Hex gives "101" and "01" is
    ''' returned; "0102" sums to 3 and is padded to "03".
    ''' </summary>
    Function JYda(ByVal strda As String) As String
        Dim JYds As Long
        JYds = 0
        Dim Sd As String
        Dim I, Ss As Integer
        Ss = strda.Length
        For I = 1 To Ss Step 2
            JYds = JYds + SendDataModule.HexToDec(Mid(strda, I, 2))
        Next I
        ' Hex gives uppercase digits with no leading zero, so a sum under 16 needs the pad, and a
        ' longer result is cut to its last two digits.
        Sd = Hex(JYds)
        If Sd.Length < 2 Then
            JYda = "0" + Sd
        Else
            JYda = Mid(Sd, Sd.Length - 1, 2)
        End If
        If JYda = "80" Then
            JYda = "7F"
        End If
    End Function

    ''' <summary>
    ''' Escapes a hex string pair by pair so the delimiter byte 80 cannot appear inside a body. 80
    ''' becomes 7F01, and 7F, the escape byte itself, becomes 7F02; every other pair is copied.
    ''' Example: "C1807F" becomes "C17F017F02". Pairs are read from position 1 in steps of two, so
    ''' the input must hold whole bytes.
    ''' </summary>
    Function Usa_Zy(ByVal strda As String) As String
        Usa_Zy = ""
        Dim ie As Short
        Dim Hz1 As String
        For ie = 1 To strda.Length Step 2
            Hz1 = Mid(strda, ie, 2)
            If Hz1 = "80" Then
                Usa_Zy = Usa_Zy + "7F01"
            ElseIf Hz1 = "7F" Then
                Usa_Zy = Usa_Zy + "7F02"
            Else
                Usa_Zy = Usa_Zy + Hz1
            End If
        Next
    End Function

    ''' <summary>
    ''' Advances the block transfer after a reply in Module1.strDataS. On "CC", LED_COM_Char picks
    ''' the next frame: C1 frames carry Seng_LBDATA (LED_COM_LS blocks), then C2 frames carry
    ''' Seng_TWDATA (LED_COM_TLS blocks), then one fixed C3 frame, whose reply ends the run. Each
    ''' block is 512 hex characters (256 bytes). "EE" aborts the transfer at any stage.
    ''' </summary>
    Function COM_TCL_Send() As Short
        If Module1.strDataS = "CC" Then
            ' Timer1 is stopped when a reply is handled and restarted only after the next frame is
            ' queued.
            Timer1.Enabled = False
            '发送特征回码 
            ' 发送特征回码 成功
            If LED_COM_Char = "C4" Then
                ZktextTool.Text = Module1.GetINI("COMtext", "COM_Text5", LanguageFile)
                Me.Enabled = True
                If SerialPort1.IsOpen Then SerialPort1.Close()
            ElseIf LED_COM_Char = "C1" Then
                LED_COM_JS = LED_COM_JS + 1
                If LED_COM_JS < LED_COM_LS Then
                    LED_COM_Char = "C1"
                    ' The body is the command byte, five zero bytes, the block number from
                    ' Module1.Adders_4B as four hex digits, then the block. For block 2 the slice
                    ' starts at character 1 + 2 * 512 = 1025.
                    LED_NEW_Data = Module1.Adders_4B(LED_COM_JS, 4)
                    LED_NEW_Data = LED_COM_Char + "0000000000" + LED_NEW_Data + Mid(Seng_LBDATA, 1 + LED_COM_JS * 512, 512)
                    ' Escaping comes before the checksum, so JYda sums the bytes as they go out;
                    ' the frame is then wrapped in 80 delimiters.
                    LED_NEW_Data = Usa_Zy(LED_NEW_Data)
                    Hexsj = "80" + LED_NEW_Data + JYda(LED_NEW_Data) + "80"
                    ZktextTool.Text = Module1.GetINI("COMtext", "COM_Text1", LanguageFile) + "....... 3"
                Else
                    ' After the last C1 block the data switches to Seng_TWDATA, restarting at
                    ' block 0 with a fixed "0000" block number.
                    LED_COM_Char = "C2"
                    LED_COM_JS = 0
                    LED_NEW_Data = "0000"
                    LED_NEW_Data = LED_COM_Char + "0000000000" + LED_NEW_Data + Mid(Seng_TWDATA, 1 + LED_COM_JS * 512, 512)
                    LED_NEW_Data = Usa_Zy(LED_NEW_Data)
                    Hexsj = "80" + LED_NEW_Data + JYda(LED_NEW_Data) + "80"
                    ZktextTool.Text = Module1.GetINI("COMtext", "COM_Text1", LanguageFile) + "....... 4"
                End If
                Fsong()
                Timer1.Enabled = True
                ' The progress bar gains one step per accepted frame.
                Jindu1.Value = Jindu1.Value + 1
            ElseIf LED_COM_Char = "C2" Then
                LED_COM_JS = LED_COM_JS + 1
                If LED_COM_JS < LED_COM_TLS Then
                    LED_COM_Char = "C2"
                    LED_NEW_Data = Module1.Adders_4B(LED_COM_JS, 4)
                    LED_NEW_Data = LED_COM_Char + "0000000000" + LED_NEW_Data + Mid(Seng_TWDATA, 1 + LED_COM_JS * 512, 512)
                    LED_NEW_Data = Usa_Zy(LED_NEW_Data)
                    Hexsj = "80" + LED_NEW_Data + JYda(LED_NEW_Data) + "80"
                    ZktextTool.Text = Module1.GetINI("COMtext", "COM_Text1", LanguageFile) + "....... 3"
                Else
                    LED_COM_Char = "C3"
                    Hexsj = "80C3000000000000000000C380"
                    ZktextTool.Text = Module1.GetINI("COMtext", "COM_Text1", LanguageFile) + "....... 4"
                End If
                Fsong()
                Timer1.Enabled = True
                Jindu1.Value = Jindu1.Value + 1
            ElseIf LED_COM_Char = "C3" Then
                If SerialPort1.IsOpen Then SerialPort1.Close()
                ZktextTool.Text = Module1.GetINI("COMtext", "COM_Text3", LanguageFile) & Jindu1.Value & "....... 5"
                Jindu1.Visible = False
                Jindu1.Value = 1
                Me.Enabled = True
            End If
        ElseIf Module1.strDataS = "EE" Then
            ' Cleanup matches the C3 end: port closed, progress bar hidden and reset, form enabled
            ' again.
            Timer1.Enabled = False
            '发送特征回码
            '发送特征回码 失败
            If SerialPort1.IsOpen Then SerialPort1.Close()
            ZktextTool.Text = Module1.GetINI("COMtext", "COM_Text2", LanguageFile) + "....... X"
            Jindu1.Visible = False
            Jindu1.Value = 1
            Me.Enabled = True
        End If
    End Function
#Region " 接受串口发来的数据 "
    ''' <summary>
    ''' Runs on a serial-port worker thread each time bytes arrive. Bytes are appended to
    ''' Module1.strDataS, so a reply split over several events is joined before it is checked; the
    ''' bytes 0x4C and 0x0A add "4C0A".
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        Dim m, n As Integer
        n = SerialPort1.BytesToRead '取得串口中的字节长度
        ReDim Module1.mRecvByte(n - 1) '根据取得的长度创建byte数组
        SerialPort1.Read(Module1.mRecvByte, 0, n) '从串口中读数据并存入数组mRecvByte()
        Dim mSum As Integer
        mSum = UBound(Module1.mRecvByte)
        For m = 0 To mSum '循环读取数组，并转化为字符串格式
            ' Hex drops the leading zero below 16, so the "0" pad keeps every byte exactly two
            ' characters.
            Module1.strDataS = Module1.strDataS & IIf(Module1.mRecvByte(m) > 15, Hex(Module1.mRecvByte(m)), "0" & Hex(Module1.mRecvByte(m)))
        Next
        '字符串相加VB中可用&，也可用+，如果用+在VB中要确定是哪种类型相加
        '如字符串是string格式则相加用+或&都可以，如文本框是VARIANT则只能用&
        If Module1.strDataS.Length >= COM_Longs Then
            ' DataReceived runs off the UI thread, so the reply is handled on the form thread.
            ' Dispatch happens once the collected hex text is at least COM_Longs characters long.
            Me.BeginInvoke(New EventHandler(AddressOf ONMLoadA), SerialPort1.BytesToRead, EventArgs.Empty)
        End If
    End Sub
    ''' <summary>
    ''' Handles one reply on the form thread. A reply needs at least five bytes (10 hex characters)
    ''' starting 4C 43 59, and its fourth byte is the status: CC success, 01 checksum error, 03
    ''' unknown command. On success, Send_JM_ZBBZ names the frame just acknowledged, and the next
    ''' partition, program or sign follows. strDataS is cleared at the end whatever arrived, so
    ''' partial or unmatched text is dropped.
    ''' </summary>
    Public Sub ONMLoadA(ByVal sender As Object, ByVal e As System.EventArgs)
        If Module1.strDataS.Length >= 10 Then
            If Mid(Module1.strDataS, 1, 2) = "4C" And Mid(Module1.strDataS, 3, 2) = "43" And Mid(Module1.strDataS, 5, 2) = "59" Then
                Timer1.Enabled = False
                If Mid(Module1.strDataS, 7, 2) = "CC" Then '发送成功
                    ' DEL is the state after the "0D0000" command sent by Timer2_Tick; its
                    ' acknowledgement is answered with the header frame of the program
                    ' Find_senddata found.
                    If Send_JM_ZBBZ = "DEL" Then '发送发送节目帧首标准码帧
                        Hexsj = SendDataModule.COM_Send_Datas(Send_FQB_Str, Send_LED_Now_ID)
                        Send_JM_ZBBZ = "FQB"
                        Fsong()
                    ElseIf Send_JM_ZBBZ = "FQB" Then
                        Dim xs As Integer
                        ' Sends only the first non-empty partition after Send_JM_FQ_Now. Setting
                        ' xs to 100 ends the loop, and Next leaves it at 101; a loop that runs out
                        ' ends at Send_JM_FQS + 1, at most 10 since the count is one digit. So xs
                        ' < 100 means no partition was left.
                        For xs = Send_JM_FQ_Now + 1 To Send_JM_FQS '发送指令内容标准码帧
                            If Send_FQX_Str(xs) <> "" Then
                                Send_JM_ZBBZ = "JMB"
                                Hexsj = SendDataModule.COM_Send_Datas(Send_FQX_Str(xs), Send_LED_Now_ID)
                                Send_JM_FQ_Now = xs
                                xs = 100
                                Fsong()
                                Timer1.Enabled = True
                            End If
                        Next
                        If xs < 100 Then '继续发送下一个节目
                            Find_senddata()
                            ' Find_senddata leaves Send_JM_ZBBZ empty when no later program
                            ' exists, which marks the end of this sign's data.
                            If Send_JM_ZBBZ <> "" Then
                                Jindu1.Value = Jindu1.Value + 1
                                Hexsj = SendDataModule.COM_Send_Datas(Send_FQB_Str, Send_LED_Now_ID)
                                Fsong()
                                Timer1.Enabled = True
                            Else
                                Jindu1.Visible = False
                                ' Send_All_ID_Ture is False for a single-sign send, which ends
                                ' here. In the all-signs run the sign is counted as a success,
                                ' marked with images 4 and 5 in FZMS mode, and Timer2 moves on.
                                If Send_All_ID_Ture = False Then
                                    ZktextTool.Text = "状态:发送节目完成..."
                                    Me.Enabled = True
                                    If SerialPort1.IsOpen Then SerialPort1.Close()
                                Else
                                    Send_CG_Ci = Send_CG_Ci + 1
                                    If (Softwold_Type = "FZMS") Then
                                        TrV1.Nodes(Send_All_ID - 1).SelectedImageIndex = 4
                                        TrV1.Nodes(Send_All_ID - 1).ImageIndex = 5
                                    End If
                                    Timer2.Enabled = True
                                End If
                            End If
                        End If
                    Else
                        ' LED_COM_Char is C4 only while a frame from Timers_Send awaits its
                        ' answer; Timers_Send also empties Send_JM_ZBBZ, so that reply lands here.
                        ' The sign is counted and marked, and Timer3 addresses the next one.
                        If LED_COM_Char = "C4" Then
                            Jindu1.Visible = False
                            Send_CG_Ci = Send_CG_Ci + 1
                            TrV1.Nodes(Send_All_ID - 1).SelectedImageIndex = 4
                            TrV1.Nodes(Send_All_ID - 1).ImageIndex = 5
                            '发送时间指令
                            Timer3.Enabled = True
                        Else
                            ' Same partition and program stepping as the FQB branch, reached when
                            ' a JMB partition frame is acknowledged.
                            Dim xs As Integer
                            For xs = Send_JM_FQ_Now + 1 To Send_JM_FQS '发送指令内容标准码帧
                                If Send_FQX_Str(xs) <> "" Then
                                    Send_JM_ZBBZ = "JMB"
                                    Hexsj = SendDataModule.COM_Send_Datas(Send_FQX_Str(xs), Send_LED_Now_ID)
                                    Send_JM_FQ_Now = xs
                                    xs = 100
                                    Fsong()
                                    Timer1.Enabled = True
                                End If
                            Next
                            If xs < 100 Then '继续发送下一个节目
                                Find_senddata()
                                If Send_JM_ZBBZ <> "" Then
                                    Jindu1.Value = Jindu1.Value + 1
                                    Hexsj = SendDataModule.COM_Send_Datas(Send_FQB_Str, Send_LED_Now_ID)
                                    Fsong()
                                    Timer1.Enabled = True
                                Else
                                    Jindu1.Visible = False
                                    If Send_All_ID_Ture = False Then
                                        ZktextTool.Text = "状态:发送节目完成..."
                                        Me.Enabled = True
                                        If SerialPort1.IsOpen Then SerialPort1.Close()
                                    Else
                                        Send_CG_Ci = Send_CG_Ci + 1
                                        If (Softwold_Type = "FZMS") Then
                                            TrV1.Nodes(Send_All_ID - 1).SelectedImageIndex = 4
                                            TrV1.Nodes(Send_All_ID - 1).ImageIndex = 5
                                        End If
                                        Timer2.Enabled = True
                                    End If
                                End If
                            End If

                        End If
                    End If


                ElseIf Mid(Module1.strDataS, 7, 2) = "01" Then '发送失败
                    ' A failed sign goes on as a timeout does: the next sign, or the end of the send.
                    Timer1_Tick(Timer1, EventArgs.Empty)
                    ' Set after Timer1_Tick returns, so this is the text left in the status bar.
                    ZktextTool.Text = "状态:发送失败校验和错误...Err..."
                ElseIf Mid(Module1.strDataS, 7, 2) = "03" Then
                    Timer1_Tick(Timer1, EventArgs.Empty)
                    ZktextTool.Text = "状态:发送失败指令不存在...Err..."

                End If
            End If
        End If
        Module1.strDataS = ""
    End Sub

#End Region
    ''' <summary>
    ''' Loads the next program after Send_JM_NowHao, up to Send_JM_HaoS, whose "[LEDJMn]" section is
    ''' non-empty in Send_DGID_Datas. Its "[JMFQB]" header goes to Send_FQB_Str, its partition count
    ''' comes from the first character (0 to 9), and each "[JMFQk]" goes to Send_FQX_Str(k), empty
    ''' when absent. Callers test Send_JM_ZBBZ ("FQB" when found, empty otherwise) rather than the
    ''' return value.
    ''' </summary>
    Public Function Find_senddata() As Boolean
        '发送节目
        Send_JM_ZBBZ = ""
        Dim I, JjS As Int16
        Dim sjtmp, mdb_data_str As String
        For I = Send_JM_NowHao + 1 To Send_JM_HaoS
            mdb_data_str = Module1.Find_Chr_Datas(Send_DGID_Datas, "[LEDJM" & I & "]")
            If mdb_data_str <> "" Then
                Send_JM_NowHao = I
                Send_FQB_Str = Module1.Find_Chr_Datas(mdb_data_str, "[JMFQB]")
                Send_JM_ZBBZ = "FQB"
                Send_JM_FQS = Val(Mid(mdb_data_str, 1, 1))
                ' Partition numbering restarts for each program.
                Send_JM_FQ_Now = 0
                For JjS = 1 To Send_JM_FQS
                    sjtmp = Module1.Find_Chr_Datas(mdb_data_str, "[JMFQ" & JjS & "]")
                    If sjtmp <> "" Then
                        Send_FQX_Str(JjS) = sjtmp
                    Else
                        Send_FQX_Str(JjS) = ""
                    End If
                Next
                I = Send_JM_HaoS + 1 '跳出
            End If
        Next
    End Function

    ''' <summary>
    ''' One-shot step of the all-signs send. Each tick takes the sign at Send_All_ID, from the tree
    ''' in FZMS mode or else from the arrays COM_Send_BZ_ID_Data filled, builds its data and sends
    ''' "0D0000" to start the exchange in ONMLoadA. A sign with no data or no program re-arms Timer2
    ''' at once to skip it. After the last sign the port closes and failures are reported as sign
    ''' count minus Send_CG_Ci.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        Timer2.Enabled = False
        Dim Sum_C As Int16
        If (Softwold_Type = "FZMS") Then
            Sum_C = TrV1.Nodes.Count
        Else
            Sum_C = FPanel1.Controls.Count
        End If
        If Send_All_ID < Sum_C Then
            If (Softwold_Type = "FZMS") Then
                TrV1.SelectedNode = TrV1.Nodes(Send_All_ID)
                ' The ID is the node text without ".LED", passed through Module1.ID_Str; single
                ' quotes are doubled for the SQL.
                NEW_ID_char = Module1.ID_Str(Val(Replace(TrV1.Nodes(Send_All_ID).Text, ".LED", "")))
                Module1.FillListBox("Select * from LEDDATA where LEDID='" + Replace(NEW_ID_char, "'", "''") + "'", False)
                ' Turns the "#[" placeholders back into apostrophes, reversing SendALLLED_Click.
                Ri1.Text = Replace(Ri1.Text, "#[", "'")
                Win_ini(True)
                Send_DGID_Datas = SendDataModule.COM_Save_JMDATA_All()
                Send_LED_Now_ID = NEW_ID_char
            Else
                Send_DGID_Datas = Send_All_BZ_Datas(Send_All_ID)
                Send_LED_Now_ID = Send_All_BZ_ID(Send_All_ID)
            End If
            Send_All_ID = Send_All_ID + 1
            If (Softwold_Type = "FZMS") Then
                TrV1.Nodes(Send_All_ID - 1).SelectedImageIndex = 0
                TrV1.Nodes(Send_All_ID - 1).ImageIndex = 1
            End If

            ' Parsed as (Send_DGID_Datas = "") = False, so this runs for non-empty data.
            If Send_DGID_Datas = "" = False Then
                ' Replies are dispatched at 10 hex characters, the minimum ONMLoadA checks; stale
                ' text is cleared first.
                COM_Longs = 10
                strDataS = ""
                ' The first three characters give the program count; the progress bar allows one
                ' step per program plus two.
                Send_JM_HaoS = Val(Mid(Send_DGID_Datas, 1, 3))
                Send_JM_NowHao = 0
                Find_senddata()
                If Send_JM_ZBBZ <> "" Then
                    Jindu1.Value = 0
                    Jindu1.Visible = True
                    Jindu1.Maximum = Send_JM_HaoS + 2
                    '开始发送节目
                    Send_JM_ZBBZ = "DEL"
                    Hexsj = SendDataModule.COM_Send_Datas("0D0000", Send_LED_Now_ID)
                    Fsong()
                    ZktextTool.Text = Module1.GetINI("COMtext", "COM_Text1", LanguageFile) + ".."
                    Timer1.Enabled = True
                Else
                    Timer2.Enabled = True
                End If
            Else
                Timer2.Enabled = True
            End If
            ' Runs after the earlier status text, so the sign number is what stays shown.
            ZktextTool.Text = "状态:正在发送 (" & Send_LED_Now_ID & "号屏数据)"
        Else
            If (Softwold_Type = "FZMS") Then
                TrV1.SelectedNode = TrV1.Nodes(TrV1.Nodes.Count - 1)
            End If
            If (SerialPort1.IsOpen = True) Then SerialPort1.Close()
            ZktextTool.Text = "状态:发送所有显示屏完成(成功" & Send_CG_Ci & "个,失败" & (Sum_C - Send_CG_Ci) & "个)"
            Me.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Starts sending programs to all signs. Choosing NONE leaves the Then branch empty, so
    ''' execution falls through to ErrorA and ends with the error message, as does any exception
    ''' such as a failed port open. Unsaved edits are saved, counters and LED_COM_Char are reset so
    ''' replies are not taken as time-sync replies, and Timer2 begins.
    ''' </summary>
    Private Sub SendALLLED_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendALLLED.Click
        Dim w As Boolean
        Dim RNEW As String
        On Error GoTo ErrorA
        w = False
        RNEW = ""
        ZktextTool.Text = Module1.GetINI("COMtext", "COM_Text6", LanguageFile)
        Me.Enabled = False
        Send_All_ID_Ture = True
        If (TSCOM.Text = "NONE") Then
        Else
            If SerialPort1.IsOpen = True Then
                SerialPort1.Close()
            End If
            SerialPort1.PortName = TSCOM.Text
            If SerialPort1.IsOpen = False Then
                SerialPort1.Open()
            End If
            If (JM_Chang_Ture = True) Then
                Call SAVE_JMDATA()
                Ri1.Text = Replace(Ri1.Text, "'", "#[")
                Module1.MDB_Chang(NEW_ID_char)
                JM_Chang_Ture = False
            End If
            Send_All_ID = 0
            Send_CG_Ci = 0
            LED_COM_Char = ""
            If (Softwold_Type = "FZMS") = False Then
                ' The control count is the upper bound, so each array has one slot more than there
                ' are signs.
                ReDim Send_All_BZ_Datas(FPanel1.Controls.Count)
                ReDim Send_All_BZ_ID(FPanel1.Controls.Count)
                SendDataModule.COM_Send_BZ_ID_Data()
            End If
            Timer2.Enabled = True
            Exit Sub
        End If
ErrorA:
        If SerialPort1.IsOpen Then SerialPort1.Close()
        ZktextTool.Text = Module1.GetINI("COMtext", "COM_Text9", LanguageFile)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Builds the time frame for Send_LED_Now_ID: command 10, four zero bytes, then second, minute,
    ''' hour, day, month, weekday (Sunday = 1) and two-digit year, each one binary byte. Example: 45
    ''' seconds gives "2D" and hour 9 gives "09". C4 and an empty Send_JM_ZBBZ route the reply to
    ''' the time branch of ONMLoadA.
    ''' </summary>
    Public Function Timers_Send() As Short
        Dim DTNOW, sjtmp As String
        DTNOW = Second(Now)
        Hexsj = ""
        If Val(DTNOW) < 16 Then
            DTNOW = "0" + Hex(Val(DTNOW))
        Else
            DTNOW = Hex(Val(DTNOW))
        End If
        Hexsj = Hexsj + DTNOW
        DTNOW = Minute(Now)
        If Val(DTNOW) < 16 Then
            DTNOW = "0" + Hex(Val(DTNOW))
        Else
            DTNOW = Hex(Val(DTNOW))
        End If
        Hexsj = Hexsj + DTNOW
        DTNOW = Hour(Now)
        If Val(DTNOW) < 16 Then
            DTNOW = "0" + Hex(Val(DTNOW))
        Else
            DTNOW = Hex(Val(DTNOW))
        End If
        Hexsj = Hexsj + DTNOW
        DTNOW = DateAndTime.Day(Now)
        If Val(DTNOW) < 16 Then
            DTNOW = "0" + Hex(Val(DTNOW))
        Else
            DTNOW = Hex(Val(DTNOW))
        End If
        Hexsj = Hexsj + DTNOW
        DTNOW = Month(Now)
        If Val(DTNOW) < 16 Then
            DTNOW = "0" + Hex(Val(DTNOW))
        Else
            DTNOW = Hex(Val(DTNOW))
        End If
        Hexsj = Hexsj + DTNOW
        DTNOW = Weekday(Now)
        If Val(DTNOW) < 16 Then
            DTNOW = "0" + Hex(Val(DTNOW))
        Else
            DTNOW = Hex(Val(DTNOW))
        End If
        Hexsj = Hexsj + DTNOW
        DTNOW = Year(Now)
        ' The two year digits are read as a decimal number before conversion, so a year ending in
        ' 24 becomes "18".
        DTNOW = Microsoft.VisualBasic.Right(DTNOW, 2)
        If Val(DTNOW) < 16 Then
            DTNOW = "0" + Hex(Val(DTNOW))
        Else
            DTNOW = Hex(Val(DTNOW))
        End If
        Hexsj = Hexsj + DTNOW
        Hexsj = SendDataModule.COM_Send_Datas("1000000000" + Hexsj, Send_LED_Now_ID)
        LED_COM_Char = "C4"
        Send_JM_ZBBZ = ""
        Fsong()
        Timer1.Enabled = True
    End Function


    ''' <summary>
    ''' One-shot step of the time run over every tree node, whatever the mode. Each tick selects a
    ''' sign, sends it the time and marks its node in progress. After the last node the port closes
    ''' and failures are reported as node count minus Send_CG_Ci.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick

        Timer3.Enabled = False
        If Send_All_ID < TrV1.Nodes.Count Then
            TrV1.SelectedNode = TrV1.Nodes(Send_All_ID)
            Send_LED_Now_ID = Module1.ID_Str(Val(Replace(TrV1.Nodes(Send_All_ID).Text, ".LED", "")))
            Timers_Send()
            Send_All_ID = Send_All_ID + 1
            TrV1.Nodes(Send_All_ID - 1).SelectedImageIndex = 0
            TrV1.Nodes(Send_All_ID - 1).ImageIndex = 1
            ' The next sign is addressed once this one answers (ONMLoadA enables Timer3 on a C4
            ' success) or its reply times out (Timer1_Tick enables Timer3).
            ZktextTool.Text = "状态:正在发送 (" & Send_LED_Now_ID & "号屏数据)"
        Else
            TrV1.SelectedNode = TrV1.Nodes(TrV1.Nodes.Count - 1)
            If (SerialPort1.IsOpen = True) Then SerialPort1.Close()
            ZktextTool.Text = "状态:校时完成(成功" & Send_CG_Ci & "个,失败" & (TrV1.Nodes.Count - Send_CG_Ci) & "个)"
            Me.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Starts a time run from either button, with Send_All_ID_Ture False. As in SendALLLED_Click,
    ''' NONE or an exception ends at ErrorA; otherwise Timer3 drives the run.
    ''' </summary>
    Private Sub JiaoShiLED2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JiaoshiLED.Click, JiaoShiLED2.Click
        Dim W As Boolean
        Dim RNEW As String
        On Error GoTo ErrorA
        W = False
        RNEW = ""
        ZktextTool.Text = Module1.GetINI("COMtext", "COM_Text6", LanguageFile)
        Me.Enabled = False
        Send_All_ID_Ture = False
        Send_CG_Ci = 0
        Send_All_ID = 0
        If (TSCOM.Text = "NONE") Then
        Else
            If SerialPort1.IsOpen = True Then
                SerialPort1.Close()
            End If
            SerialPort1.PortName = TSCOM.Text
            If SerialPort1.IsOpen = False Then
                SerialPort1.Open()
            End If
            Timer3.Enabled = True
            Exit Sub
        End If
ErrorA:
        If SerialPort1.IsOpen Then SerialPort1.Close()
        ZktextTool.Text = Module1.GetINI("COMtext", "COM_Text9", LanguageFile)
        Me.Enabled = True
    End Sub


End Class
