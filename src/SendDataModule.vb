' Builds hex-text payloads for programs, their zones and each zone's text, time, date or
' temperature content, either framed for the serial link or collected for file export. Each
' program's text comes from the JMRTF control beside every label named NB under MainForm.FPanel1.
' The save and send routines stitch the zone-table builders and the zone-content builders into
' module strings or arrays. LED_NowJMNuber is shared state: those routines set it for each program
' before calling the builders that embed it, so a builder called on its own uses whatever value
' was set last. COM_Send_Datas escapes byte 80, adds a byte-sum checksum and wraps the frame in 80
' markers, and Find_LED_All uses it to poll each controller listed in TrV1.
Imports System.IO.Ports
Imports System.IO
Imports BRANENEX.Module1
Module SendDataModule
    ''' <summary>
    ''' Zone-table block filled by U_Save_JMDATA_All and U_Save_JMDATA_BZ_All; the first finally
    ''' prefixes it with counts and lengths, the second leaves the bare tables here and builds
    ''' Seng_ALLDATAS instead.
    ''' </summary>
    Public Seng_FQlbDATA As String
    ''' <summary>
    ''' Zone-content block from the same two routines: concatenated U_ZK_Datas results, which
    ''' U_Save_JMDATA_All prefixes with a two-byte count and the index entries.
    ''' </summary>
    Public Seng_FQTtxtDATA As String
    ''' <summary>
    ''' Cleared by both save routines and not otherwise written in this module.
    ''' </summary>
    Public Seng_TWDATA As String
    ''' <summary>
    ''' Complete export image, built only by U_Save_JMDATA_BZ_All.
    ''' </summary>
    Public Seng_ALLDATAS As String
    ''' <summary>
    ''' Controller address placed in the frame header; Find_LED_All sets it from each TrV1 node's
    ''' text before polling that node.
    ''' </summary>
    Public LED_NowAdder As Integer = 1
    ''' <summary>
    ''' Current program number, set per program by the save and send routines and embedded by
    ''' COM_FQ_Datas, COM_TxT_Datas and COM_ZK_Datas, so those builders must run after it is set for
    ''' the program they encode.
    ''' </summary>
    Public LED_NowJMNuber As Integer = 1

    ''' <summary>
    ''' Pads the hex of value with leading zeros to To2 digits. Mod binds before minus, and Str1 is
    ''' shorter than To2 here, so A is To2 minus its length: 10 with To2 = 4 gives "A", then "000A".
    ''' String arguments such as Mid(JMDATA, 2, 2) are converted to Int16 first, so "12" becomes
    ''' "0C". A longer hex keeps its low To2 digits: 300 with To2 = 2 gives "2C".
    ''' </summary>
    Public Function IntToHex4or2(ByVal value As Int16, ByVal To2 As Int16) As String '16进制转换函数
        Dim Str1 As String
        Dim NewStr As String
        Dim i As Int16
        Dim A As Int16
        ' Hex of a negative Int16 gives four digits, so a value of -1 with To2 = 2 yields "FF".
        Str1 = Hex(value)
        If Str1.Length >= To2 Then
            IntToHex4or2 = Strings.Right(Str1, To2)
        Else
            A = To2 - Str1.Length Mod To2
            NewStr = ""
            For i = 1 To A
                NewStr = NewStr & "0"
            Next i
            Str1 = NewStr & Str1
            IntToHex4or2 = Str1
        End If
    End Function


    ''' <summary>
    ''' Reads characters left to right while i counts the remaining place value: for "1F", i = 1
    ''' reads '1' (16) and i = 0 reads 'F' (15), giving 31. Upper and lower case are both accepted,
    ''' any other character adds 0 for its place, and an empty string returns 0.
    ''' </summary>
    Public Function HexToDec(ByVal value As String) As Integer
        'one(正)
        Dim xx As Integer
        Dim i As Integer
        Dim v As Integer
        xx = 0
        For i = value.Length - 1 To 0 Step -1
            v = 0
            If value.Chars(value.Length - i - 1) >= "0"c AndAlso value.Chars(value.Length - i - 1) <= "9"c Then v = Val(value.Chars(value.Length - i - 1)) Else _
            If value.Chars(value.Length - i - 1) = "A"c Then v = 10 Else _
            If value.Chars(value.Length - i - 1) = "B"c Then v = 11 Else _
            If value.Chars(value.Length - i - 1) = "C"c Then v = 12 Else _
            If value.Chars(value.Length - i - 1) = "D"c Then v = 13 Else _
            If value.Chars(value.Length - i - 1) = "E"c Then v = 14 Else _
            If value.Chars(value.Length - i - 1) = "F"c Then v = 15 Else _
            If value.Chars(value.Length - i - 1) = "a"c Then v = 10 Else _
            If value.Chars(value.Length - i - 1) = "b"c Then v = 11 Else _
            If value.Chars(value.Length - i - 1) = "c"c Then v = 12 Else _
            If value.Chars(value.Length - i - 1) = "d"c Then v = 13 Else _
            If value.Chars(value.Length - i - 1) = "e"c Then v = 14 Else _
            If value.Chars(value.Length - i - 1) = "f"c Then v = 15
            ' 16 ^ i is a Double, so the sum is converted back to Integer on each assignment; a
            ' value beyond the Integer range, such as nine hex digits, raises an overflow.
            xx = xx + v * 16 ^ i
        Next
        HexToDec = xx
    End Function

    ''' <summary>
    ''' Reads the first eight characters as binary digits, most significant first: "10000001" gives
    ''' 128 + 1 = 129. Each character goes through Val, so missing positions count as 0 ("101" gives
    ''' 160) and so does a non-digit.
    ''' </summary>
    Public Function StrToDe(ByVal value As String) As Integer
        Dim i As Int16
        Dim A As Int16
        Dim j As Int16
        j = 0
        For i = 0 To 7
            A = Val(Mid(value, i + 1, 1))
            j = j + 2 ^ (7 - i) * A
        Next i
        StrToDe = j
    End Function

    ''' <summary>
    ''' Escapes a hex-pair string so byte 80 never appears inside it: 80 becomes 7F01, 7F becomes
    ''' 7F00 and every other pair is copied, so "12807F" becomes "127F017F00". Pairs are taken from
    ''' odd positions, so the input must be byte-aligned; a trailing odd character is copied
    ''' unchanged.
    ''' </summary>
    Public Function Hex_Data_ZY(ByVal data As String) As String
        Dim Qdata As String
        Dim TMP As String
        Dim i As Integer
        Qdata = ""
        For i = 1 To data.Length Step 2
            TMP = Mid(data, i, 2)
            If (TMP = "80" Or TMP = "7F") Then
                If TMP = "80" Then
                    Qdata = Qdata + "7F01"
                Else
                    Qdata = Qdata + "7F00"
                End If
            Else
                Qdata = Qdata + Mid(data, i, 2)
            End If
        Next
        Hex_Data_ZY = Qdata
    End Function

    ''' <summary>
    ''' Adds every byte of the hex string and keeps the low byte as two hex digits: for "4C4359" the
    ''' sum is 76 + 67 + 89 = 232, giving "E8", and a sum of 499 (1F3) gives "F3". An empty input
    ''' gives "00", and a result of 80 becomes 7F so it cannot match a frame marker.
    ''' </summary>
    Public Function JYda(ByVal strda As String) As String
        Dim Xxx As Long
        Dim AA As String
        Xxx = 0
        For i As Integer = 1 To strda.Length Step 2
            Xxx = Xxx + HexToDec(Mid(strda, i, 2))
        Next i
        AA = Hex(Xxx)
        ' Sums below 16 give one hex digit, padded here to two.
        If AA.Length < 2 Then
            JYda = "0" & AA
        Else
            JYda = Mid(AA, AA.Length - 1, 2)
        End If
        If JYda = "80" Then
            JYda = "7F"
        End If
    End Function

    ''' <summary>
    ''' Frame layout: a fixed prefix, 0000, the controller address as four hex digits, command 00,
    ''' the payload byte count as four hex digits, two 00 bytes, then Datas. The whole body is
    ''' escaped with Hex_Data_ZY, and the checksum is taken over the escaped text, not the raw
    ''' bytes.
    ''' </summary>
    Public Function COM_Send_Datas(ByVal Datas As String, ByVal LED_Adder As Int16) As String
        Dim sData As String
        Dim QData As String
        Dim Cs As String
        sData = "4C4359"                                                       '4C 43 59 ('CALDERIA')
        sData = sData + "0000"                                                 '包序号
        sData = sData + IntToHex4or2(LED_Adder, 4)                                        '包序号
        Cs = "00"                                                              '命令字
        sData = sData + Cs                                                     '命令字
        ' Datas.Length \ 2 is the payload size in bytes: "0F00000000" gives 5, written "0005", and
        ' an odd-length Datas rounds down.
        sData = sData + IntToHex4or2(Datas.Length \ 2, 4)                      '包序号
        sData = sData + "00"                                                   '帧序号
        sData = sData + "00"                                                   '包序号
        sData = sData + Datas                                                  '需要转换的数据
        QData = Hex_Data_ZY(sData)             '忽略数据开始的
        ' When Datas holds whole hex pairs, these two outer 80 bytes are the only ones with that
        ' value, because Hex_Data_ZY and JYda remove it from the body and the checksum.
        sData = "80" + QData + JYda(QData) + "80"
        COM_Send_Datas = sData
    End Function

    ''' <summary>
    ''' Serial zone-table packet for one program: command 01, 00, LED_NowJMNuber as one byte, 01,
    ''' the zone count, then six bytes per zone. The count is the first character of JMDATA, and
    ''' CShort throws if that character is not numeric.
    ''' </summary>
    Public Function COM_FQ_Datas(ByVal JMDATA As String) As String
        Dim FQdata As String
        Dim TimeFq As Int16
        Dim FQN As Short
        Dim SBZ As String
        FQdata = "01"                                 '命令字
        FQdata += "00"                              '包序号高位
        If LED_NowJMNuber < 16 Then
            ' Pads a single hex digit to two characters, e.g. 5 gives "05" while 26 gives "1A".
            SBZ = "0" & Hex(LED_NowJMNuber)
        Else
            SBZ = Hex(LED_NowJMNuber)
        End If
        FQdata += SBZ    '包序号低位
        FQdata += "01"                              '帧号
        TimeFq = CShort(Mid(JMDATA, 1, 1))            '获取分区数
        ' The count is one decimal digit, so "0" & TimeFq forms a byte such as "03".
        FQdata += "0" & TimeFq                      '首先获取有多少分区
        SBZ = ""
        For FQN = 1 To TimeFq
            ' Per zone, the values tagged FQLX, FQLY, FQSX and FQSY go out as 4, 2, 4 and 2 hex
            ' digits; tags are 1-based, e.g. [FQLX1] for the first zone.
            SBZ = SBZ + IntToHex4or2(Val(Find_Chr_Datas(JMDATA, "[FQLX" & FQN & "]")), 4)
            SBZ = SBZ + IntToHex4or2(Val(Find_Chr_Datas(JMDATA, "[FQLY" & FQN & "]")), 2)
            SBZ = SBZ + IntToHex4or2(Val(Find_Chr_Datas(JMDATA, "[FQSX" & FQN & "]")), 4)
            SBZ = SBZ + IntToHex4or2(Val(Find_Chr_Datas(JMDATA, "[FQSY" & FQN & "]")), 2)
        Next FQN
        FQdata += SBZ
        COM_FQ_Datas = FQdata
    End Function

    'FQ(发送几分区的数据),JMDATA(需要发送的节目)
    Public Function COM_TxT_Datas(ByVal FQ As Int16, ByVal JMDATA As String) As String
        Dim value As String
        Dim ZkData As String
        Dim TXTDATA As RichTextBox
        Dim ZKNODATA As Byte
        Dim ZKAllNumber As Int16
        TXTDATA = New RichTextBox
        ' Layout: command 02, 00, program number, "0" & FQ, 01, 01, four bytes from fixed
        ' positions of JMDATA, FF, four bytes from the [ZK-TXT] value, four zero bytes, the
        ' character count, three bytes per encoded character, and FFFFFF.
        value = "02"                                 '命令字
        value += "00"                           '包序号高位
        value += IntToHex4or2(LED_NowJMNuber, 2)                                    '包序号低位
        value += "0" & FQ                         '帧序号
        value += "01"                                 '命令字
        value += "01"                                 '命令字
        ' JMDATA characters 2-3 are a decimal number, converted to Int16 and then to two hex
        ' digits, e.g. "12" gives "0C".
        value += IntToHex4or2(Mid(JMDATA, 2, 2), 2)                                    '包序号低位
        value += IntToHex4or2(Mid(JMDATA, 4, 2), 2)                                    '包序号低位
        ' Characters 6-7 and 8-9 are decimal too and are written as "0" plus their hex, e.g. "09"
        ' gives "09" and "12" gives "0C".
        value += "0" + Hex(Val(Mid(JMDATA, 6, 2)))                                    '包序号低位
        value += "0" + Hex(Val(Mid(JMDATA, 8, 2)))                                    '包序号低位
        value += "FF"                                 '命令字
        ZkData = Find_Chr_Datas(JMDATA, "[ZK-TXT]")
        ' [ZK-TXT] holds single decimal digits; the second becomes its own byte.
        value += "0" & Val(Mid(ZkData, 2, 1))                                    '包序号低位
        ZKNODATA = 1
        ' The first digit is ORed into 4 (1 shifted left by 2), so "1" gives 5, written "05".
        ZKNODATA = ZKNODATA << 2
        ZKNODATA = ZKNODATA Or Val(Mid(ZkData, 1, 1))
        value += "0" + Hex(ZKNODATA)                                    '包序号低位
        ' The fourth digit is written before the third.
        value += "0" & Val(Mid(ZkData, 4, 1))                                    '包序号低位
        value += "0" & Val(Mid(ZkData, 3, 1))                                    '包序号低位
        value += "00000000"
        ' The RichTextBox parses the RTF so that each character's font and colour can be read
        ' through the selection below; it is disposed at the end.
        TXTDATA.Rtf = Find_Chr_Datas(JMDATA, "[TXTDATA]")
        ' TextLength counts every character in the text, and IntToHex4or2 keeps its low byte, so
        ' 300 characters give "2C".
        value += IntToHex4or2(TXTDATA.TextLength, 2) '文字的个数
        ZKAllNumber = value.Length
        If TXTDATA.TextLength <> 0 Then
            Dim A, B, C As String
            Dim ISC As Color
            For i As Integer = 1 To TXTDATA.TextLength
                ' Selecting one character at a time makes SelectionFont and SelectionColor
                ' describe just that character; FToC turns them into the two-digit style code that
                ' precedes it.
                TXTDATA.SelectionStart = i - 1
                TXTDATA.SelectionLength = 1
                ISC = TXTDATA.SelectionColor
                A = FToC(TXTDATA.SelectionFont, TXTDATA.SelectionColor)
                B = Mid(TXTDATA.Text, i, 1)
                ' Asc above 0 is the single-byte path; characters below 32, such as line breaks,
                ' are dropped without a style code.
                If (Asc(B) > 0) Then '&&时钟的问题
                    If (Asc(B) >= 32) Then
                        value += A
                        If B = "&" Then
                            Dim k As Integer
                            ' A & with another & three characters later (k = 4) is a numbered
                            ' placeholder: "&012&" emits 80 then 0C and advances i by 4 so the
                            ' Next steps past the closing &; any other & is sent as an ordinary
                            ' character, 0026.
                            k = InStr(Mid(TXTDATA.Text, i + 1, 4), "&")
                            If k = 4 Then
                                k = Val(Mid(TXTDATA.Text, i + 1, 3))
                                value += "80"
                                If k < 16 Then
                                    value += "0" & Hex(k)
                                Else
                                    value += Hex(k)
                                End If
                                i = i + 4
                            Else
                                value += "00"
                                value += Hex(Asc(B))
                            End If
                        Else
                            value += "00"
                            value += Hex(Asc(B))
                        End If
                    End If
                Else
                    ' A negative Asc lands here; Hex then returns eight digits such as FFFFxxxx,
                    ' and Mid(C, 5, 4) keeps the low four, so the character also takes three bytes
                    ' with its style code.
                    value += A
                    C = Hex(Asc(Mid(TXTDATA.Text, i, 1)))
                    If C.Length > 2 Then C = Mid(C, 5, 4)
                    value += C '中文的16进制        
                End If
            Next i
        End If
        value += "FFFFFF" '结束符
        COM_TxT_Datas = value
        TXTDATA.Dispose()
    End Function

    ''' <summary>
    ''' Returns the font-size digit followed by the colour digit. Sizes below 12 give 0, exactly 12
    ''' gives 1 (2 if bold), exactly 18 gives 3 (4 if bold), and any other size, such as 14, gives
    ''' 1; so 12-point bold red is "21". Colours must match the named colour's ARGB exactly;
    ''' anything else, black included, gives 7.
    ''' </summary>
    Public Function FToC(ByVal F As Font, ByVal C As Color) As String
        Dim src As String
        Dim Fdata As Int16
        If F.Size < 12 Then
            Fdata = 0
        ElseIf F.Size = 12 Then
            If F.Bold Then
                Fdata = 2
            Else
                Fdata = 1
            End If
        ElseIf F.Size = 18 Then
            If F.Bold Then
                Fdata = 4
            Else
                Fdata = 3
            End If
        Else
            Fdata = 1
        End If
        If C.ToArgb = Color.Red.ToArgb Then '1是红色
            src = "1"
        ElseIf C.ToArgb = Color.Lime.ToArgb Then '2是绿色
            src = "2"
        ElseIf C.ToArgb = Color.Yellow.ToArgb Then '3是黄色
            src = "3"
        ElseIf C.ToArgb = Color.Blue.ToArgb Then '4是蓝色
            src = "4"
        ElseIf C.ToArgb = Color.Fuchsia.ToArgb Then '5是紫色
            src = "5"
        ElseIf C.ToArgb = Color.Cyan.ToArgb Or C.ToArgb = Color.Aqua.ToArgb Then '6是青色
            src = "6"
        Else
            src = "7" '7是白色
        End If
        src = Fdata & src
        FToC = src
    End Function

    ''' <summary>
    ''' Polls every controller listed in TrV1 over ComSP1 and marks each node's icon as replying or
    ''' silent, with progress in Jindu1 and a summary in ZktextTool. The port is reopened on the
    ''' name in TSCOM and closed afterwards, also on error; a TSCOM of NONE skips polling.
    ''' </summary>
    Public Function Find_LED_All() As Int16
        Dim i As Integer
        Dim WC As Int16
        Dim j As Int16
        Dim A As String
        Dim FindNub As Int16
        WC = 0
        If MainForm.TSCOM.Text <> "NONE" Then
            Try
                ' Closing first allows PortName to change, since a SerialPort's name cannot be set
                ' while it is open.
                If MainForm.ComSP1.IsOpen Then MainForm.ComSP1.Close()
                MainForm.ComSP1.PortName = MainForm.TSCOM.Text
                If MainForm.ComSP1.IsOpen = False Then MainForm.ComSP1.Open()
                MainForm.ZktextTool.Text = GetINI("COMtext", "COM_Text6", LanguageFile) '查控制卡
                MainForm.Jindu1.Visible = True
                ' The short sleep and DoEvents let the status text and progress bar repaint before
                ' polling starts.
                System.Threading.Thread.Sleep(100)
                My.Application.DoEvents()
                FindNub = MainForm.TrV1.Nodes.Count
                MainForm.Jindu1.Minimum = 0
                MainForm.Jindu1.Maximum = FindNub + 1
                WC = 0
                For i = 0 To FindNub - 1
                    ' The flag and strDataS are reset before each send; this loop only reads the
                    ' flag and waits for it to become 1.
                    LED_COM_Ture_Ci = 0
                    strDataS = ""
                    MainForm.Jindu1.Value = i + 1
                    LED_NowAdder = Val(MainForm.TrV1.Nodes(i).Text)
                    ' The query payload is framed with the node's address; an empty return from
                    ' PcomFS marks the node silent without waiting.
                    A = PcomFS(COM_Send_Datas("0F00000000", LED_NowAdder))
                    If A <> "" Then
                        ' Waits up to 16 × 10 ms, pumping messages so the flag can change. On a
                        ' reply j is set to 30 and the Next makes it 31, ending the loop; with no
                        ' reply j finishes at 16, which is how the test below tells the two apart.
                        For j = 0 To 15
                            System.Threading.Thread.Sleep(10)
                            My.Application.DoEvents()
                            If LED_COM_Ture_Ci = 1 Then
                                WC += 1
                                j = 30
                            End If
                        Next
                        If j > 20 Then
                            ' Image indexes 4 and 5 mark a controller that replied, 0 and 1 one
                            ' that did not.
                            MainForm.TrV1.Nodes(i).SelectedImageIndex = 4
                            MainForm.TrV1.Nodes(i).ImageIndex = 5
                        Else
                            MainForm.TrV1.Nodes(i).SelectedImageIndex = 0
                            MainForm.TrV1.Nodes(i).ImageIndex = 1
                        End If
                    Else
                        MainForm.TrV1.Nodes(i).SelectedImageIndex = 0
                        MainForm.TrV1.Nodes(i).ImageIndex = 1
                    End If
                Next i
                MainForm.Jindu1.Value = 0
                MainForm.Jindu1.Visible = False
                If MainForm.ComSP1.IsOpen Then MainForm.ComSP1.Close()
                ' Reports how many replied (WC) and how many did not (FindNub - WC), using texts
                ' from the language file.
                MainForm.ZktextTool.Text = GetINI("COMtext", "COM_Text20", LanguageFile) & " (" & GetINI("COMtext", "COM_Text21", LanguageFile) & ":" & WC & "," & GetINI("COMtext", "COM_Text22", LanguageFile) & ":" & CShort(FindNub - WC) & ")" '其中在线个数
            Catch ex As Exception
                MainForm.ZktextTool.Text = ex.Message
                If MainForm.ComSP1.IsOpen Then MainForm.ComSP1.Close()
                MainForm.Jindu1.Visible = False
            End Try
        Else
            MainForm.ZktextTool.Text = GetINI("COMtext", "COM_Text15", LanguageFile)
            MainForm.Jindu1.Value = 0
            MainForm.Jindu1.Visible = False
        End If
    End Function

    ''' <summary>
    ''' Maps a font name to the 0-4 size code used in time and date content; pairs such as F8x16 and
    ''' F16x16 share a code, and an unknown name gives 1.
    ''' </summary>
    Public Function TD_Font(ByVal F As String) As Int16
        Select Case F
            Case "F6x8"
                Return 0
            Case "F8x12"
                Return 1
            Case "F8x16"
                Return 2
            Case "F12x24"
                Return 3
            Case "F16x32"
                Return 4
            Case "F12x12"
                Return 1
            Case "F16x16"
                Return 2
            Case "F24x24"
                Return 3
            Case "F32x32"
                Return 4
            Case Else
                Return 1
        End Select
    End Function

    ''' <summary>
    ''' Zone table for the file export: the same zone count and 12 hex digits per zone as
    ''' COM_FQ_Datas but without the command and packet header, so two zones give 2 + 24 = 26 digits
    ''' (13 bytes).
    ''' </summary>
    Public Function U_FQ_Datas(ByVal JMDATA As String) As String
        Dim value As String
        Dim FQdata As String
        Dim TimeFq As Int16
        Dim FQN As Int16
        TimeFq = CShort(Mid(JMDATA, 1, 1))            '获取分区数
        FQdata = "0" & TimeFq                     '首先获取有多少分区
        value = ""
        For FQN = 1 To TimeFq
            value += IntToHex4or2(Val(Find_Chr_Datas(JMDATA, "[FQLX" & FQN & "]")), 4)
            value += IntToHex4or2(Val(Find_Chr_Datas(JMDATA, "[FQLY" & FQN & "]")), 2)
            value += IntToHex4or2(Val(Find_Chr_Datas(JMDATA, "[FQSX" & FQN & "]")), 4)
            value += IntToHex4or2(Val(Find_Chr_Datas(JMDATA, "[FQSY" & FQN & "]")), 2)
        Next FQN
        FQdata += value
        U_FQ_Datas = FQdata
    End Function

    ''' <summary>
    ''' Encodes one zone's content for the file export from the first tag present, in the order
    ''' [ZK-TXT], [Tim-Data], [Dat-Data], [TMP-Data], with type bytes 01 to 04. With none present,
    ''' or with empty text, the result is only FFFFFF, which the save routines skip.
    ''' </summary>
    Public Function U_ZK_Datas(ByVal JMDATA As String) As String
        Dim value As String
        Dim ZkData As String
        Dim TXTDATA As RichTextBox
        Dim ZKNODATA As Byte
        ZkData = Find_Chr_Datas(JMDATA, "[ZK-TXT]")
        If ZkData <> "" Then
            value = "01"                                 '命令字
            ' Unlike COM_ZK_Datas there is no packet header, and the [TXTDATA] text is read from
            ' the [ZK-TXT] value rather than from the zone string.
            value += IntToHex4or2(Mid(JMDATA, 2, 2), 2)                                    '包序号低位
            value += IntToHex4or2(Mid(JMDATA, 4, 2), 2)                                    '包序号低位
            value += "0" + Hex(Val(Mid(JMDATA, 6, 2)))                                    '包序号低位
            value += "0" + Hex(Val(Mid(JMDATA, 8, 2)))                                    '包序号低位
            value += "FF"                                 '命令字
            value += "0" & Val(Mid(ZkData, 2, 1))                                    '包序号低位
            ZKNODATA = 1
            ZKNODATA = ZKNODATA << 2
            ZKNODATA = ZKNODATA Or Val(Mid(ZkData, 1, 1))
            value += "0" + Hex(ZKNODATA)                                    '包序号低位
            value += "0" & Val(Mid(ZkData, 4, 1))                                    '包序号低位
            value += "0" & Val(Mid(ZkData, 3, 1))                                    '包序号低位
            value += "00000000"                                       '这个是参数的个数
            TXTDATA = New RichTextBox
            TXTDATA.Rtf = Find_Chr_Datas(ZkData, "[TXTDATA]")
            Dim A, B, C, CC As String
            Dim ISC As Color
            Dim TXTN As Int16
            TXTN = 0
            CC = ""
            If TXTDATA.TextLength <> 0 Then
                ' Characters are encoded into CC first, and the count byte is written ahead of CC
                ' once the loop ends.
                For i As Integer = 1 To TXTDATA.TextLength
                    TXTDATA.SelectionStart = i - 1
                    TXTDATA.SelectionLength = 1
                    ISC = TXTDATA.SelectionColor
                    A = FToC(TXTDATA.SelectionFont, TXTDATA.SelectionColor)
                    B = Mid(TXTDATA.Text, i, 1)
                    If (Asc(B) > 0) Then '&&时钟的问题
                        If (Asc(B) >= 32) Then
                            CC = CC + A
                            If B = "&" Then
                                Dim k As Integer
                                k = InStr(Mid(TXTDATA.Text, i + 1, 4), "&")
                                If k = 4 Then
                                    k = Val(Mid(TXTDATA.Text, i + 1, 3))
                                    CC += "80"
                                    If k < 16 Then
                                        CC += "0" & Hex(k)
                                    Else
                                        CC += Hex(k)
                                    End If
                                    i = i + 4
                                Else
                                    CC += "00"
                                    CC += Hex(Asc(B))
                                End If
                            Else
                                CC += "00"
                                CC += Hex(Asc(B))
                            End If
                        End If
                    Else
                        CC += A
                        C = Hex(Asc(Mid(TXTDATA.Text, i, 1)))
                        If C.Length > 2 Then C = Mid(C, 5, 4)
                        CC += C '中文的16进制        
                    End If
                    TXTN += 1
                Next i
                value += IntToHex4or2(TXTDATA.TextLength, 2) + CC
            Else
                value = ""
            End If
            TXTDATA.Dispose()
        Else '特殊内编的数据
            ZkData = Find_Chr_Datas(JMDATA, "[Tim-Data]")
            If ZkData <> "" Then
                value = "02"
                ' Time content: JMDATA characters 6-7 as one byte, the CNFONT and ENFONT codes
                ' from TD_Font, the first [Tim-Data] character, 05 (4 OR 1), three zero bytes,
                ' then a two-byte field from the second character.
                value += IntToHex4or2(Val(Mid(JMDATA, 6, 2)), 2)
                value += "0" & TD_Font(Find_Chr_Datas(ZkData, "[Tim-CNFONT]"))
                value += "0" & TD_Font(Find_Chr_Datas(ZkData, "[Tim-ENFONT]"))
                value += "0" + Mid(ZkData, 1, 1)
                ZKNODATA = 1
                ZKNODATA = ZKNODATA << 2
                ZKNODATA = ZKNODATA Or 1
                value += "0" + Hex(ZKNODATA)
                value += "000000"
                ' The character is compared as a number: above 3 it becomes 01 plus (digit - 2),
                ' so "5" gives "0103"; otherwise 00 plus the digit, so "2" gives "0002". A
                ' non-numeric character throws on the comparison.
                If Mid(ZkData, 2, 1) > 3 Then
                    value += "010" & Val(Mid(ZkData, 2, 1)) - 2
                Else
                    value += "000" & Val(Mid(ZkData, 2, 1))
                End If
            Else
                ZkData = Find_Chr_Datas(JMDATA, "[Dat-Data]")
                If ZkData <> "" Then
                    value = "03"
                    value += IntToHex4or2(Val(Mid(JMDATA, 6, 2)), 2)
                    value += "0" & TD_Font(Find_Chr_Datas(ZkData, "[Dat-CNFONT]"))
                    value += "0" & TD_Font(Find_Chr_Datas(ZkData, "[Dat-ENFONT]"))
                    value += "0" + Mid(ZkData, 1, 1)
                    ZKNODATA = 1
                    ZKNODATA = ZKNODATA << 2
                    ZKNODATA = ZKNODATA Or 1
                    value += "0" + Hex(ZKNODATA)
                    value += "000000"
                    ' Two digits here: above 9 gives 01 plus (value - 10), so "12" gives "0102";
                    ' otherwise 00 plus the value, so "07" gives "0007".
                    If Mid(ZkData, 2, 2) > 9 Then
                        value += "010" & Val(Mid(ZkData, 2, 2)) - 10
                    Else
                        value += "000" & Val(Mid(ZkData, 2, 2))
                    End If
                Else
                    ZkData = Find_Chr_Datas(JMDATA, "[TMP-Data]")
                    If ZkData <> "" Then
                        value = "04"
                        value += IntToHex4or2(Val(Mid(JMDATA, 6, 2)), 2)
                        ZKNODATA = 1
                        ZKNODATA = ZKNODATA << 2
                        ' For [TMP-Data] the first character is ORed into 4 instead of the fixed 1
                        ' used by the time and date branches.
                        ZKNODATA = ZKNODATA Or Val(Mid(ZkData, 1, 1))
                        value += "0" + Hex(ZKNODATA)
                        value += "000000"
                    Else
                        value = ""
                    End If
                End If
            End If
        End If
        value += "FFFFFF" '结束符
        U_ZK_Datas = value
    End Function

    ''' <summary>
    ''' Collects every program panel, without the PD_JMSend_ture filter used by U_Save_JMDATA_All,
    ''' into Seng_ALLDATAS: a two-byte program count, one length byte per zone table, the tables, a
    ''' two-byte content count, a five-byte index entry per content block, then the blocks. Returns
    ''' True if at least one NB label was found.
    ''' </summary>
    Public Function U_Save_JMDATA_BZ_All() As Boolean '保存所有编组的未时间
        Dim A, B, TimeD, BB As String
        Dim i, FQLen, AllFindN As Int16
        Dim D As Panel
        Dim Ret_value() As Control
        ' Find with True searches nested controls; each Label named NB supplies the program
        ' number, and its parent panel holds the program text in JMRTF.
        Ret_value = MainForm.FPanel1.Controls.Find("NB", True)
        U_Save_JMDATA_BZ_All = False
        Seng_FQlbDATA = ""
        TimeD = ""
        Seng_FQTtxtDATA = ""
        BB = ""
        Seng_TWDATA = ""
        AllFindN = 0
        Dim Alls As Int16
        Alls = 0
        For Each C As Control In Ret_value
            If TypeOf C Is Label Then
                D = C.Parent
                A = D.Controls("JMRTF").Text
                U_Save_JMDATA_BZ_All = True
                LED_NowJMNuber = Val(C.Text)
                LED_FQ_NuB = Val(Mid(A, 1, 1))
                B = U_FQ_Datas(A)
                ' Records the zone table's byte length as one byte, e.g. 14 hex digits give "07".
                TimeD = TimeD + IntToHex4or2(B.Length \ 2, 2)
                Seng_FQlbDATA += B
                AllFindN += 1
                For i = 0 To LED_FQ_NuB - 1
                    ' Zones are tagged [FQ001], [FQ002] and so on; values of 10 characters or
                    ' fewer are skipped before encoding.
                    B = Find_Chr_Datas(A, "[FQ00" + (i + 1).ToString + "]")
                    If B <> "" Then
                        FQLen = B.Length
                        If FQLen > 10 Then
                            B = U_ZK_Datas(B)
                            If B <> "FFFFFF" Then
                                ' Index entry: program number (2 bytes), 0-based zone index (1
                                ' byte), content length in bytes (2 bytes).
                                BB += IntToHex4or2(LED_NowJMNuber, 4) + IntToHex4or2(i, 2) + IntToHex4or2(B.Length \ 2, 4)
                                Seng_FQTtxtDATA += B
                                Alls += 1 '加1
                            End If
                        End If
                    End If

                Next
            End If
        Next
        Seng_ALLDATAS = IntToHex4or2(AllFindN, 4) + TimeD + Seng_FQlbDATA + IntToHex4or2(Alls, 4) + BB + Seng_FQTtxtDATA
        Return U_Save_JMDATA_BZ_All
    End Function

    ''' <summary>
    ''' For each controller in TrV1, loads its programs, builds them and writes them to
    ''' Path_@LCYLED\CALDERIA&lt;ID&gt;\. Returns True if any controller had programs to send and
    ''' every file was written.
    ''' </summary>
    Public Function U_Save_JMDATA_ID_All(ByVal Path As String, ByVal Timers As String) As Boolean
        Dim NowPath As String
        Dim ZZBZ As Int16
        Dim A As Boolean
        Dim Write_Ture As Boolean = True
        ZZBZ = 0
        Dim i As Int16
        U_Save_JMDATA_ID_All = False
        ' Unsaved edits to the current controller are stored first, since the loop below loads
        ' each controller's record in turn.
        If JM_Chang_Ture = True Then '当前的已经改变了的话。
            MainForm.SAVE_JMDATA()
            ' Single quotes in Ri1 are swapped for #[ before MDB_Chang stores the record, and
            ' swapped back after each record is loaded below.
            MainForm.Ri1.Text = Replace(MainForm.Ri1.Text, "'", "#[")
            MDB_Chang(NEW_ID_char)
            JM_Chang_Ture = False
        End If
        For i = 0 To MainForm.TrV1.Nodes.Count - 1
            ' The controller ID is the node text with .LED removed, passed through Val and ID_Str.
            NEW_ID_char = ID_Str(Val(Replace(MainForm.TrV1.Nodes(i).Text, ".LED", "")))
            FillListBox("Select * from LEDDATA where LEDID='" + NEW_ID_char + "'", False)
            MainForm.Ri1.Text = Replace(MainForm.Ri1.Text, "#[", "'")
            ' Loading must come before U_Save_JMDATA_All, which reads the program panels under
            ' FPanel1 and leaves its results in Seng_FQlbDATA and Seng_FQTtxtDATA.
            MainForm.Win_ini(True)
            A = U_Save_JMDATA_All() '保存所有编组的未时间
            If A Then
                U_Save_JMDATA_ID_All = True
                ' ZZBZ stays 0, so this runs for every controller with programs;
                ' Directory.CreateDirectory does nothing when the folder already exists.
                If ZZBZ = 0 Then Directory.CreateDirectory(Path & "_@LCYLED")
                NowPath = Path & "_@LCYLED\" & "CALDERIA" & NEW_ID_char
                Directory.CreateDirectory(NowPath)
                ' A failed write clears Write_Ture, but the loop carries on with the remaining
                ' controllers.
                If Not USBForm1.WriteFiletoUSB(NowPath + "\", Timers) Then Write_Ture = False
            End If
        Next i
        MainForm.TrV1.SelectedNode = MainForm.TrV1.Nodes(MainForm.TrV1.Nodes.Count - 1)
        ' A file that could not be written makes the whole export a failure.
        If Not Write_Ture Then U_Save_JMDATA_ID_All = False
    End Function

    ''' <summary>
    ''' Encodes the programs that pass MainForm.PD_JMSend_ture into two module strings.
    ''' Seng_FQlbDATA gets a one-byte program count, a program-number and table-length byte pair per
    ''' program, then the tables; Seng_FQTtxtDATA gets a two-byte content count, a four-byte index
    ''' entry per block, then the blocks. Returns True if any program passed.
    ''' </summary>
    Public Function U_Save_JMDATA_All() As Boolean '保存所有编组的未时间
        Dim A, B, TimeD, BB As String
        Dim i, FQLen, AllFindN As Int16
        Dim D As Panel
        Dim Ret_value() As Control
        Ret_value = MainForm.FPanel1.Controls.Find("NB", True)
        U_Save_JMDATA_All = False
        Seng_FQlbDATA = ""
        TimeD = ""
        Seng_FQTtxtDATA = ""
        BB = ""
        Seng_TWDATA = ""
        AllFindN = 0
        Dim Alls As Int16
        Alls = 0
        For Each C As Control In Ret_value
            If TypeOf C Is Label Then
                D = C.Parent
                A = D.Controls("JMRTF").Text
                If MainForm.PD_JMSend_ture(A) Then
                    U_Save_JMDATA_All = True
                    LED_NowJMNuber = Val(C.Text)
                    LED_FQ_NuB = Val(Mid(A, 1, 1))
                    B = U_FQ_Datas(A)
                    ' Example: program 3 with two zones has a 13-byte table, so this appends
                    ' "030D".
                    TimeD += IntToHex4or2(LED_NowJMNuber, 2) + IntToHex4or2(B.Length \ 2, 2)
                    Seng_FQlbDATA += B
                    AllFindN += 1
                    For i = 0 To LED_FQ_NuB - 1
                        B = Find_Chr_Datas(A, "[FQ00" + (i + 1).ToString + "]")
                        If B <> "" Then
                            FQLen = B.Length
                            If FQLen > 10 Then
                                B = U_ZK_Datas(B)
                                If B <> "FFFFFF" Then
                                    ' Here the program number takes one byte, against two in
                                    ' U_Save_JMDATA_BZ_All.
                                    BB += IntToHex4or2(LED_NowJMNuber, 2) + IntToHex4or2(i, 2) + IntToHex4or2(B.Length \ 2, 4)
                                    Seng_FQTtxtDATA += B
                                    Alls += 1 '加1
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        Next
        ' The count prefixes are added after the loop, once the totals are known.
        TimeD = IntToHex4or2(AllFindN, 2) + TimeD
        Seng_FQlbDATA = TimeD + Seng_FQlbDATA
        BB = IntToHex4or2(Alls, 4) + BB
        Seng_FQTtxtDATA = BB + Seng_FQTtxtDATA
    End Function

    ''' <summary>
    ''' Serial counterpart of U_ZK_Datas. Each content type gets a header of command, 00, program
    ''' number, "0" &amp; FQ and a two-byte type field; commands are 02 for text, 04 for time and 05
    ''' for both date and temperature, which the type field's second byte (03 or 04) tells apart. A
    ''' zone with none of the four tags yields only FFFFFF.
    ''' </summary>
    Public Function COM_ZK_Datas(ByVal FQ As Int16, ByVal JMDATA As String) As String
        Dim value As String
        Dim ZkData As String
        Dim TXTDATA As RichTextBox
        Dim ZKNODATA As Byte
        Dim ZKAllNumber As Int16
        TXTDATA = New RichTextBox
        ZkData = Find_Chr_Datas(JMDATA, "[ZK-TXT]")
        If ZkData <> "" Then
            value = "02"                                 '命令字
            value += "00"                           '包序号高位
            value += IntToHex4or2(LED_NowJMNuber, 2)                                    '包序号低位
            value += "0" & FQ                         '帧序号
            value += "01"                                 '命令字
            value += "01"                                 '命令字
            value += IntToHex4or2(Mid(JMDATA, 2, 2), 2)                                    '包序号低位
            value += IntToHex4or2(Mid(JMDATA, 4, 2), 2)                                    '包序号低位
            value += "0" + Hex(Val(Mid(JMDATA, 6, 2)))                                    '包序号低位
            value += "0" + Hex(Val(Mid(JMDATA, 8, 2)))                                    '包序号低位
            value += "FF"                                 '命令字
            ZkData = Find_Chr_Datas(JMDATA, "[ZK-TXT]")
            value += "0" & Val(Mid(ZkData, 2, 1))                                    '包序号低位
            ZKNODATA = 1
            ZKNODATA = ZKNODATA << 2
            ZKNODATA = ZKNODATA Or Val(Mid(ZkData, 1, 1))
            value += "0" + Hex(ZKNODATA)                                    '包序号低位
            value += "0" & Val(Mid(ZkData, 4, 1))                                    '包序号低位
            value += "0" & Val(Mid(ZkData, 3, 1))                                    '包序号低位
            value += "00000000"                                       '这个是参数的个数
            ' The [TXTDATA] text is read from the zone string itself here, and the count byte
            ' comes before the characters, which are encoded as in COM_TxT_Datas.
            TXTDATA.Rtf = Find_Chr_Datas(JMDATA, "[TXTDATA]")
            value += IntToHex4or2(TXTDATA.TextLength, 2) '文字的个数
            ZKAllNumber = value.Length
            ' Empty text still produces a full header with count 00 before the terminator.
            If TXTDATA.TextLength <> 0 Then
                Dim A, B, C As String
                Dim ISC As Color
                For i As Integer = 1 To TXTDATA.TextLength
                    TXTDATA.SelectionStart = i - 1
                    TXTDATA.SelectionLength = 1
                    ISC = TXTDATA.SelectionColor
                    A = FToC(TXTDATA.SelectionFont, TXTDATA.SelectionColor)
                    B = Mid(TXTDATA.Text, i, 1)
                    If (Asc(B) > 0) Then '&&时钟的问题
                        If (Asc(B) >= 32) Then
                            value += A
                            If B = "&" Then
                                Dim k As Integer
                                k = InStr(Mid(TXTDATA.Text, i + 1, 4), "&")
                                If k = 4 Then
                                    k = Val(Mid(TXTDATA.Text, i + 1, 3))
                                    value += "80"
                                    If k < 16 Then
                                        value += "0" & Hex(k)
                                    Else
                                        value += Hex(k)
                                    End If
                                    i = i + 4
                                Else
                                    value += "00"
                                    value += Hex(Asc(B))
                                End If
                            Else
                                value += "00"
                                value += Hex(Asc(B))
                            End If
                        End If
                    Else
                        value += A
                        C = Hex(Asc(Mid(TXTDATA.Text, i, 1)))
                        If C.Length > 2 Then C = Mid(C, 5, 4)
                        value += C '中文的16进制        
                    End If
                Next i
            End If
        Else '特殊内编的数据
            ZkData = Find_Chr_Datas(JMDATA, "[Tim-Data]")
            If ZkData <> "" Then
                value = "04"                                 '命令字
                value += "00"                           '包序号高位
                value += IntToHex4or2(LED_NowJMNuber, 2)                                    '包序号低位
                value += "0" & FQ                         '帧序号
                value += "01"                                 '时间类型
                value += "02"                                 '时间类型
                value += IntToHex4or2(Val(Mid(JMDATA, 6, 2)), 2)                                    '包序号低位
                value += "0" & TD_Font(Find_Chr_Datas(ZkData, "[Tim-CNFONT]"))
                value += "0" & TD_Font(Find_Chr_Datas(ZkData, "[Tim-ENFONT]"))
                value += "0" + Mid(ZkData, 1, 1)
                ZKNODATA = 1
                ZKNODATA = ZKNODATA << 2
                ZKNODATA = ZKNODATA Or 1
                value += "0" + Hex(ZKNODATA)
                value += "000000"
                If Mid(ZkData, 2, 1) > 3 Then
                    value += "010" & Val(Mid(ZkData, 2, 1)) - 2
                Else
                    value += "000" & Val(Mid(ZkData, 2, 1))
                End If
            Else
                ZkData = Find_Chr_Datas(JMDATA, "[Dat-Data]")
                If ZkData <> "" Then
                    value = "05"                                 '命令字
                    value += "00"                           '包序号高位
                    value += IntToHex4or2(LED_NowJMNuber, 2)                                    '包序号低位
                    value += "0" & FQ                         '帧序号
                    value += "01"                                 '时间类型
                    value += "03"                                 '时间类型
                    value += IntToHex4or2(Val(Mid(JMDATA, 6, 2)), 2)                                    '包序号低位
                    value += "0" & TD_Font(Find_Chr_Datas(ZkData, "[Dat-CNFONT]"))
                    value += "0" & TD_Font(Find_Chr_Datas(ZkData, "[Dat-ENFONT]"))
                    value += "0" + Mid(ZkData, 1, 1)
                    ZKNODATA = 1
                    ZKNODATA = ZKNODATA << 2
                    ZKNODATA = ZKNODATA Or 1
                    value += "0" + Hex(ZKNODATA)
                    value += "000000"
                    If Mid(ZkData, 2, 2) > 9 Then
                        value += "010" & Val(Mid(ZkData, 2, 2)) - 10
                    Else
                        value += "000" & Val(Mid(ZkData, 2, 2))
                    End If
                Else
                    ZkData = Find_Chr_Datas(JMDATA, "[TMP-Data]")
                    If ZkData <> "" Then
                        value = "05"                                 '命令字
                        value += "00"                           '包序号高位
                        value += IntToHex4or2(LED_NowJMNuber, 2)                                    '包序号低位
                        value += "0" & FQ                         '帧序号
                        value += "01"                                 '时间类型
                        value += "04"                                 '时间类型
                        value += IntToHex4or2(Val(Mid(JMDATA, 6, 2)), 2)                                    '包序号低位
                        ZKNODATA = 1
                        ZKNODATA = ZKNODATA << 2
                        ZKNODATA = ZKNODATA Or Val(Mid(ZkData, 1, 1))
                        value += "0" + Hex(ZKNODATA)
                        value += "000000"
                    Else
                        value = ""
                    End If
                End If
            End If
        End If
        value += "FFFFFF" '结束符
        COM_ZK_Datas = value
        TXTDATA.Dispose()
    End Function

    ''' <summary>
    ''' Builds a text listing of serial packets for the programs that pass PD_JMSend_ture. Each
    ''' program sits between [LEDJMn] markers and holds its zone count, its COM_FQ_Datas packet
    ''' between [JMFQB] markers and each encoded zone between [JMFQk] markers, followed by CR LF.
    ''' Returns "" when no program passed.
    ''' </summary>
    Public Function COM_Save_JMDATA_All() As String '保存所有编组的未时间
        Dim A, B, Tmps As String
        Dim i, AllFindN As Int16
        Dim D As Panel
        Dim QTMP As String
        Dim SendTure As Boolean
        Dim Ret_value() As Control
        Tmps = ""
        Ret_value = MainForm.FPanel1.Controls.Find("NB", True)
        Dim Alls As Int16
        Alls = 0
        For Each C As Control In Ret_value
            If TypeOf C Is Label Then
                D = C.Parent
                A = D.Controls("JMRTF").Text
                ' Alls counts every NB label, including programs that are not sent, and becomes
                ' the three-digit prefix.
                Alls = Alls + 1
                If MainForm.PD_JMSend_ture(A) Then
                    SendTure = True
                    LED_NowJMNuber = Val(C.Text)
                    LED_FQ_NuB = Val(Mid(A, 1, 1))
                    Tmps += "[LEDJM" & LED_NowJMNuber & "]" & LED_FQ_NuB
                    Tmps += "  [JMFQB]" + COM_FQ_Datas(A) + "[JMFQB]   "
                    For i = 0 To LED_FQ_NuB - 1
                        B = Find_Chr_Datas(A, "[FQ00" + (i + 1).ToString + "]")
                        If B <> "" Then
                            AllFindN = B.Length
                            If AllFindN > 10 Then
                                ' COM_ZK_Datas gets the 0-based zone index while the markers use i
                                ' + 1, so zone 0's packet sits between [JMFQ1] markers.
                                QTMP = COM_ZK_Datas(i, B)
                                If QTMP <> "FFFFFF" Then
                                    Tmps += " [JMFQ" & i + 1 & "]" & QTMP & "[JMFQ" & i + 1 & "]"
                                End If
                            End If
                        End If
                    Next
                    Tmps += "[LEDJM" & LED_NowJMNuber & "]" + Chr(13) + Chr(10)
                End If
            End If
        Next
        ' Pads the count to three decimal digits: 7 gives "007" and 42 gives "042"; from 100 on it
        ' is written as is.
        If Alls < 10 Then
            B = "00" & Alls
        ElseIf Alls < 100 Then
            B = "0" & Alls
        Else
            B = Alls
        End If
        Tmps = B + Tmps
        If SendTure = False Then Tmps = ""
        COM_Save_JMDATA_All = Tmps
    End Function

    ''' <summary>
    ''' Builds one listing per program in the layout of COM_Save_JMDATA_All, but every entry uses
    ''' [LEDJM1] markers and the prefix 001, and no program is filtered out; results go into
    ''' Send_All_BZ_ID and Send_All_BZ_Datas at the same index.
    ''' </summary>
    Public Function COM_Send_BZ_ID_Data() As Int16
        Dim A, B, C, DT As String
        Dim FQnub, i As Int16
        Dim QTMP As Boolean
        Dim D4 As Panel
        Dim Ret_value() As Control
        Dim Alls As Int16
        Ret_value = MainForm.FPanel1.Controls.Find("NB", True)
        Alls = 0
        ' Every control named NB takes a slot; for one that is not a Label, DT stays empty and the
        ' ID slot repeats the last LED_NowJMNuber set.
        For Each E As Control In Ret_value
            DT = ""
            If TypeOf E Is Label Then
                D4 = E.Parent
                C = D4.Controls("JMRTF").Text
                QTMP = True
                LED_NowJMNuber = Val(E.Text)
                LED_FQ_NuB = Val(Mid(C, 1, 1))
                DT += "[LEDJM1]" & LED_FQ_NuB
                DT += "  [JMFQB]" + COM_FQ_Datas(C) + "[JMFQB]   "
                For i = 0 To LED_FQ_NuB - 1
                    B = Find_Chr_Datas(C, "[FQ00" + (i + 1).ToString + "]")
                    If B <> "" Then
                        FQnub = B.Length
                        If FQnub > 10 Then
                            A = COM_ZK_Datas(i, B)
                            If A <> "FFFFFF" Then
                                DT += " [JMFQ" & i + 1 & "]" & A & "[JMFQ" & i + 1 & "]"
                            End If
                        End If
                    End If
                Next
                DT += "[LEDJM1]" + Chr(13) + Chr(10)
                DT = "001" + DT '只有001
                If QTMP = False Then DT = ""
            End If
            Send_All_BZ_ID(Alls) = LED_NowJMNuber
            Send_All_BZ_Datas(Alls) = DT
            Alls = Alls + 1
        Next
    End Function

End Module
