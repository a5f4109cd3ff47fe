' Stand-in for an LED board on the far end of the serial cable (no board exists here). It reads
' the program's frames on standard input, answers on standard output (socat joins both to a pty,
' see ledboard.sh) and logs what it decoded. Its protocol is worked out from the program's own
' frame code: SendDataModule.COM_Send_Datas, Hex_Data_ZY and JYda, and the replies that ONMLoadA
' and ONMLoadB parse.
'   LedBoard.exe --width 64 --height 16 --addresses 1,2 --log board.log [--version 1.5]
Imports System.IO
Imports System.Text

''' <summary>
''' Reads bytes delimited by 80 into frames, unescapes and checks each, and writes what it decoded
''' to the log; it keeps no programs and draws nothing. It gives no answer to an address that is not
''' served, status 01 for a bad checksum or length, and 03 for an unknown command. Only the probe
''' returns data: the version parts as two bytes ("1.5" gives 01 05), then the width and height.
''' Every other known command gets status CC, so only replies and the log can be checked, not what a
''' board would show.
''' </summary>
Module LedBoard
    Private Width As Integer = 64
    Private Height As Integer = 16
    Private Version As String = "1.5"
    Private ReadOnly Served As New List(Of Integer)
    Private Log As TextWriter = TextWriter.Null
    Private Output As Stream

    Sub Main(ByVal Args As String())
        For i As Integer = 0 To Args.Length - 2 Step 2
            Select Case Args(i)
                Case "--width" : Width = CInt(Args(i + 1))
                Case "--height" : Height = CInt(Args(i + 1))
                Case "--version" : Version = Args(i + 1)
                Case "--addresses"
                    For Each A As String In Args(i + 1).Split(","c)
                        Served.Add(CInt(A))
                    Next
                Case "--log" : Log = New StreamWriter(Args(i + 1), True, Encoding.UTF8) With {.AutoFlush = True}
            End Select
        Next
        Log.WriteLine("board " & Width & "x" & Height & " serving " & String.Join(",", Served))
        Output = Console.OpenStandardOutput()
        Dim Input As Stream = Console.OpenStandardInput()
        Dim Frame As List(Of Byte) = Nothing
        Do
            Dim B As Integer = Input.ReadByte()
            If B < 0 Then Exit Do
            If B = &H80 Then
                If Frame Is Nothing OrElse Frame.Count = 0 Then
                    Frame = New List(Of Byte)
                Else
                    Handle(Frame.ToArray())
                    Frame = Nothing
                End If
            ElseIf Frame IsNot Nothing Then
                Frame.Add(CByte(B))
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Low byte of the sum, with 80 (the frame mark) sent as 7F.
    ''' </summary>
    Function Checksum(ByVal Data As IEnumerable(Of Byte)) As Byte
        Dim Sum As Integer = 0
        For Each B As Byte In Data
            Sum += B
        Next
        Sum = Sum And &HFF
        If Sum = &H80 Then Sum = &H7F
        Return CByte(Sum)
    End Function

    ''' <summary>
    ''' Escaped body, then its checksum. 7F01 stands for 80 and 7F00 for 7F.
    ''' </summary>
    Sub Handle(ByVal Frame As Byte())
        Dim Escaped As Byte() = Frame.Take(Frame.Length - 1).ToArray()
        Dim Good As Boolean = Checksum(Escaped) = Frame(Frame.Length - 1)
        Dim Body As New List(Of Byte)
        For i As Integer = 0 To Escaped.Length - 1
            If Escaped(i) = &H7F AndAlso i + 1 < Escaped.Length Then
                Body.Add(If(Escaped(i + 1) = 1, CByte(&H80), CByte(&H7F)))
                i += 1
            Else
                Body.Add(Escaped(i))
            End If
        Next
        If Body.Count < 12 OrElse Body(0) <> &H4C OrElse Body(1) <> &H43 OrElse Body(2) <> &H59 Then
            Log.WriteLine("not a frame: " & Hex(Frame))
            Return
        End If
        Dim Address As Integer = Body(5) * 256 + Body(6)
        Dim Length As Integer = Body(8) * 256 + Body(9)
        Dim Data As Byte() = Body.Skip(12).ToArray()
        If Not Served.Contains(Address) Then
            Log.WriteLine("address " & Address & ": not served, no answer")
            Return
        End If
        If Not Good OrElse Data.Length <> Length OrElse Data.Length = 0 Then
            Log.WriteLine("address " & Address & ": checksum error")
            Reply(&H1)
            Return
        End If
        Dim Text As String = Decode(Data)
        Log.WriteLine("address " & Address & ": " & If(Text, "unknown command " & Hex(Data.Take(1))))
        If Text Is Nothing Then
            Reply(&H3)
        ElseIf Data(0) = &HF Then
            Dim V As String() = Version.Split("."c)
            Dim Answer As Byte() = {&H4C, &H43, &H59, &HCC, CByte(Address \ 256), CByte(Address Mod 256), &HF, 0,
                                    CByte(V(0)), CByte(V(1)), 0, CByte(Width \ 256), CByte(Width Mod 256), CByte(Height), 0, 0, 0, 0, 0, 0}
            Answer(19) = Checksum(Answer.Take(19))
            Send(Answer)
        Else
            Reply(&HCC)
        End If
    End Sub

    Sub Reply(ByVal Status As Byte)
        Dim Answer As Byte() = {&H4C, &H43, &H59, Status, 0}
        Answer(4) = Checksum(Answer.Take(4))
        Send(Answer)
    End Sub

    Sub Send(ByVal Answer As Byte())
        Output.Write(Answer, 0, Answer.Length)
        Output.Flush()
    End Sub

    Function Hex(ByVal Data As IEnumerable(Of Byte)) As String
        Return String.Join(" ", Data.Select(Function(B) B.ToString("X2")))
    End Function

    ''' <summary>
    ''' What a command carries, as text for the log; Nothing for a command the board does not know.
    ''' </summary>
    Function Decode(ByVal D As Byte()) As String
        Select Case D(0)
            Case &HF
                Return "probe"
            Case &HD
                Return "clear programs"
            Case &H1
                Dim S As New StringBuilder("program " & D(2) & " table, " & D(4) & " areas:")
                For a As Integer = 0 To D(4) - 1
                    Dim P As Integer = 5 + a * 6
                    S.Append(" x=" & (D(P) * 256 + D(P + 1)) & " y=" & D(P + 2) & " w=" & (D(P + 3) * 256 + D(P + 4)) & " h=" & D(P + 5))
                Next
                Return S.ToString()
            Case &H2
                Dim Chars As New StringBuilder, Attrs As New List(Of String)
                For P As Integer = 20 To D.Length - 3 Step 3
                    If D(P) = &HFF Then Exit For
                    Attrs.Add(D(P).ToString("X2"))
                    If D(P + 1) = 0 Then
                        Chars.Append(ChrW(D(P + 2)))
                    ElseIf D(P + 1) = &H80 Then
                        Chars.Append("&" & D(P + 2).ToString("000") & "&")
                    Else
                        Chars.Append("<" & D(P + 1).ToString("X2") & D(P + 2).ToString("X2") & ">")
                    End If
                Next
                Return "program " & D(2) & " area " & D(3) & " text: action=" & D(6) & " speed=" & D(7) & " stay=" & D(8) & " frame=" & D(9) &
                    " align=" & (D(12) And 3) & " lines=" & D(11) & " attributes=" & String.Join(",", Attrs) & " text=""" & Chars.ToString() & """"
            Case &H4
                Return "program " & D(2) & " area " & D(3) & " time: stay=" & D(6) & " fonts=" & D(7) & "," & D(8) & " colour=" & D(9) & " format=" & D(14) & "," & D(15)
            Case &H5
                Return "program " & D(2) & " area " & D(3) & If(D(5) = 3, " date", " temperature") & ": stay=" & D(6) & " " & Hex(D.Skip(7).Take(D.Length - 10))
            Case &H10
                If D.Length < 12 Then Return "clock frame too short"
                Return "clock set to " & (2000 + D(11)) & "-" & D(9).ToString("00") & "-" & D(8).ToString("00") & " " &
                    D(7).ToString("00") & ":" & D(6).ToString("00") & ":" & D(5).ToString("00") & " weekday " & D(10)
        End Select
        Return Nothing
    End Function
End Module
