''' <summary>
''' Lets the user pick a removable drive and write LED data files to it, optionally with a start
''' time a set number of seconds ahead. On load, USB_JC fills ComboBox1 from GetUinfo, and Timer1
''' repeats that check so the list follows drives being plugged in or removed, while Form2_ini
''' applies the INI texts and one font. Button1 builds a hex time string and passes it to
''' USB_Writer, which clears the drive's _@LCYLED folder and, in JYMS mode, has WriteFiletoUSB write
''' one header-prefixed .lcy file per non-empty hex string. USBPD and the udisknum1/uinfoarray1
''' snapshot in GetUinfo carry state between ticks.
''' </summary>
Public Class USBForm1

    Private Sub USBForm1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Hands input back to MainForm when this dialog closes.
        MainForm.Enabled = True
        MainForm.FPanel1.Focus()

    End Sub
    Public Function Form2_ini() As Short
        Dim newfont As Font
        Dim Fontsize_1 As Short = 9
        ' The font depends only on whether the LanguageFile path contains "Korean"; every other
        ' language gets Arial, and both use size 9.
        If InStr(LanguageFile, "Korean") Then
            newfont = New Font("宋体", Fontsize_1)
        Else
            newfont = New Font("Arial", Fontsize_1)
        End If

        Me.Text = GetINI("Upantext", "Upantext0", LanguageFile)
        GroupBox1.Text = GetINI("Upantext", "Upantext1", LanguageFile) & ":"
        GroupBox1.Font = newfont

        GroupBox2.Text = GetINI("Upantext", "Upantext2", LanguageFile)
        GroupBox2.Font = newfont

        Label2.Text = GetINI("Upantext", "Upantext3", LanguageFile) & ":"
        Label2.Font = newfont

        CheckBox1.Text = GetINI("MENU", "LEDTIMER", LanguageFile)
        CheckBox1.Font = newfont

        GroupBox4.Text = GetINI("Upantext", "Upantext4", LanguageFile)
        GroupBox4.Font = newfont

        Button1.Text = GetINI("Upantext", "Upantext5", LanguageFile)
        Button1.Font = newfont

        Button2.Text = GetINI("Upantext", "Upantext6", LanguageFile)
        Button2.Font = newfont

        Label1.Font = newfont

    End Function
    Private Sub USBForm1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Places the dialog 40 pixels below MainForm's top edge and centres it horizontally over
        ' MainForm.
        Me.Top = MainForm.Top + 40
        Me.Left = MainForm.Left + (MainForm.Width - Me.Width) / 2
        Label1.Text = GetINI("Upantext", "Upantext7", LanguageFile)
        ' Zeroing the previous drive count makes the first USB_JC call rebuild the list whenever
        ' at least one drive is found.
        GetUinfo.udisknum1 = 0
        Call USB_JC()
        Dim udisknumber As Short = InStr(ComboBox1.Text, ":\")
        Timer1.Enabled = True
        CD1.Text = LED_X
        GD1.Text = LED_Y
        YY1.SelectedIndex = 0
        ' Runs after USB_JC, so the captions and fonts are applied even if the drive check has
        ' already changed Label1's text.
        Call Form2_ini()

    End Sub
    Public Function USB_JC() As Short
        ' Getustring fills uinfoarray and returns how many drives it found.
        GetUinfo.udisknum = GetUinfo.Getustring(GetUinfo.uinfoarray)
        Dim uii As Integer
        ' Compares the new list with the snapshot from the last call. Any changed entry sets
        ' udisknum1 to the new count plus 27, which can never equal the count, so the rebuild
        ' below is forced even when the count itself is unchanged.
        For uii = 0 To GetUinfo.udisknum1 - 1
            If GetUinfo.uinfoarray1(uii) <> GetUinfo.uinfoarray(uii) Then
                GetUinfo.udisknum1 = GetUinfo.udisknum + 27
                Exit For
            End If
        Next uii
        ' Rebuilds the combo box and the uinfoarray1 snapshot only when the list changed, so an
        ' unchanged list keeps the user's selection across timer ticks.
        If GetUinfo.udisknum1 <> GetUinfo.udisknum Then
            ComboBox1.Items.Clear()
            GetUinfo.udisknum1 = GetUinfo.udisknum
            For uii = 0 To GetUinfo.udisknum - 1
                ComboBox1.Items.Add(GetUinfo.uinfoarray(uii))
                GetUinfo.uinfoarray1(uii) = GetUinfo.uinfoarray(uii)
            Next uii
            If GetUinfo.udisknum <> 0 Then
                ComboBox1.SelectedIndex = 0
            End If

        End If
        ' With no drive selected, a placeholder item is added and selected, so on the next tick
        ' SelectedIndex is 0 and only the else branch runs. The placeholder has no ":\", so
        ' nothing more happens until a drive appears.
        If ComboBox1.SelectedIndex = -1 Then
            ComboBox1.Items.Clear()
            ComboBox1.Items.Add(GetINI("Upantext", "Upantext8", LanguageFile) & "!!!")

            Label1.Text = GetINI("Upantext", "Upantext9", LanguageFile) & "," & GetINI("Upantext", "Upantext8", LanguageFile) & "????"
            Label1.ForeColor = Color.Red
            ComboBox1.SelectedIndex = 0
            ' Clearing USBPD lets the green ready message show again once a drive comes back.
            USBPD = False
        Else
            Dim udisknumber As Short = InStr(ComboBox1.Text, ":\")
            If udisknumber <> 0 Then
                ' USBPD makes the ready message appear once per detection, not on every tick.
                If USBPD = False Then
                    Label1.Text = GetINI("Upantext", "Upantext7", LanguageFile)
                    Label1.ForeColor = Color.GreenYellow
                    USBPD = True
                End If
            End If


        End If
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Call USB_JC()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Close()

    End Sub
    ''' <summary>
    ''' True while the ready message for a detected drive is on Label1, and false after no drive was
    ''' found.
    ''' </summary>
    Dim USBPD As Boolean = False
    ''' <summary>
    ''' Shared, so it uses no form state. WriteFiletoUSB checks its result and stops at the first
    ''' file that fails.
    ''' </summary>
    Public Shared Function WriteFile(ByVal pReadByte() As Byte, ByVal fileName As String) As Boolean
        ' FileMode.Create overwrites an existing file. A failed write returns False after the
        ' stream is closed, and the stream is closed even when its flush fails.
        Dim Fs As New IO.FileStream(fileName, IO.FileMode.Create)
        Try
            Fs.Write(pReadByte, 0, pReadByte.Length)
        Catch
            Return False
        Finally
            If Not Fs Is Nothing Then
                Try
                    Fs.Flush()
                Finally
                    Fs.Close()
                End Try
            End If
        End Try
        Return True
    End Function

    ''' <summary>
    ''' FileName is the _@LCYLED folder path ending in a backslash. Each file is four header bytes
    ''' followed by the bytes of a hex string. An empty string deletes any old file of that name
    ''' instead of writing one. A False result stops at the first failed write, and files that come
    ''' later are left as they were.
    ''' </summary>
    Public Function WriteFiletoUSB(ByVal FileName As String, ByVal SYS_Str As String) As Boolean
        Dim strlenth As Long
        Dim sa As String
        Dim Filenamestr As String

        Filenamestr = FileName & "_@L000.lcy"

        If SYS_Str <> "" Then

            sa = SYS_Str
            ' The buffer holds four header bytes plus one byte per pair of hex digits, so the
            ' string is expected to have an even length.
            Dim Fbuffer((sa.Length \ 2) - 1 + 4) As Byte
            'send to fpga data
            Fbuffer(1) = Second(Now)
            ' The header comes from the current second. At second 10 this gives zif = 10*147+123 =
            ' 1593, so the bytes are 57, 10, 6 and 81. Second(Now) is read again for each file, so
            ' headers can differ between files.
            Dim zif As Short = (Fbuffer(1) * &H93) + &H7B
            Fbuffer(0) = zif Mod 256
            Fbuffer(2) = zif \ 256
            Fbuffer(3) = Fbuffer(1) + (&H47)
            ' Each hex pair fills one byte after the header: "1A2B" puts 0x1A at index 4 and 0x2B
            ' at index 5.
            For strlenth = 1 To Len(sa) Step 2
                Fbuffer((strlenth - 1) / 2 + 4) = Val("&H" & Mid(sa, strlenth, 2))
            Next strlenth
            If Not WriteFile(Fbuffer, Filenamestr) Then Return False

        Else
            If System.IO.File.Exists(Filenamestr) = True Then
                System.IO.File.Delete(Filenamestr)
            End If
        End If

        ' JYMS mode writes a single _@LALL file. Every other mode writes _@LDPL and _@LZKD
        ' instead.
        If Softwold_Type = "JYMS" Then
            sa = Seng_ALLDATAS
            Filenamestr = FileName & "_@LALL.lcy"
            'send to fpga data
            If sa <> "" Then
                Dim Fbuffer((sa.Length \ 2) - 1 + 4) As Byte
                'send to fpga data
                Fbuffer(1) = Second(Now)
                ' This file uses its own multiplier and offset: at second 10, zif = 10*113+127 =
                ' 1257, so bytes 0 and 2 are 233 and 4.
                Dim zif As Short = (Fbuffer(1) * &H71) + &H7F
                Fbuffer(0) = zif Mod 256
                Fbuffer(2) = zif \ 256
                Fbuffer(3) = Fbuffer(1) + (&H47)
                For strlenth = 1 To Len(sa) Step 2
                    Fbuffer((strlenth - 1) / 2 + 4) = Val("&H" & Mid(sa, strlenth, 2))
                Next strlenth
                If Not WriteFile(Fbuffer, Filenamestr) Then Return False
            Else
                If System.IO.File.Exists(Filenamestr) = True Then
                    System.IO.File.Delete(Filenamestr)
                End If
            End If
        Else
            sa = Seng_FQlbDATA
            Filenamestr = FileName & "_@LDPL.lcy"
            'send to fpga data
            If sa <> "" Then
                Dim Fbuffer((sa.Length \ 2) - 1 + 4) As Byte
                'send to fpga data
                Fbuffer(1) = Second(Now)
                Dim zif As Short = (Fbuffer(1) * &H93) + &H7B
                Fbuffer(0) = zif Mod 256
                Fbuffer(2) = zif \ 256
                Fbuffer(3) = Fbuffer(1) + (&H47)
                For strlenth = 1 To Len(sa) Step 2
                    Fbuffer((strlenth - 1) / 2 + 4) = Val("&H" & Mid(sa, strlenth, 2))
                Next strlenth
                If Not WriteFile(Fbuffer, Filenamestr) Then Return False
            Else
                If System.IO.File.Exists(Filenamestr) = True Then
                    System.IO.File.Delete(Filenamestr)
                End If
            End If
            sa = Seng_FQTtxtDATA  '取出表头信息

            Filenamestr = FileName & "_@LZKD.lcy"
            'send to fpga data
            If sa <> "" Then
                Dim Fbuffer((sa.Length \ 2) - 1 + 4) As Byte
                'send to fpga data
                Fbuffer(1) = Second(Now)
                ' Byte 3 here adds 0x29 instead of 0x47. At second 10 the header is 12, 10, 9, 51.
                Dim zif As Short = (Fbuffer(1) * &HD9) + &H92
                Fbuffer(0) = zif Mod 256
                Fbuffer(2) = zif \ 256
                Fbuffer(3) = Fbuffer(1) + (&H29)
                For strlenth = 1 To Len(sa) Step 2
                    Fbuffer((strlenth - 1) / 2 + 4) = Val("&H" & Mid(sa, strlenth, 2))
                Next strlenth
                If Not WriteFile(Fbuffer, Filenamestr) Then Return False
            Else
                If System.IO.File.Exists(Filenamestr) = True Then
                    System.IO.File.Delete(Filenamestr)
                End If
            End If
        End If
        Return True
    End Function
    Public Function USB_Writer(ByVal Path As String, ByVal Timers As String) As Short
        Dim senddata_b As Boolean
        USB_Writer = -1
        ' Any runtime error below, such as a failed folder delete or create, jumps to local_Err
        ' and shows the failure text on Label1.
        On Error GoTo local_Err
        senddata_b = True
        If senddata_b Then
            If System.IO.Directory.Exists(Path & "_@LCYLED") Then
                ' The whole folder is deleted with all its contents, so files left from an earlier
                ' write cannot remain next to the new ones.
                Call System.IO.Directory.Delete(Path & "_@LCYLED", True)
            End If
            ' Waits briefly and pumps messages before the folder is recreated.
            System.Threading.Thread.Sleep(200)
            My.Application.DoEvents()
            If Softwold_Type = "JYMS" Then   '简易模式直接读出表头信息
                senddata_b = U_Save_JMDATA_BZ_All()
                If senddata_b Then

                    Call System.IO.Directory.CreateDirectory(Path & "_@LCYLED")
                    ' A False result is sent to the same failure text as a runtime error.
                    If Not WriteFiletoUSB(Path & "_@LCYLED\", Timers) Then GoTo local_Err
                    Label1.Text = GetINI("Upantext", "Upantext10", LanguageFile) ' "LED信息写入成功"
                    Label1.ForeColor = Color.GreenYellow
                Else
                    Label1.Text = GetINI("COMtext", "COM_Text14", LanguageFile)
                    Label1.ForeColor = Color.Red
                End If
            Else
                ' In modes other than JYMS, the drive path and time string go to
                ' U_Save_JMDATA_ID_All, and this method calls neither CreateDirectory nor
                ' WriteFiletoUSB.
                senddata_b = U_Save_JMDATA_ID_All(Path, Timers)
                If senddata_b Then
                    Label1.Text = GetINI("Upantext", "Upantext10", LanguageFile) '"LED信息写入成功"
                    Label1.ForeColor = Color.GreenYellow
                Else
                    Label1.Text = GetINI("COMtext", "COM_Text14", LanguageFile)
                    Label1.ForeColor = Color.Red
                End If

            End If

        End If
        ' Stops the success paths from falling through into the error label.
        Exit Function
local_Err:
        ' This failure text is fixed in the code, not read from the INI file like the other
        ' messages.
        Label1.Text = "U盘读写失败！！！"

        Label1.ForeColor = Color.Red
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Path As String
        Dim Timers As String
        Dim Timer_Int As Integer = 0
        ' The form stays disabled until the write returns, so a second click cannot start another
        ' write.
        Me.Enabled = False
        Dim udisknumber As Short = InStr(ComboBox1.Text, ":\")
        If udisknumber <> 0 Then
            ' Keeps the drive root: for "E:\ ..." InStr returns 2 and Mid takes three characters,
            ' giving "E:\".
            Path = Mid(ComboBox1.Text, 1, udisknumber + 1)
            If CheckBox1.Checked Then
                ' Seconds since midnight plus the lead time. At 23:59:55 with a lead of 10,
                ' Timer_Int is 86405, which gives second 5, minute 0 and hour 0 once the hour is
                ' taken mod 24, and the date fields come from Today.AddSeconds(Timer_Int), the
                ' next day.
                Timer_Int = Hour(Now) * 3600 + Minute(Now) * 60 + Second(Now)

                ' Caps the lead time at 255 seconds by writing the capped value back into the
                ' control.
                If (NumericUpDown1.Value) > 255 Then NumericUpDown1.Value = 255
                Timer_Int += NumericUpDown1.Value
                Timers = ""
                Dim c1c As String = Timer_Int Mod 60
                ' Every field is padded to exactly two hex digits, because WriteFiletoUSB turns
                ' the string into bytes two characters at a time. Second 5 becomes "05" and hour
                ' 23 becomes "17".
                If Val(c1c) < 16 Then
                    c1c = "0" & Hex(Val(c1c))
                Else
                    c1c = Hex(Val(c1c))
                End If
                Timers = Timers & c1c
                c1c = (Timer_Int \ 60) Mod 60
                If Val(c1c) < 16 Then
                    c1c = "0" & Hex(Val(c1c))
                Else
                    c1c = Hex(Val(c1c))
                End If
                Timers = Timers & c1c
                c1c = (Timer_Int \ 3600) Mod 24
                If Val(c1c) < 16 Then
                    c1c = "0" & Hex(Val(c1c))
                Else
                    c1c = Hex(Val(c1c))
                End If
                Timers = Timers & c1c
                ' Day, month, weekday and year are taken from the date after the lead time is
                ' added, so they match the rolled-over hour.
                c1c = CStr(DateAndTime.Day(Today.AddSeconds(Timer_Int)))
                If Val(c1c) < 16 Then
                    c1c = "0" & Hex(Val(c1c))
                Else
                    c1c = Hex(Val(c1c))
                End If
                Timers = Timers & c1c
                c1c = CStr(Month(Today.AddSeconds(Timer_Int)))
                If Val(c1c) < 16 Then
                    c1c = "0" & Hex(Val(c1c))
                Else
                    c1c = Hex(Val(c1c))
                End If
                Timers = Timers & c1c

                ' Weekday counts from Sunday = 1 through Saturday = 7.
                c1c = CStr(Weekday(Today.AddSeconds(Timer_Int), FirstDayOfWeek.Sunday))  ' 表示一周的第几天
                If Val(c1c) < 16 Then
                    c1c = "0" & Hex(Val(c1c))
                Else
                    c1c = Hex(Val(c1c))
                End If
                Timers = Timers & c1c

                c1c = CStr(Year(Today.AddSeconds(Timer_Int)))
                c1c = Strings.Right(c1c, 2) ' 表示年份的后两位
                If Val(c1c) < 16 Then
                    c1c = "0" & Hex(Val(c1c))
                Else
                    c1c = Hex(Val(c1c))
                End If
                Timers = Timers & c1c

            Else
                ' With no timer, an empty string makes WriteFiletoUSB skip the _@L000 file.
                Timers = ""
            End If

            Call USB_Writer(Path, Timers)
        End If
        Me.Enabled = True
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' GroupBox3 can be used only while the timer check box is ticked.
        If CheckBox1.Checked = True Then
            GroupBox3.Enabled = True
        Else
            GroupBox3.Enabled = False

        End If

    End Sub
End Class
