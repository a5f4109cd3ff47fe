Module Module1
    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' wp is typed Boolean so True marshals as a nonzero wParam; for EM_FORMATRANGE a nonzero
    ''' wParam makes the control draw the text rather than only measure it.
    ''' </summary>
    Private Declare Function SendMessageA Lib "USER32" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wp As Boolean, ByVal lp As IntPtr) As Integer
    Public Send_All_BZ_Datas As String()
    Public Send_All_BZ_ID As String()
    Public Send_CG_Ci As Short = 0
    Public Send_All_ID As Short = 0
    Public Send_All_ID_Ture As Boolean = False
    Public mRecvByte() As Byte
    Public Media_Type As String = "U16"
    Public BanBengV As String = " V0.137(200918) DEMO"
    ''' <summary>
    ''' JM_Save compares this with "JYMS" to save the program to NEW_DataFile; any other value, such
    ''' as this default, makes it update the database row instead.
    ''' </summary>
    Public Softwold_Type As String = "FZMS"
    Public WZXX_ZCB_Ture As String = ""
    ''' <summary>
    ''' Filled by SysText_ini with 21 localized names read from keys Acton1 to Acton21; ADD_Char
    ''' indexes it by its DZ argument, so indexes 0 to 20 are valid once SysText_ini has run.
    ''' </summary>
    Public ActonChr As String()
    ''' <summary>
    ''' Set when the program text has changed; MDB_Chang writes nothing while it is False, and
    ''' JM_Save clears it after saving.
    ''' </summary>
    Public JM_Chang_Ture As Boolean = False
    ''' <summary>
    ''' LEDID of the row that JM_Save updates when it saves to the database.
    ''' </summary>
    Public NEW_ID_char As String = ""
    Public TDTata_Type As Short = 0
    ''' <summary>
    ''' LED_Find_Com zeroes this before probing and takes any nonzero value seen while polling as an
    ''' answer from the port it just wrote to.
    ''' </summary>
    Public LED_COM_Ture_Ci As Short = 0
    Public strDataS As String = ""
    Public Hexsj As String = ""
    ''' <summary>
    ''' Page and frame counter: JM_Pli_Data and JM_Pli_FlashData add one per call and Pli_Data_Left
    ''' one per strip, while RTF_YL_Data, Gif_data and Gif_BGdata set it to 0 first, so after them
    ''' it holds the number of pages or frames encoded.
    ''' </summary>
    Public PingShu As Short = 0
    Public SWF_PingShu As Short = 0
    Public Frame_PingShu As Short = 0
    Public SWF_XZ As Short = 0
    Public SWF_PliData As String = ""
    Public SWF_Patha As String = ""
    Public FontNew As System.Drawing.Font
    Public WDini_Ture As Boolean = False
    ''' <summary>
    ''' Save_Find_Chr_Datas starts every edit from a copy of this control's text, so the tagged
    ''' values it replaces are looked up here.
    ''' </summary>
    Public LED_NEW_RTF_JM As New RichTextBox
    Public NOW_Pli As New PictureBox
    Public Colorim(10) As System.Drawing.Image
    Public Fomr_Chr As String = ""
    Public LED_X As Short = 64
    ''' <summary>
    ''' Gif_BGdata compares its requested height with LED_Y to decide between encoding frames at
    ''' their own size and scaling them onto a canvas.
    ''' </summary>
    Public LED_Y As Short = 16
    Public LED_FQ_Now_NuB As Short = 1
    ''' <summary>
    ''' Number of display areas; ADD_Save_Data writes this many entries of LED_FQ_Size and
    ''' LED_FQ_WZ, which hold six each (indexes 0 to 5), so values above 6 run past their ends.
    ''' </summary>
    Public LED_FQ_NuB As Short = 1
    Public LED_FQ_Type As Short = 1
    Public LED_FQ_Ture As Boolean = False
    Public LED_FQ_Size(5) As System.Drawing.Size
    Public LED_FQ_WZ(5) As System.Drawing.Point
    Public LanguageFile As String
    Public SySpath As String = Application.StartupPath & "\System.ini"
    Public ConnectionString As String = "Data Source=.;Initial Catalog=;"
    Public NEW_DatabasePath As String = Application.StartupPath & "\WorkData\MsDataA.mdb;"
    ''' <summary>
    ''' NEW_DatabasePath already ends with a semicolon, which is what separates Data Source from
    ''' Persist Security Info here; FillListBox and the MDB_ helpers rebuild the string the same way
    ''' before each connection, so a changed path takes effect there.
    ''' </summary>
    Public NEW_ConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & NEW_DatabasePath & "Persist Security Info=False"
    Public NEW_DataFile As String = My.Application.Info.DirectoryPath & "\WorkData\DataA.MLED"
    Private Const WM_USER = &H400

    ''' <summary>
    ''' WM_USER + 57 gives &amp;H439, the EM_FORMATRANGE message number that PrintRTF1 and
    ''' PrintRTF1_New send to the RichTextBox.
    ''' </summary>
    Private Const EM_FORMATRANGE = (WM_USER + 57)

    Private Structure RECT
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure

    Private Structure CHARRANGE
        Dim cpMin As Integer 'First character of range (0 for start of doc)
        Dim cpMax As Integer 'Last character of range (-1 for end of doc)
    End Structure

    ''' <summary>
    ''' Mirrors the Win32 FORMATRANGE layout field for field; StructureToPtr copies it in
    ''' declaration order, so the fields of this structure and of RECT and CHARRANGE must not be
    ''' reordered.
    ''' </summary>
    Private Structure FORMATRANGE
        Dim hdc As IntPtr 'Actual DC to draw on
        Dim hdcTarget As IntPtr 'Target DC for determining text formatting
        Dim rc As RECT 'Region of the DC to draw to (in twips)
        Dim rcPage As rect 'Region of the whole DC (page size) (in twips)
        Dim chrg As CHARRANGE 'Range of text to draw (see earlier declaration)
    End Structure

    ''' <summary>
    ''' Takes section, key and file but hands them to IniFile.INIRead as file, section, key; callers
    ''' must keep this argument order.
    ''' </summary>
    Public Function GetINI(ByVal Section As String, ByVal AppName As String _
   , ByVal FileName As String) As String
        Return New IniFile().INIRead(FileName, Section, AppName)
    End Function

    ''' <summary>
    ''' The value to store travels in lpDefault and is passed to INIWrite after file, section and
    ''' key.
    ''' </summary>
    Public Function WriteINI(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As Long
        Call New IniFile().INIWrite(FileName, Section, AppName, lpDefault)
    End Function

    ''' <summary>
    ''' Builds the area-layout header: the area count, the area type as at least two digits, a
    ''' literal 1 and two spaces, then four tagged fields per area. With LED_FQ_NuB = 1, LED_FQ_Type
    ''' = 3 and one 64x16 area at (0,0) it gives "1031  [FQSX1]64[FQSX1]  [FQSY1]16[FQSY1]
    ''' [FQLX1]0[FQLX1]  [FQLY1]0[FQLY1]  ". Find_Chr_Datas reads each value back by its tag.
    ''' </summary>
    Public Function ADD_Save_Data() As String
        ADD_Save_Data = LED_FQ_NuB
        ' Types below 10 get a leading zero so the type takes two characters; from 100 up it takes
        ' three.
        If LED_FQ_Type < 10 Then
            ADD_Save_Data = ADD_Save_Data & "0" & LED_FQ_Type
        Else
            ADD_Save_Data = ADD_Save_Data & LED_FQ_Type
        End If
        ADD_Save_Data = ADD_Save_Data & "1"
        ADD_Save_Data = ADD_Save_Data & "  "
        ' Tags are numbered from 1 while the arrays are read from index 0; each value sits between
        ' two copies of its tag, the form Find_Chr_Datas and Save_Find_Chr_Datas expect.
        For i As Int16 = 0 To LED_FQ_NuB - 1
            ADD_Save_Data = ADD_Save_Data & "[FQSX" & i + 1 & "]" & LED_FQ_Size(i).Width & "[FQSX" & i + 1 & "]" & "  "
            ADD_Save_Data = ADD_Save_Data & "[FQSY" & i + 1 & "]" & LED_FQ_Size(i).Height & "[FQSY" & i + 1 & "]" & "  "
            ADD_Save_Data = ADD_Save_Data & "[FQLX" & i + 1 & "]" & LED_FQ_WZ(i).X & "[FQLX" & i + 1 & "]" & "  "
            ADD_Save_Data = ADD_Save_Data & "[FQLY" & i + 1 & "]" & LED_FQ_WZ(i).Y & "[FQLY" & i + 1 & "]" & "  "
        Next
    End Function

    ''' <summary>
    ''' Returns the text between the first and the last occurrence of ZDchr. For "[FQSX1]64[FQSX1]"
    ''' and "[FQSX1]" the hits are at 1 and 10 and the tag is 7 long, so Mid takes 10 - 1 - 7 = 2
    ''' characters from position 8, giving "64". With three or more occurrences the result spans
    ''' from the first to the last and contains the inner ones.
    ''' </summary>
    Public Function Find_Chr_Datas(ByVal MBChr As String, ByVal ZDchr As String) As String
        Dim i As Int32, j As Int32
        Dim k As Int16
        Find_Chr_Datas = ""
        i = InStr(MBChr, ZDchr)
        j = InStrRev(MBChr, ZDchr)
        ' Fewer than two occurrences leave i equal to j or zero, and the function returns an empty
        ' string.
        If (i <> 0) And (j <> 0) And (i <> j) Then
            k = ZDchr.Length
            Find_Chr_Datas = Mid(MBChr, (i + k), (j - i - k))
        End If
    End Function

    ''' <summary>
    ''' Replaces a tagged value in a copy of LED_NEW_RTF_JM's text, edited through MainForm.JMRTF1,
    ''' and returns the edited text; LED_NEW_RTF_JM itself is not changed. TH_New chooses whether
    ''' the markers go too: for "[A]5[A]  " and "[A]" (i = 1, j = 5, k = 3), True selects 8
    ''' characters from offset 0, both markers, the value and one following space, while False
    ''' selects 1 character from offset 3, only the "5".
    ''' </summary>
    Public Function Save_Find_Chr_Datas(ByVal ZDchr As String, ByVal SaveChr As String, ByVal TH_New As Boolean) As String
        Dim i As Int32, j As Int32
        Dim k As Int16
        ' JMRTF1 is overwritten on every call, whether or not the marker is found.
        MainForm.JMRTF1.Text = LED_NEW_RTF_JM.Text
        Save_Find_Chr_Datas = MainForm.JMRTF1.Text
        i = InStr(MainForm.JMRTF1.Text, ZDchr)
        j = InStrRev(MainForm.JMRTF1.Text, ZDchr)
        If (i <> 0) And (j <> 0) And (i <> j) Then
            k = ZDchr.Length
            If TH_New Then
                ' InStr positions are 1-based and SelectionStart is 0-based, hence the minus one.
                MainForm.JMRTF1.SelectionStart = i - 1
                MainForm.JMRTF1.SelectionLength = j - i + k + 1
            Else
                MainForm.JMRTF1.SelectionStart = i + k - 1
                MainForm.JMRTF1.SelectionLength = j - i - k
            End If
            MainForm.JMRTF1.SelectedText = SaveChr
            Save_Find_Chr_Datas = MainForm.JMRTF1.Text
        Else
            ' Missing marker: with TH_New the new text is appended to the end, otherwise the text
            ' comes back unchanged.
            If TH_New = True Then
                Save_Find_Chr_Datas = Save_Find_Chr_Datas & SaveChr
            End If
        End If
    End Function

    ''' <summary>
    ''' Draws the whole text of RTB onto a new bitmap the size of the control, on the control's back
    ''' colour, by sending EM_FORMATRANGE with a GDI+ device context. The message takes its
    ''' rectangles in twips, 1440 per inch, so pixel sizes are scaled by the bitmap's DPI: 68 pixels
    ''' at 96 DPI give 68 * 1440 \ 96 = 1020 twips. Text that does not fit the rectangle is not
    ''' drawn.
    ''' </summary>
    Public Function PrintRTF1(ByVal RTB As RichTextBox) As Bitmap
        Dim bm As New Bitmap(RTB.Width, RTB.Height)
        ' libgdiplus gives a new bitmap no resolution, and the twips below divide by it.
        If bm.HorizontalResolution = 0 Then bm.SetResolution(96, 96)
        Dim graph1 As Graphics = Graphics.FromImage(bm)
        graph1.Clear(RTB.BackColor)
        Dim rtParam As New FORMATRANGE 'create structure to pass   
        rtParam.chrg.cpMin = 0 'set startpoint for printed text   
        rtParam.chrg.cpMax = RTB.TextLength 'set endpoint for printed   
        rtParam.hdc = graph1.GetHdc 'set HDC   
        ' Using the same HDC for measuring and drawing lays the text out for the bitmap itself.
        rtParam.hdcTarget = rtParam.hdc 'set target device HDC

        With rtParam.rc 'set printing area
            .Left = 0
            .Top = 0
            .Right = bm.Width * 1440 \ CInt(bm.HorizontalResolution)

            .Bottom = bm.Height * 1440 \ CInt(bm.VerticalResolution)
        End With
        ' The page equals the drawing area, so the whole bitmap is one page.
        rtParam.rcPage = rtParam.rc
        Dim lParam As IntPtr
        ' The message takes a pointer, so the structure is copied into unmanaged memory; False
        ' because the block is fresh and holds nothing to release.
        lParam = System.Runtime.InteropServices.Marshal.AllocCoTaskMem(System.Runtime.InteropServices.Marshal.SizeOf(rtParam))
        System.Runtime.InteropServices.Marshal.StructureToPtr(rtParam, lParam, False)
        ' SendMessage is synchronous, so the memory can be freed as soon as it returns.
        Dim res As Integer = SendMessageA(RTB.Handle, EM_FORMATRANGE, True, lParam)
        'free allocated memory   
        System.Runtime.InteropServices.Marshal.FreeCoTaskMem(lParam)

        ' The HDC must be handed back before the Graphics is disposed; GDI+ drawing through graph1
        ' is blocked while it is held.
        graph1.ReleaseHdc(rtParam.hdc)
        graph1.Dispose()
        PrintRTF1 = bm
    End Function

    ''' <summary>
    ''' Same rendering as PrintRTF1, but the bitmap is X by Y pixels rather than the control's size
    ''' and the background is always black.
    ''' </summary>
    Public Function PrintRTF1_New(ByVal RTB As RichTextBox, ByVal X As Int16, ByVal Y As Int16) As Bitmap
        Dim bm As New Bitmap(X, Y)
        If bm.HorizontalResolution = 0 Then bm.SetResolution(96, 96)
        Dim graph1 As Graphics = Graphics.FromImage(bm)
        graph1.Clear(System.Drawing.Color.Black)
        Dim rtParam As New FORMATRANGE 'create structure to pass   
        rtParam.chrg.cpMin = 0 'set startpoint for printed text   
        rtParam.chrg.cpMax = RTB.TextLength 'set endpoint for printed   
        rtParam.hdc = graph1.GetHdc 'set HDC   
        rtParam.hdcTarget = rtParam.hdc 'set target device HDC

        With rtParam.rc 'set printing area
            .Left = 0
            .Top = 0
            .Right = bm.Width * 1440 \ CInt(bm.HorizontalResolution)

            .Bottom = bm.Height * 1440 \ CInt(bm.VerticalResolution)
        End With
        rtParam.rcPage = rtParam.rc
        Dim lParam As IntPtr
        lParam = System.Runtime.InteropServices.Marshal.AllocCoTaskMem(System.Runtime.InteropServices.Marshal.SizeOf(rtParam))
        System.Runtime.InteropServices.Marshal.StructureToPtr(rtParam, lParam, False)
        Dim res As Integer = SendMessageA(RTB.Handle, EM_FORMATRANGE, True, lParam)
        'free allocated memory   
        System.Runtime.InteropServices.Marshal.FreeCoTaskMem(lParam)

        graph1.ReleaseHdc(rtParam.hdc)
        graph1.Dispose()
        PrintRTF1_New = bm
    End Function

    ''' <summary>
    ''' Width and height in pixels of each wrapped line, written by RTF_ZDHH from index 0 up and
    ''' read by the layout functions. Only the first Ri1.Lines.Length entries belong to the latest
    ''' wrap; later ones keep values from earlier calls. It has 601 slots, so a text wrapping into
    ''' more lines runs past its end.
    ''' </summary>
    Public TW_GD(600) As Size

    Public Function RTF_HSS(ByVal i As Int16, ByVal FYY As Int16) As Int16
        Dim h1 As Int16 = 0
        Dim j As Int16 = 0
        For j = i - 1 To 0 Step -1
            h1 = h1 + TW_GD(j).Height
            If h1 = FYY Then
                RTF_HSS = i - j
                ' Setting j to -2 ends the loop; the Step -1 then leaves it at -3, so only a loop
                ' that ran out leaves j at -1 for the check after it.
                j = -2
            ElseIf h1 > FYY Then
                RTF_HSS = i - j - 1
                j = -2
            End If

        Next
        If j = -1 Then RTF_HSS = i
        ' A last line taller than FYY gives 0 above, and i = 0 gives 0 too; both become 1.
        If RTF_HSS = 0 Then RTF_HSS = 1
    End Function

    ''' <summary>
    ''' Copies the RTF into MainForm.Ri1 without wrapping; no value is assigned, so it returns 0.
    ''' </summary>
    Public Function RTF_ZDHH1(ByVal RTF1 As System.Windows.Forms.RichTextBox) As Int16
        MainForm.Ri1.Rtf = RTF1.Rtf
    End Function

    ''' <summary>
    ''' Shrinks a measured character width of 14 or 15 by one pixel when the font size is 10, so 14
    ''' becomes 13; every other pair is returned as it is. RTF_ZDHH passes the font's Single size,
    ''' which VB rounds to the nearest even integer on conversion, so 10.5 also counts as 10.
    ''' </summary>
    Public Function XZ_Font_Size(ByVal Sz As Int16, ByVal Longs As Int16) As Int16
        XZ_Font_Size = Longs
        If (Sz = 10) And ((Longs = 14) Or (Longs = 15)) Then
            XZ_Font_Size = Longs - 1
        End If
    End Function

    ''' <summary>
    ''' Word-wraps the text of RTF1 at X pixels into MainForm.Ri1 one character at a time, copying
    ''' each character's RTF so its formatting survives, and records each resulting line's width and
    ''' tallest height in TW_GD. Each character's width is the growth from measuring "D" to
    ''' measuring "D" plus the character, which cancels the padding TextRenderer adds around any
    ''' string. Callers read Ri1's lines and TW_GD right after this call. RTF1's selection is left
    ''' on its last character.
    ''' </summary>
    Public Function RTF_ZDHH(ByVal RTF1 As System.Windows.Forms.RichTextBox, ByVal X As Int16) As Int16
        Dim St1 As String = ""
        Dim Sizes As New System.Drawing.Size, Sizes1 As New System.Drawing.Size
        ' The bitmap only supplies a device context for measuring; nothing is drawn on it.
        Dim g1 As Graphics = Graphics.FromImage(New Bitmap(96, 48))
        Dim HH1 As Int16 = 0

        MainForm.Ri1.Text = ""
        Dim XX2 As Int16 = 0
        Dim j As Int16 = 0
        Dim I2 As Int16 = 0
        Dim Hight1 As Int16 = 0
        Dim DX As Int16 = 0
        Dim FONT1 As Font
        For j = 0 To RTF1.TextLength - 1
            ' Selecting one character exposes its text, font and RTF through the Selection
            ' properties.
            RTF1.SelectionStart = j
            RTF1.SelectionLength = 1
            St1 = RTF1.SelectedText
            FONT1 = RTF1.SelectionFont
            Sizes = TextRenderer.MeasureText(g1, "D", FONT1)
            Sizes1 = TextRenderer.MeasureText(g1, "D" & St1, FONT1)
            DX = Sizes1.Width - Sizes.Width
            ' XX2 is the running width of the current line in pixels.
            XX2 = XX2 + XZ_Font_Size(FONT1.Size, DX)
            Hight1 = Sizes.Height
            ' A line feed ends the line: a CrLf goes into Ri1 in place of the feed and the line is
            ' recorded. The feed's own measured width is already in XX2 and so in TW_GD.
            If Asc(RTF1.SelectedText) = 10 Then
                MainForm.Ri1.SelectionStart = MainForm.Ri1.TextLength
                MainForm.Ri1.SelectionLength = 1
                MainForm.Ri1.SelectedText = vbCrLf
                If Hight1 > HH1 Then
                    HH1 = Hight1
                End If
                TW_GD(I2).Height = HH1
                TW_GD(I2).Width = XX2
                HH1 = 0
                XX2 = 0
                I2 = I2 + 1
            ElseIf XX2 = X Then
                MainForm.Ri1.SelectionStart = MainForm.Ri1.TextLength
                MainForm.Ri1.SelectionLength = 1
                MainForm.Ri1.SelectedRtf = RTF1.SelectedRtf
                MainForm.Ri1.SelectionStart = MainForm.Ri1.TextLength
                MainForm.Ri1.SelectionLength = 1
                MainForm.Ri1.SelectedText = vbCrLf
                If Hight1 > HH1 Then
                    HH1 = Hight1
                End If
                TW_GD(I2).Height = HH1
                TW_GD(I2).Width = XX2
                HH1 = 0
                XX2 = 0
                I2 = I2 + 1
            ElseIf XX2 < X Then
                MainForm.Ri1.SelectionStart = MainForm.Ri1.TextLength
                MainForm.Ri1.SelectionLength = 1
                MainForm.Ri1.SelectedRtf = RTF1.SelectedRtf
            Else
                MainForm.Ri1.SelectionStart = MainForm.Ri1.TextLength
                MainForm.Ri1.SelectionLength = 1
                MainForm.Ri1.SelectedText = vbCrLf
                MainForm.Ri1.SelectionStart = MainForm.Ri1.TextLength
                MainForm.Ri1.SelectionLength = 1
                MainForm.Ri1.SelectedRtf = RTF1.SelectedRtf

                ' HH1 does not yet include this character's height, which belongs to the new line.
                TW_GD(I2).Height = HH1
                TW_GD(I2).Width = XX2 - DX

                HH1 = 0
                I2 = I2 + 1
                XX2 = DX
            End If
            ' After a recorded line HH1 is 0 here, so the next line starts with the height of the
            ' character just handled, including the one that ended the previous line.
            If Hight1 > HH1 Then
                HH1 = Hight1
            End If
        Next
        g1.Dispose()
        ' An empty text leaves Ri1 empty and TW_GD untouched.
        If RTF1.TextLength <> 0 Then
            ' XX2 is 0 only when the last character was a line feed or filled the line exactly;
            ' the trailing break just added is then removed, no TW_GD entry is written for it, and
            ' X is returned. In every other case the unfinished last line is recorded and the
            ' return value is 0.
            If XX2 = 0 Then
                RTF_ZDHH = X
                MainForm.Ri1.SelectionStart = MainForm.Ri1.TextLength - 1
                MainForm.Ri1.SelectionLength = 2
                MainForm.Ri1.SelectedText = ""
            Else
                TW_GD(I2).Height = HH1
                TW_GD(I2).Width = XX2
            End If
        End If
    End Function

    Public Function RTF_HSD(ByVal i As Int16, ByVal FYY As Int16) As Int16
        Dim h1 As Int16 = 0
        Dim j As Int16 = 0
        For j = 0 To i - 1
            h1 = h1 + TW_GD(j).Height
            If h1 = FYY Then
                RTF_HSD = j + 1
                ' Setting j to i ends the loop and Next moves it to i + 1, so only a loop that ran
                ' out leaves j equal to i.
                j = i
            ElseIf h1 > FYY Then
                RTF_HSD = j
                j = i
            End If

        Next
        If j = i Then RTF_HSD = i
        If RTF_HSD = 0 Then RTF_HSD = 1
    End Function

    ''' <summary>
    ''' Builds a preview bitmap of FXX by FYY pixels showing the text as it would sit in a display
    ''' area. The text is wrapped with RTF_ZDHH at the area width, each line is rendered with
    ''' PrintRTF1, placed by DQ, offset by XX1 and YY1, and centred vertically. A nonzero BF keeps a
    ''' 2-pixel margin on every side: with FXX = 64 the text area shrinks to 60 and is drawn at x =
    ''' 2 in the 64-pixel result.
    ''' </summary>
    Public Function RTF_YL_NEW(ByVal rtf1 As String, ByVal DQ As Int16, ByVal DSH As Int16, ByVal FXX As Int16, _
         ByVal FYY As Int16, ByVal XX1 As Int16, ByVal YY1 As Int16, ByVal BF As Int16) As Bitmap
        ' Under Mono, RTF_ZDHH fails on a text that ends with a line break (removing the last
        ' break) or holds an empty line (Mono selects that break as no text); the preview then
        ' stays blank instead of failing.
        On Error Resume Next
        Dim Ri1 As New System.Windows.Forms.RichTextBox
        Dim Ri2 As New System.Windows.Forms.RichTextBox With {.BackColor = Color.Black}
        ' Im3 is created before the BF shrink, so it keeps the full area size.
        Dim Im3 As New Bitmap(FXX, FYY)
        Dim G3 As Graphics = Graphics.FromImage(Im3)
        Dim FXX1 As Int16, FYY1 As Int16
        ' The shrink comes before Ri2 and the line bitmaps are sized, so all of them use the inner
        ' size.
        If BF <> 0 Then
            FYY = FYY - 4
            FXX = FXX - 4
        End If
        ' PrintRTF1 renders at the control's size, so each rendered line is 4 pixels wider and
        ' taller than the area; anything past the area is clipped when drawn onto im2.
        Ri2.Height = FYY + 4
        Ri2.Width = FXX + 4
        Ri1.Rtf = rtf1
        Dim im1 As New Bitmap(FXX, FYY)
        Dim G1 As Graphics = Graphics.FromImage(im1)
        Dim im2 As New Bitmap(FXX, FYY)
        Dim G2 As Graphics = Graphics.FromImage(im2)
        G2.Clear(Color.Black)
        RTF_ZDHH(Ri1, FXX)
        ' Number of wrapped lines, read from MainForm.Ri1, which RTF_ZDHH has just filled.
        Dim HH As Int32 = MainForm.Ri1.Lines.Length
        Dim FirstLine As Int32
        Dim Sizes As New System.Drawing.Size
        Sizes.Height = 0
        If DSH = 0 Then ' 0单行 1多行'
            ' Only the first line is shown in this mode. An empty text leaves Sizes at 0 by 0 and
            ' draws the blank im1 alone.
            If HH <> 0 Then
                HH = 0
                FirstLine = MainForm.Ri1.GetFirstCharIndexFromLine(HH)
                MainForm.Ri1.Select(FirstLine, MainForm.Ri1.Lines(HH).Length)
                Ri2.Rtf = MainForm.Ri1.SelectedRtf
                im1 = PrintRTF1(Ri2)
                Sizes = TW_GD(HH)
            End If
            If DQ = 1 Then ' 1  居中
                ' With FXX = 64 and a 40-pixel line this gives 12; the branch below gives 24.
                FXX1 = (FXX - Sizes.Width) \ 2
            ElseIf DQ = 2 Then ' 2  居右
                FXX1 = FXX - Sizes.Width
            Else
                FXX1 = 0
            End If
            FXX1 = FXX1 + XX1
            ' An area 16 high and a 12-pixel line give a vertical offset of 2 plus YY1.
            FYY1 = YY1 + (FYY - Sizes.Height) \ 2
            G2.DrawImage(im1, FXX1, FYY1)
        Else
            If HH = 1 Then
                HH = 0
                FirstLine = MainForm.Ri1.GetFirstCharIndexFromLine(HH)
                MainForm.Ri1.Select(FirstLine, MainForm.Ri1.Lines(HH).Length)
                Ri2.Rtf = MainForm.Ri1.SelectedRtf
                im1 = PrintRTF1(Ri2)
                Sizes = TW_GD(HH)
                If DQ = 1 Then ' 1  居中
                    FXX1 = (FXX - Sizes.Width) \ 2
                ElseIf DQ = 2 Then ' 2  居右
                    FXX1 = FXX - Sizes.Width
                Else
                    FXX1 = 0
                End If
                FXX1 = FXX1 + XX1
                FYY1 = YY1 + (FYY - Sizes.Height) \ 2
                G2.DrawImage(im1, FXX1, FYY1)
            ElseIf HH > 1 Then
                Dim HHA As Int16, FYYA As Int16, HH_2 As Int16
                ' HH_2 is the number of rows sharing the height: always 2 for two lines, otherwise
                ' as many as fit from the top according to RTF_HSD.
                If HH = 2 Then
                    HH_2 = 2
                Else
                    HH_2 = RTF_HSD(HH, FYY)
                End If
                ' Each row gets an equal slot: FYY = 32 with three 14-pixel lines gives RTF_HSD =
                ' 2 rows and FYYA = 16, and each line is centred in its slot with (16 - 14) \ 2 =
                ' 1.
                FYYA = FYY \ HH_2
                FirstLine = MainForm.Ri1.GetFirstCharIndexFromLine(0)
                MainForm.Ri1.Select(FirstLine, MainForm.Ri1.Lines(0).Length)
                Ri2.Rtf = MainForm.Ri1.SelectedRtf
                Sizes = TW_GD(0)
                If DQ = 1 Then ' 1  居中
                    FXX1 = (FXX - Sizes.Width) \ 2
                ElseIf DQ = 2 Then ' 2  居右
                    FXX1 = FXX - Sizes.Width
                Else
                    FXX1 = 0
                End If
                FXX1 = FXX1 + XX1
                FYY1 = YY1 + (FYYA - Sizes.Height) \ 2
                G1.DrawImage(PrintRTF1(Ri2), FXX1, FYY1)
                G2.DrawImage(im1, 0, 0)
                ' This sum is just FYYA, the top of the next slot.
                HHA = Sizes.Height + (FYYA - Sizes.Height)
                For I As Int16 = 1 To HH - 1
                    ' im1 is cleared before each further line so the previous one does not show
                    ' through when it is copied onto im2.
                    G1.Clear(Color.Black)
                    FirstLine = MainForm.Ri1.GetFirstCharIndexFromLine(I)
                    MainForm.Ri1.Select(FirstLine, MainForm.Ri1.Lines(I).Length)
                    Ri2.Rtf = MainForm.Ri1.SelectedRtf
                    Sizes = TW_GD(I)
                    If DQ = 1 Then ' 1  居中
                        FXX1 = (FXX - Sizes.Width) \ 2
                    ElseIf DQ = 2 Then ' 2  居右
                        FXX1 = FXX - Sizes.Width
                    Else
                        FXX1 = 0
                    End If
                    FXX1 = FXX1 + XX1
                    FYY1 = YY1 + (FYYA - Sizes.Height) \ 2
                    G1.DrawImage(PrintRTF1(Ri2), FXX1, FYY1)
                    G2.DrawImage(im1, 0, HHA)
                    HHA = HHA + (Sizes.Height + (FYYA - Sizes.Height))
                    If HH <> 2 Then
                        If HHA + TW_GD(I).Height >= FYY Then
                            I = HH
                        End If
                    End If
                Next
            End If
        End If
        ' im2 holds the text area; with a border it goes 2 pixels in from the top-left of the
        ' full-size Im3.
        If BF <> 0 Then
            G3.DrawImage(im2, 2, 2)
        Else
            G3.DrawImage(im2, 0, 0)
        End If
        RTF_YL_NEW = Im3
        Ri1.Dispose()
        Ri2.Dispose()
        G2.Dispose()
        G1.Dispose()
        G3.Dispose()
    End Function

    ''' <summary>
    ''' Encodes a bitmap as one bit per pixel per colour channel, a channel counting as lit when its
    ''' value is 158 or more. Bits are packed left to right with the first pixel in the high bit,
    ''' eight pixels per byte, each written as two hex digits, and every row starts a new byte. With
    ''' F_ture the 2-pixel border on every side is skipped. The result is the green plane's hex
    ''' followed by the blue plane's, each made of all rows in order.
    ''' </summary>
    Public Function JM_Pli_FlashData(ByVal im1 As System.Drawing.Bitmap, ByVal F_ture As Boolean) As String
        Dim X As Int32, Y As Int32, Colors As System.Drawing.Color, I As Int16
        Dim ColorR1 As Byte, ColorG1 As Byte, ColorB1 As Byte, HexS As String, HexSR As String = ""
        Dim HexSG As String = "", HexSB As String = "", Hexs1 As String = ""
        If F_ture Then
            For Y = 2 To im1.Height - 1 - 2
                ColorR1 = 0
                ColorG1 = 0
                ColorB1 = 0
                For X = 2 To im1.Width - 1 - 2
                    Colors = im1.GetPixel(X, Y)
                    ColorR1 = ColorR1 << 1
                    ColorG1 = ColorG1 << 1
                    ColorB1 = ColorB1 << 1
                    If Colors.R <= 256 And Colors.R >= 158 Then
                        ColorR1 = ColorR1 Or &H1
                    End If
                    If Colors.G <= 256 And Colors.G >= 158 Then
                        ColorG1 = ColorG1 Or &H1
                    End If
                    If Colors.B <= 256 And Colors.B >= 158 Then
                        ColorB1 = ColorB1 Or &H1
                    End If
                    ' (X - 2 + 1) counts pixels within the bordered row, so a byte is written
                    ' after every eighth one.
                    If (X - 2 + 1) Mod 8 = 0 Then
                        If ColorR1 < 16 Then
                            HexS = "0" & Hex(ColorR1)
                        Else
                            HexS = Hex(ColorR1)
                        End If
                        HexSR = HexSR + HexS

                        If ColorG1 < 16 Then
                            HexS = "0" & Hex(ColorG1)
                        Else
                            HexS = Hex(ColorG1)
                        End If
                        HexSG = HexSG + HexS

                        If ColorB1 < 16 Then
                            HexS = "0" & Hex(ColorB1)
                        Else
                            HexS = Hex(ColorB1)
                        End If
                        HexSB = HexSB + HexS
                        ColorR1 = 0
                        ColorG1 = 0
                        ColorB1 = 0
                    End If
                Next
                ' Leftover pixels at the row's end are shifted up so the last byte is filled from
                ' the high bit: an inner width of 10 leaves 2 bits, shifted left by 6.
                I = (im1.Width - 4) Mod 8
                If I Mod 8 <> 0 Then
                    ' << binds tighter than And, so the value is shifted first and then masked to
                    ' a byte.
                    ColorR1 = ColorR1 << (8 - I) And &HFF
                    ColorG1 = ColorG1 << (8 - I) And &HFF
                    ColorB1 = ColorB1 << (8 - I) And &HFF
                    If ColorR1 < 16 Then
                        HexS = "0" & Hex(ColorR1)
                    Else
                        HexS = Hex(ColorR1)
                    End If
                    HexSR = HexSR + HexS

                    If ColorG1 < 16 Then
                        HexS = "0" & Hex(ColorG1)
                    Else
                        HexS = Hex(ColorG1)
                    End If
                    HexSG = HexSG + HexS

                    If ColorB1 < 16 Then
                        HexS = "0" & Hex(ColorB1)
                    Else
                        HexS = Hex(ColorB1)
                    End If
                    HexSB = HexSB + HexS
                End If
            Next

        Else
            ' Without F_ture every pixel is encoded, in the same order.
            For Y = 0 To im1.Height - 1
                ColorR1 = 0
                ColorG1 = 0
                ColorB1 = 0
                For X = 0 To im1.Width - 1
                    Colors = im1.GetPixel(X, Y)
                    ColorR1 = ColorR1 << 1
                    ColorG1 = ColorG1 << 1
                    ColorB1 = ColorB1 << 1
                    If Colors.R <= 256 And Colors.R >= 158 Then
                        ColorR1 = ColorR1 Or &H1
                    End If
                    If Colors.G <= 256 And Colors.G >= 158 Then
                        ColorG1 = ColorG1 Or &H1
                    End If
                    If Colors.B <= 256 And Colors.B >= 158 Then
                        ColorB1 = ColorB1 Or &H1
                    End If
                    If (X + 1) Mod 8 = 0 Then
                        If ColorR1 < 16 Then
                            HexS = "0" & Hex(ColorR1)
                        Else
                            HexS = Hex(ColorR1)
                        End If
                        HexSR = HexSR + HexS

                        If ColorG1 < 16 Then
                            HexS = "0" & Hex(ColorG1)
                        Else
                            HexS = Hex(ColorG1)
                        End If
                        HexSG = HexSG + HexS

                        If ColorB1 < 16 Then
                            HexS = "0" & Hex(ColorB1)
                        Else
                            HexS = Hex(ColorB1)
                        End If
                        HexSB = HexSB + HexS
                        ColorR1 = 0
                        ColorG1 = 0
                        ColorB1 = 0
                    End If
                Next
                ' Same tail handling over the full width: a width of 20 leaves 4 pixels, shifted
                ' left by 4.
                I = im1.Width Mod 8
                If I Mod 8 <> 0 Then
                    ColorR1 = ColorR1 << (8 - I) And &HFF
                    ColorG1 = ColorG1 << (8 - I) And &HFF
                    ColorB1 = ColorB1 << (8 - I) And &HFF
                    If ColorR1 < 16 Then
                        HexS = "0" & Hex(ColorR1)
                    Else
                        HexS = Hex(ColorR1)
                    End If
                    HexSR = HexSR + HexS

                    If ColorG1 < 16 Then
                        HexS = "0" & Hex(ColorG1)
                    Else
                        HexS = Hex(ColorG1)
                    End If
                    HexSG = HexSG + HexS

                    If ColorB1 < 16 Then
                        HexS = "0" & Hex(ColorB1)
                    Else
                        HexS = Hex(ColorB1)
                    End If
                    HexSB = HexSB + HexS
                End If
            Next
        End If
        ' One call counts as one page in PingShu.
        PingShu = PingShu + 1
        Hexs1 = Hexs1 & HexSG & HexSB
        JM_Pli_FlashData = Hexs1
    End Function

    ''' <summary>
    ''' Encodes a bitmap with four bits per pixel per colour channel: a lit channel (158 or more)
    ''' gives the nibble F, otherwise 0, two pixels per byte with the left pixel in the high nibble,
    ''' so a lit pixel followed by a dark one gives "F0". Rows are encoded top to bottom and the
    ''' result is the green plane followed by the blue one. With an odd width the last pixel of each
    ''' row is shifted in but not written, since each row starts again from zero.
    ''' </summary>
    Public Function JM_Pli_Data(ByVal im1 As System.Drawing.Bitmap) As String
        Dim Hexs1 As String = ""
        Dim X As Int32, Y As Int32, Colors As System.Drawing.Color
        Dim ColorR1 As Byte, ColorG1 As Byte, ColorB1 As Byte, HexS As String, HexSR As String = "", HexSG As String = "", HexSB As String = ""
        For Y = 0 To im1.Height - 1
            ColorR1 = 0
            ColorG1 = 0
            ColorB1 = 0
            For X = 0 To im1.Width - 1
                Colors = im1.GetPixel(X, Y)
                ColorR1 = ColorR1 << 4
                ColorG1 = ColorG1 << 4
                ColorB1 = ColorB1 << 4
                If Colors.R <= 256 And Colors.R >= 158 Then
                    ColorR1 = ColorR1 Or &HF
                End If
                If Colors.G <= 256 And Colors.G >= 158 Then
                    ColorG1 = ColorG1 Or &HF
                End If
                If Colors.B <= 256 And Colors.B >= 158 Then
                    ColorB1 = ColorB1 Or &HF
                End If
                If (X + 1) Mod 2 = 0 Then
                    If ColorR1 < 16 Then
                        HexS = "0" & Hex(ColorR1)
                    Else
                        HexS = Hex(ColorR1)
                    End If
                    HexSR = HexSR + HexS

                    If ColorG1 < 16 Then
                        HexS = "0" & Hex(ColorG1)
                    Else
                        HexS = Hex(ColorG1)
                    End If
                    HexSG = HexSG + HexS

                    If ColorB1 < 16 Then
                        HexS = "0" & Hex(ColorB1)
                    Else
                        HexS = Hex(ColorB1)
                    End If
                    HexSB = HexSB + HexS
                    ColorR1 = 0
                    ColorG1 = 0
                    ColorB1 = 0
                End If
            Next
        Next
        PingShu = PingShu + 1
        Hexs1 = Hexs1 & HexSG & HexSB
        JM_Pli_Data = Hexs1
    End Function


    ''' <summary>
    ''' Cuts a wide bitmap into strips FXX pixels wide, left to right, and encodes each strip like
    ''' JM_Pli_Data but with the red, green and blue planes all included, in that order; each strip
    ''' adds one to PingShu. A width of 150 with FXX = 64 gives two full strips and a third holding
    ''' the last 22 columns plus 42 black ones. FXX must be above 0.
    ''' </summary>
    Public Function Pli_Data_Left(im1 As System.Drawing.Bitmap, ByVal FXX As Int16) As String
        Dim X As Int32, Y As Int32, Colors As System.Drawing.Color, I As Int32
        Dim ColorR1 As Byte, ColorG1 As Byte, ColorB1 As Byte, HexS As String, HexSR As String = ""
        Dim HexSG As String = "", HexSB As String = "", Hexs1 As String = ""
        For I = 0 To im1.Width \ FXX - 1
            HexSR = ""
            HexSG = ""
            HexSB = ""
            For Y = 0 To im1.Height - 1
                ColorR1 = 0
                ColorG1 = 0
                ColorB1 = 0
                For X = 0 To FXX - 1
                    Colors = im1.GetPixel(X + I * FXX, Y)
                    ColorR1 = ColorR1 << 4
                    ColorG1 = ColorG1 << 4
                    ColorB1 = ColorB1 << 4
                    If Colors.R <= 256 And Colors.R >= 158 Then
                        ColorR1 = ColorR1 Or &HF
                    End If
                    If Colors.G <= 256 And Colors.G >= 158 Then
                        ColorG1 = ColorG1 Or &HF
                    End If
                    If Colors.B <= 256 And Colors.B >= 158 Then
                        ColorB1 = ColorB1 Or &HF
                    End If
                    If (X + 1) Mod 2 = 0 Then
                        If ColorR1 < 16 Then
                            HexS = "0" & Hex(ColorR1)
                        Else
                            HexS = Hex(ColorR1)
                        End If
                        HexSR = HexSR + HexS

                        If ColorG1 < 16 Then
                            HexS = "0" & Hex(ColorG1)
                        Else
                            HexS = Hex(ColorG1)
                        End If
                        HexSG = HexSG + HexS

                        If ColorB1 < 16 Then
                            HexS = "0" & Hex(ColorB1)
                        Else
                            HexS = Hex(ColorB1)
                        End If
                        HexSB = HexSB + HexS
                        ColorR1 = 0
                        ColorG1 = 0
                        ColorB1 = 0
                    End If
                Next
            Next
            PingShu = PingShu + 1
            Hexs1 = Hexs1 & HexSR & HexSG & HexSB
        Next
        If im1.Width Mod FXX <> 0 Then
            HexSR = ""
            HexSG = ""
            HexSB = ""
            For Y = 0 To im1.Height - 1
                ColorR1 = 0
                ColorG1 = 0
                ColorB1 = 0
                For X = 0 To FXX - 1
                    ' Columns past the bitmap's right edge are read as black.
                    If X + I * FXX < im1.Width Then
                        Colors = im1.GetPixel(X + I * FXX, Y)
                    Else
                        Colors = Color.Black
                    End If
                    ColorR1 = ColorR1 << 4
                    ColorG1 = ColorG1 << 4
                    ColorB1 = ColorB1 << 4
                    ' In the partial strip a pixel lights one channel only when that channel is
                    ' 158 or more and both others are below 60, so mixed colours such as white
                    ' stay dark there.
                    If Colors.R <= 256 And Colors.R >= 158 And Colors.G < 60 And Colors.B < 60 Then
                        ColorR1 = ColorR1 Or &HF
                    ElseIf Colors.G <= 256 And Colors.G >= 158 And Colors.R < 60 And Colors.B < 60 Then
                        ColorG1 = ColorG1 Or &HF
                    ElseIf Colors.B <= 256 And Colors.B >= 158 And Colors.G < 60 And Colors.R < 60 Then
                        ColorB1 = ColorB1 Or &HF
                    End If

                    If (X + 1) Mod 2 = 0 Then
                        If ColorR1 < 16 Then
                            HexS = "0" & Hex(ColorR1)
                        Else
                            HexS = Hex(ColorR1)
                        End If
                        HexSR = HexSR + HexS

                        If ColorG1 < 16 Then
                            HexS = "0" & Hex(ColorG1)
                        Else
                            HexS = Hex(ColorG1)
                        End If
                        HexSG = HexSG + HexS

                        If ColorB1 < 16 Then
                            HexS = "0" & Hex(ColorB1)
                        Else
                            HexS = Hex(ColorB1)
                        End If
                        HexSB = HexSB + HexS
                        ColorR1 = 0
                        ColorG1 = 0
                        ColorB1 = 0
                    End If
                Next
            Next
            PingShu = PingShu + 1
            Hexs1 = Hexs1 & HexSR & HexSG & HexSB
        End If
        Pli_Data_Left = Hexs1
    End Function

    ''' <summary>
    ''' Turns a string of hex digit pairs into bytes and writes them to MainForm.ComSP1, so "0A1B"
    ''' sends the bytes &amp;H0A and &amp;H1B. Returns "Com" once the write is done and an empty
    ''' string on any error, including a closed port. An odd-length string fails on its last lone
    ''' digit before anything is written, since the array holds only Len \ 2 bytes.
    ''' </summary>
    Public Function PcomFS(ByVal Hexsj1 As String) As String
        Dim arrData() As Byte, i As Integer
        On Error GoTo L0
        PcomFS = "Com"
        On Error GoTo L0
        ReDim arrData((Len(Hexsj1) \ 2) - 1)

        For i = 1 To Len(Hexsj1) Step 2
            arrData((i - 1) \ 2) = CByte(Val("&H" & Mid(Hexsj1, i, 2)))
        Next
        MainForm.ComSP1.Write(arrData, 0, arrData.Length)
        Exit Function
L0:
        Return ""
    End Function

    ''' <summary>
    ''' Opens MainForm.ComSP1 and reports failure, not success: False when Open works, True when it
    ''' throws, for instance when the port is missing, in use or already open.
    ''' </summary>
    Public Function COM_Ture() As Boolean
        On Error GoTo L0
        COM_Ture = False
        MainForm.ComSP1.Open()
        Exit Function
L0:
        Return True
    End Function

    ''' <summary>
    ''' Looks for a serial port that answers the probe packet: each port is opened in turn, sent the
    ''' packet through PcomFS and polled 16 times about 10 ms apart for LED_COM_Ture_Ci to turn
    ''' nonzero. Returns the first answering port's name, or an empty string when none answers. The
    ''' progress bar Jindu1 steps once per port and is hidden again at the end, and the port is
    ''' closed on every way out.
    ''' </summary>
    Public Function LED_Find_Com() As String
        Dim I1 As Short = 0
        LED_Find_Com = ""
        Dim S2 As String = ""
        MainForm.Jindu1.Visible = True
        Threading.Thread.Sleep(100)
        Application.DoEvents()
        MainForm.Jindu1.Minimum = 0
        MainForm.Jindu1.Maximum = My.Computer.Ports.SerialPortNames.Count '复位进度条的范围
        LED_COM_Ture_Ci = 0
        For j As Integer = 0 To My.Computer.Ports.SerialPortNames.Count - 1
            strDataS = ""
            S2 = My.Computer.Ports.SerialPortNames(j)
            ' PortName can only be changed while the port is closed, which is why each pass closes
            ' it before moving on.
            MainForm.ComSP1.PortName = S2
            MainForm.Jindu1.Value = j + 1
            ' COM_Ture returns True on failure, so the probe runs only when the port opened.
            If Not COM_Ture() Then
                Dim S3 As String = PcomFS("80C0000000000000000000C080")
                ' An empty reply from PcomFS means the write failed, so there is no answer to wait
                ' for.
                If S3 <> "" Then
                    I1 = 0
                    Do
                        'Receive Packet  
                        Threading.Thread.Sleep(10)
                        ' DoEvents lets queued window messages and events run between checks; the
                        ' wait comes to about 160 ms per port.
                        Application.DoEvents()
                        If LED_COM_Ture_Ci <> 0 Then
                            LED_Find_Com = S2
                            GoTo L0
                        End If
                        I1 = I1 + 1
                    Loop While I1 <= 15

                End If
                If MainForm.ComSP1.IsOpen Then MainForm.ComSP1.Close()
                ' A last check after closing; setting j to the port count ends the For loop at
                ' Next.
                If LED_COM_Ture_Ci <> 0 Then
                    LED_Find_Com = S2
                    j = My.Computer.Ports.SerialPortNames.Count
                End If
            End If
        Next j
L0:         '复位进度条'
        MainForm.Jindu1.Value = 0
        MainForm.Jindu1.Visible = False
        If MainForm.ComSP1.IsOpen Then MainForm.ComSP1.Close()
    End Function

    ''' <summary>
    ''' Encodes the text of a display area into hex pages, using the same wrapping and placement as
    ''' RTF_YL_NEW but with no border handling. With DSH = 0 and DZ other than 2 or 4 each wrapped
    ''' line becomes its own page; with DSH = 0 and DZ 2 or 4 the text is laid out as one long strip
    ''' and cut into FXX-wide pages by Pli_Data_Left; otherwise the lines are stacked in rows and a
    ''' page is emitted each time the area fills. PingShu starts at 0, so afterwards it holds the
    ''' page count.
    ''' </summary>
    Public Function RTF_YL_Data(ByVal rtf1 As String, ByVal DQ As Int16, ByVal DSH As Int16, ByVal FXX As Int16, _
         ByVal FYY As Int16, ByVal XX1 As Int16, ByVal YY1 As Int16, ByVal DZ As Int16) As String
        ' As in RTF_YL_NEW: under Mono such texts fail in RTF_ZDHH and the area is sent blank.
        On Error Resume Next
        RTF_YL_Data = ""
        PingShu = 0
        Dim Ri1 As New System.Windows.Forms.RichTextBox

        Dim Ri2 As System.Windows.Forms.RichTextBox, Im3 As Bitmap, G3 As Graphics, im1 As Bitmap, G1 As Graphics
        Dim FXX1 As Int16, FYY1 As Int16, FirstLine As Int32, HH As Int32, Sizes As System.Drawing.Size
        Ri2 = New System.Windows.Forms.RichTextBox With {.BackColor = Color.Black}
        Ri2.Height = FYY + 4
        Ri2.Width = FXX + 4
        Ri1.Rtf = rtf1
        Im3 = New Bitmap(FXX, FYY)
        G3 = Graphics.FromImage(Im3)

        im1 = New Bitmap(FXX, FYY)
        G1 = Graphics.FromImage(im1)
        G1.Clear(Color.Black)
        ' Fills MainForm.Ri1 and TW_GD, which everything below reads.
        RTF_ZDHH(Ri1, FXX)

        HH = MainForm.Ri1.Lines.Length
        Sizes.Height = 0
        If DSH = 0 Then
            If DZ <> 2 And DZ <> 4 Then
                ' One page per wrapped line: the line is rendered, aligned and centred as in the
                ' preview, and im1 is encoded with JM_Pli_Data.
                For i = 0 To HH - 1
                    G1.Clear(Color.Black)
                    FirstLine = MainForm.Ri1.GetFirstCharIndexFromLine(i)
                    MainForm.Ri1.Select(FirstLine, MainForm.Ri1.Lines(i).Length)
                    Ri2.Rtf = MainForm.Ri1.SelectedRtf
                    Im3 = PrintRTF1(Ri2)
                    Sizes = TW_GD(i)
                    If DQ = 1 Then
                        FXX1 = (FXX - Sizes.Width) \ 2
                    ElseIf DQ = 2 Then
                        FXX1 = FXX - Sizes.Width
                    Else
                        FXX1 = 0
                    End If
                    FXX1 = FXX1 + XX1
                    FYY1 = YY1 + (FYY - Sizes.Height) \ 2
                    G1.DrawImage(Im3, FXX1, FYY1)
                    RTF_YL_Data = RTF_YL_Data & JM_Pli_Data(im1)
                Next
            Else
                Dim HH1 As Int16 = 0
                ' HH1 becomes the total width of all wrapped lines, at least FXX, so Ri2 is wide
                ' enough to render the text without wrapping it.
                For i = 0 To HH - 1
                    Sizes = TW_GD(i)
                    HH1 = HH1 + Sizes.Width
                Next
                If HH1 < FXX Then HH1 = FXX
                Ri2.BackColor = Color.Black
                ' Sizes still holds the last line's size from the loop, so its height sets both
                ' Ri2's height and the vertical centring below.
                Ri2.Height = Sizes.Height + 4
                Ri2.Width = HH1 + 4
                Ri2.Rtf = rtf1
                im1 = PrintRTF1(Ri2)
                ' Rounds the strip up to whole pages: a total of 150 with FXX = 64 becomes 192.
                If (HH1 Mod FXX) <> 0 Then
                    HH1 = (HH1 \ FXX + 1) * FXX
                End If
                Dim im4 As Bitmap
                Dim G4 As Graphics
                im4 = New Bitmap(HH1, FYY)
                G4 = Graphics.FromImage(im4)
                FXX1 = XX1
                FYY1 = YY1 + (FYY - Sizes.Height) \ 2
                G4.DrawImage(im1, FXX1, FYY1)
                ' Pli_Data_Left cuts the strip into FXX-wide pages and adds one to PingShu per
                ' page.
                RTF_YL_Data = Pli_Data_Left(im4, FXX)
            End If
        Else

            ' A single line gives one page.
            If HH = 1 Then
                HH = 0
                FirstLine = MainForm.Ri1.GetFirstCharIndexFromLine(HH)
                MainForm.Ri1.Select(FirstLine, MainForm.Ri1.Lines(HH).Length)
                Ri2.Rtf = MainForm.Ri1.SelectedRtf
                Im3 = PrintRTF1(Ri2)
                Sizes = TW_GD(HH)
                If DQ = 1 Then
                    FXX1 = (FXX - Sizes.Width) \ 2
                ElseIf DQ = 2 Then
                    FXX1 = FXX - Sizes.Width
                Else
                    FXX1 = 0
                End If
                FXX1 = FXX1 + XX1
                FYY1 = YY1 + (FYY - Sizes.Height) \ 2
                G1.DrawImage(Im3, FXX1, FYY1)
                RTF_YL_Data = RTF_YL_Data & JM_Pli_Data(im1)
            ElseIf HH > 1 Then
                Dim HHA As Int16, FYYA As Int16, HH_2 As Int16
                If HH = 2 Then
                    HH_2 = 2
                Else
                    HH_2 = RTF_HSD(HH, FYY)
                End If
                ' Rows get equal slots of FYY \ HH_2 pixels, as in RTF_YL_NEW.
                FYYA = FYY \ HH_2
                FirstLine = MainForm.Ri1.GetFirstCharIndexFromLine(0)
                MainForm.Ri1.Select(FirstLine, MainForm.Ri1.Lines(0).Length)
                Ri2.Rtf = MainForm.Ri1.SelectedRtf
                Sizes = TW_GD(0)
                If DQ = 1 Then
                    FXX1 = (FXX - Sizes.Width) \ 2
                ElseIf DQ = 2 Then
                    FXX1 = FXX - Sizes.Width
                Else
                    FXX1 = 0
                End If
                FXX1 = FXX1 + XX1
                FYY1 = YY1 + (FYYA - Sizes.Height) \ 2
                ' Each line is rendered into Im3 and then copied into the page bitmap im1 at the
                ' top of its slot.
                G3.DrawImage(PrintRTF1(Ri2), FXX1, FYY1)
                G1.DrawImage(Im3, 0, 0)
                HHA = Sizes.Height + (FYYA - Sizes.Height)
                For i As Int16 = 1 To HH - 1
                    G3.Clear(Color.Black)
                    FirstLine = MainForm.Ri1.GetFirstCharIndexFromLine(i)
                    MainForm.Ri1.Select(FirstLine, MainForm.Ri1.Lines(i).Length)
                    Ri2.Rtf = MainForm.Ri1.SelectedRtf
                    Sizes = TW_GD(i)
                    If DQ = 1 Then
                        FXX1 = (FXX - Sizes.Width) \ 2
                    ElseIf DQ = 2 Then
                        FXX1 = FXX - Sizes.Width
                    Else
                        FXX1 = 0
                    End If
                    FXX1 = FXX1 + XX1
                    FYY1 = YY1 + (FYYA - Sizes.Height) \ 2
                    G3.DrawImage(PrintRTF1(Ri2), FXX1, FYY1)
                    G1.DrawImage(Im3, 0, HHA)
                    HHA = HHA + (Sizes.Height + (FYYA - Sizes.Height))
                    If HH <> 2 Then
                        If HHA + TW_GD(i).Height >= FYY Then
                            RTF_YL_Data = RTF_YL_Data & JM_Pli_Data(im1)
                            HHA = 0
                            G1.Clear(Color.Black)
                        End If
                    End If
                Next
                ' Emits the last, partly filled page; with exactly two lines this is the only
                ' page.
                If HHA <> 0 Then RTF_YL_Data = RTF_YL_Data & JM_Pli_Data(im1)
            End If
        End If
        Ri1.Dispose()
        Ri2.Dispose()
        G1.Dispose()
        G3.Dispose()
    End Function

    ''' <summary>
    ''' Formats ADD in hex, left-padded with zeros to Longs digits: 255 with Longs = 4 gives "00FF".
    ''' Values already Longs digits or longer come back unpadded, so &amp;H12345 gives "12345", and
    ''' a negative ADD gives Hex's 16-digit two's-complement form.
    ''' </summary>
    Public Function Adders_4B(ByVal ADD As Long, ByVal Longs As Int16) As String
        Dim I As Int16, I1 As Int16
        Adders_4B = Hex(ADD)
        ' For a shorter string, Longs minus the length Mod Longs is simply the number of missing
        ' digits.
        I1 = Adders_4B.Length Mod Longs
        I1 = Longs - I1
        Dim Sts As String = ""
        If Adders_4B.Length < Longs Then
            For I = 1 To I1
                Sts = Sts & "0"
            Next
            Adders_4B = Sts & Adders_4B
        End If
    End Function

    ''' <summary>
    ''' Loads the picture file into MainForm.None1 and encodes it: BG selects the 1-bit planes of
    ''' JM_Pli_FlashData over the full image, otherwise the 4-bit planes of JM_Pli_Data. A path Dir
    ''' cannot find gives an empty string. Image.FromFile keeps the file locked while None1 holds
    ''' the image.
    ''' </summary>
    Public Function Pic_data(ByVal Path As String, ByVal BG As Boolean) As String
        Pic_data = ""
        If Dir(Path) <> "" Then
            MainForm.None1.Image = Image.FromFile(Path)
            If BG = True Then
                Pic_data = JM_Pli_FlashData(MainForm.None1.Image, False)
            Else
                Pic_data = JM_Pli_Data(MainForm.None1.Image)
            End If
        End If
    End Function

    ''' <summary>
    ''' Encodes every frame of an animated image with JM_Pli_FlashData. When FYY differs from LED_Y
    ''' each frame is encoded at its own size with the 2-pixel border skipped; otherwise it is
    ''' scaled onto a black FXX by FYY canvas and encoded whole. PingShu ends up equal to the frame
    ''' count, and Ima is left on its last frame.
    ''' </summary>
    Public Function Gif_BGdata(ByVal Ima As System.Drawing.Image, ByVal FXX As Int16, ByVal FYY As Int16) As String
        PingShu = 0
        Dim ima1 As New Bitmap(FXX, FYY)
        Dim g1 As Graphics = Graphics.FromImage(ima1)
        Gif_BGdata = ""
        Dim XX1 As Int16 = 0
        Dim YY1 As Int16 = 0

        Dim objDimesion As System.Drawing.Imaging.FrameDimension
        Dim gids() As Guid = Ima.FrameDimensionsList
        ' Frames are counted along the first dimension the image lists; for an animated GIF that
        ' is the time dimension.
        objDimesion = New System.Drawing.Imaging.FrameDimension(gids(0))
        Dim iCount As Integer = Ima.GetFrameCount(objDimesion)

        For i As Integer = 0 To iCount - 1
            ' Clearing first keeps the previous frame from showing through transparent parts of
            ' the next.
            g1.Clear(Color.Black)
            Ima.SelectActiveFrame(objDimesion, i)
            ' Only FYY is compared with LED_Y; in this branch FXX and FYY are not used and the
            ' frame keeps its own size.
            If FYY <> LED_Y Then
                Gif_BGdata = Gif_BGdata & JM_Pli_FlashData(Ima, True)
            Else
                ' Copying into a new Bitmap captures the currently selected frame as a plain image
                ' for scaling.
                Dim bm As New Bitmap(Ima, Ima.Width, Ima.Height)
                g1.DrawImage(bm, XX1, YY1, FXX, FYY)
                Gif_BGdata = Gif_BGdata & JM_Pli_FlashData(ima1, False)
            End If
        Next

    End Function

    ''' <summary>
    ''' Loads an image file and encodes each of its frames after scaling it onto a black FXX by FYY
    ''' canvas, with 1-bit planes when BG is set and 4-bit planes otherwise; a still image has a
    ''' single frame. PingShu ends at the frame count, and a path Dir cannot find gives an empty
    ''' string with PingShu at 0.
    ''' </summary>
    Public Function Gif_data(ByVal Path As String, ByVal FXX As Int16, ByVal FYY As Int16, _
                             ByVal BG As Boolean) As String
        Dim XX1 As Int16 = 0
        Dim YY1 As Int16 = 0
        PingShu = 0
        Dim ima1 As New Bitmap(FXX, FYY)
        Dim g1 As Graphics = Graphics.FromImage(ima1)
        Gif_data = ""
        If Dir(Path) <> "" Then
            Dim bg1 As New Bitmap(Path)
            Dim objDimesion As System.Drawing.Imaging.FrameDimension
            Dim gids() As Guid = bg1.FrameDimensionsList
            objDimesion = New System.Drawing.Imaging.FrameDimension(gids(0))
            Dim iCount As Integer = bg1.GetFrameCount(objDimesion)

            For i As Integer = 0 To iCount - 1
                g1.Clear(Color.Black)
                bg1.SelectActiveFrame(objDimesion, i)
                ' SelectActiveFrame changes bg1 in place, so the frame is copied out before
                ' scaling.
                Dim bm As New Bitmap(bg1, bg1.Width, bg1.Height)
                g1.DrawImage(bm, XX1, YY1, FXX, FYY)
                bm.Dispose()
                If BG Then Gif_data = Gif_data & JM_Pli_FlashData(ima1, False) Else Gif_data = Gif_data & JM_Pli_Data(ima1)
            Next
            bg1.Dispose()
        End If
    End Function

    'F6x8  F8x12 F8x16  F12x24 F16x32
    Public Function TDT_Font_ZY(ByVal Te As String) As String
        ' Maps a font name from the list above to its two-digit code in list order, "00" for the
        ' first to "04" for the last; any other text gives an empty string.
        TDT_Font_ZY = ""
        Select Case Te
            Case "F6x8"
                TDT_Font_ZY = "00"
            Case "F8x12"
                TDT_Font_ZY = "01"
            Case "F8x16"
                TDT_Font_ZY = "02"
            Case "F12x24"
                TDT_Font_ZY = "03"
            Case "F16x32"
                TDT_Font_ZY = "04"
        End Select
    End Function

    ''' <summary>
    ''' Returns the frame bitmap resource for index ii; any index outside 0 to 25 falls back to
    ''' frame0. From 23 up the resource number is one higher than the index, so 23 gives frame24 and
    ''' 25 gives frame26.
    ''' </summary>
    Public Function Frame_Add(ByVal ii As Int16) As Bitmap
        Frame_Add = My.Resources.frame0
        Select Case ii
            Case 0
                Frame_Add = My.Resources.frame0
            Case 1
                Frame_Add = My.Resources.frame1
            Case 2
                Frame_Add = My.Resources.frame2
            Case 3
                Frame_Add = My.Resources.frame3
            Case 4
                Frame_Add = My.Resources.frame4
            Case 5
                Frame_Add = My.Resources.frame5
            Case 6
                Frame_Add = My.Resources.frame6
            Case 7
                Frame_Add = My.Resources.frame7
            Case 8
                Frame_Add = My.Resources.frame8
            Case 9
                Frame_Add = My.Resources.frame9
            Case 10
                Frame_Add = My.Resources.frame10
            Case 11
                Frame_Add = My.Resources.frame11
            Case 12
                Frame_Add = My.Resources.frame12
            Case 13
                Frame_Add = My.Resources.frame13
            Case 14
                Frame_Add = My.Resources.frame14
            Case 15
                Frame_Add = My.Resources.frame15
            Case 16
                Frame_Add = My.Resources.frame16
            Case 17
                Frame_Add = My.Resources.frame17
            Case 18
                Frame_Add = My.Resources.frame18
            Case 19
                Frame_Add = My.Resources.frame19
            Case 20
                Frame_Add = My.Resources.frame20
            Case 21
                Frame_Add = My.Resources.frame21
            Case 22
                Frame_Add = My.Resources.frame22
            Case 23
                Frame_Add = My.Resources.frame24
            Case 24
                Frame_Add = My.Resources.frame25
            Case 25
                Frame_Add = My.Resources.frame26
        End Select
    End Function

    ''' <summary>
    ''' Encodes the edge of frame ii, counted from 1, as 4-bit planes like JM_Pli_Data: first rows 0
    ''' and 1 across the full width, then rows 46 and 47, then columns 0 and 1 for rows 2 to 45,
    ''' then the last two columns for the same rows, each part giving its red, green and blue hex in
    ''' that order. A 64-pixel-wide frame gives 64 bytes per plane for each of the first two parts
    ''' and 44 bytes per plane for each side. The bitmap needs at least 48 rows; PingShu is not
    ''' changed.
    ''' </summary>
    Public Function Frame_Pli_Data(ByVal ii As Int16) As String
        Dim Frame_bm As Bitmap
        Dim X As Int32, Y As Int32, Colors As System.Drawing.Color
        Dim ColorR1 As Byte, ColorG1 As Byte, ColorB1 As Byte, HexS As String, HexSR As String = ""
        Dim HexSG As String = "", HexSB As String = "", Hexs1 As String = ""
        ' ii = 0 gives index -1, which falls back to frame0.
        Frame_bm = Frame_Add(ii - 1)
        HexSR = ""
        HexSG = ""
        HexSB = ""
        For Y = 0 To 1
            ColorR1 = 0
            ColorG1 = 0
            ColorB1 = 0
            For X = 0 To Frame_bm.Width - 1
                Colors = Frame_bm.GetPixel(X, Y)
                ColorR1 = ColorR1 << 4
                ColorG1 = ColorG1 << 4
                ColorB1 = ColorB1 << 4
                If Colors.R <= 256 And Colors.R >= 158 Then
                    ColorR1 = ColorR1 Or &HF
                End If
                If Colors.G <= 256 And Colors.G >= 158 Then
                    ColorG1 = ColorG1 Or &HF
                End If
                If Colors.B <= 256 And Colors.B >= 158 Then
                    ColorB1 = ColorB1 Or &HF
                End If
                If (X + 1) Mod 2 = 0 Then
                    If ColorR1 < 16 Then
                        HexS = "0" & Hex(ColorR1)
                    Else
                        HexS = Hex(ColorR1)
                    End If
                    HexSR = HexSR + HexS

                    If ColorG1 < 16 Then
                        HexS = "0" & Hex(ColorG1)
                    Else
                        HexS = Hex(ColorG1)
                    End If
                    HexSG = HexSG + HexS

                    If ColorB1 < 16 Then
                        HexS = "0" & Hex(ColorB1)
                    Else
                        HexS = Hex(ColorB1)
                    End If
                    HexSB = HexSB + HexS
                    ColorR1 = 0
                    ColorG1 = 0
                    ColorB1 = 0
                End If
            Next
        Next
        Hexs1 = Hexs1 & HexSR & HexSG & HexSB
        HexSR = ""
        HexSG = ""
        HexSB = ""
        For Y = 46 To 47
            ColorR1 = 0
            ColorG1 = 0
            ColorB1 = 0
            For X = 0 To Frame_bm.Width - 1
                Colors = Frame_bm.GetPixel(X, Y)
                ColorR1 = ColorR1 << 4
                ColorG1 = ColorG1 << 4
                ColorB1 = ColorB1 << 4
                If Colors.R <= 256 And Colors.R >= 158 Then
                    ColorR1 = ColorR1 Or &HF
                End If
                If Colors.G <= 256 And Colors.G >= 158 Then
                    ColorG1 = ColorG1 Or &HF
                End If
                If Colors.B <= 256 And Colors.B >= 158 Then
                    ColorB1 = ColorB1 Or &HF
                End If
                If (X + 1) Mod 2 = 0 Then
                    If ColorR1 < 16 Then
                        HexS = "0" & Hex(ColorR1)
                    Else
                        HexS = Hex(ColorR1)
                    End If
                    HexSR = HexSR + HexS

                    If ColorG1 < 16 Then
                        HexS = "0" & Hex(ColorG1)
                    Else
                        HexS = Hex(ColorG1)
                    End If
                    HexSG = HexSG + HexS

                    If ColorB1 < 16 Then
                        HexS = "0" & Hex(ColorB1)
                    Else
                        HexS = Hex(ColorB1)
                    End If
                    HexSB = HexSB + HexS
                    ColorR1 = 0
                    ColorG1 = 0
                    ColorB1 = 0
                End If
            Next
        Next
        Hexs1 = Hexs1 & HexSR & HexSG & HexSB
        HexSR = ""
        HexSG = ""
        HexSB = ""
        For Y = 2 To 45
            ColorR1 = 0
            ColorG1 = 0
            ColorB1 = 0
            For X = 0 To 1
                Colors = Frame_bm.GetPixel(X, Y)
                ColorR1 = ColorR1 << 4
                ColorG1 = ColorG1 << 4
                ColorB1 = ColorB1 << 4
                If Colors.R <= 256 And Colors.R >= 158 Then
                    ColorR1 = ColorR1 Or &HF
                End If
                If Colors.G <= 256 And Colors.G >= 158 Then
                    ColorG1 = ColorG1 Or &HF
                End If
                If Colors.B <= 256 And Colors.B >= 158 Then
                    ColorB1 = ColorB1 Or &HF
                End If
                If (X + 1) Mod 2 = 0 Then
                    If ColorR1 < 16 Then
                        HexS = "0" & Hex(ColorR1)
                    Else
                        HexS = Hex(ColorR1)
                    End If
                    HexSR = HexSR + HexS

                    If ColorG1 < 16 Then
                        HexS = "0" & Hex(ColorG1)
                    Else
                        HexS = Hex(ColorG1)
                    End If
                    HexSG = HexSG + HexS

                    If ColorB1 < 16 Then
                        HexS = "0" & Hex(ColorB1)
                    Else
                        HexS = Hex(ColorB1)
                    End If
                    HexSB = HexSB + HexS
                    ColorR1 = 0
                    ColorG1 = 0
                    ColorB1 = 0
                End If
            Next
        Next
        Hexs1 = Hexs1 & HexSR & HexSG & HexSB

        HexSR = ""
        HexSG = ""
        HexSB = ""
        For Y = 2 To 45
            ColorR1 = 0
            ColorG1 = 0
            ColorB1 = 0
            For X = Frame_bm.Width - 2 To Frame_bm.Width - 1
                Colors = Frame_bm.GetPixel(X, Y)
                ColorR1 = ColorR1 << 4
                ColorG1 = ColorG1 << 4
                ColorB1 = ColorB1 << 4
                If Colors.R <= 256 And Colors.R >= 158 Then
                    ColorR1 = ColorR1 Or &HF
                End If
                If Colors.G <= 256 And Colors.G >= 158 Then
                    ColorG1 = ColorG1 Or &HF
                End If
                If Colors.B <= 256 And Colors.B >= 158 Then
                    ColorB1 = ColorB1 Or &HF
                End If
                If (X + 1) Mod 2 = 0 Then
                    If ColorR1 < 16 Then
                        HexS = "0" & Hex(ColorR1)
                    Else
                        HexS = Hex(ColorR1)
                    End If
                    HexSR = HexSR + HexS

                    If ColorG1 < 16 Then
                        HexS = "0" & Hex(ColorG1)
                    Else
                        HexS = Hex(ColorG1)
                    End If
                    HexSG = HexSG + HexS

                    If ColorB1 < 16 Then
                        HexS = "0" & Hex(ColorB1)
                    Else
                        HexS = Hex(ColorB1)
                    End If
                    HexSB = HexSB + HexS
                    ColorR1 = 0
                    ColorG1 = 0
                    ColorB1 = 0
                End If
            Next
        Next
        Hexs1 = Hexs1 & HexSR & HexSG & HexSB
        Frame_Pli_Data = Hexs1
    End Function

    ''' <summary>
    ''' Builds the status line for one program entry from labels read from LanguageFile. With
    ''' ShowNow each label is followed by its value: FQ, the name ActonChr(DZ), SD + 1, TL followed
    ''' by "S", and "None" for BK = 0 or "Frame" plus the number otherwise; FQ = 1, SD = 2, TL = 5
    ''' and BK = 3 show 1, 3, 5S and Frame3. Without ShowNow only the labels appear. SysText_ini
    ''' must have filled ActonChr before a ShowNow call.
    ''' </summary>
    Public Function ADD_Char(ByVal FQ As Int16, ByVal DZ As Int16, ByVal SD As Int16, ByVal TL As Int16, _
                             ByVal BK As Int16, ByVal ShowNow As Boolean) As String
        Dim BK1 As String
        If BK = 0 Then
            BK1 = "None"
        Else
            BK1 = "Frame" & BK
        End If
        If ShowNow Then
            Return GetINI("Botext", "Labelchr0", LanguageFile) & ":" & FQ & "  " & GetINI("Botext", "Acton0", LanguageFile) & ":" & ActonChr(DZ) & "  " & GetINI("Botext", "SeepTEXT", LanguageFile) & ":" & (SD + 1) & "  " & GetINI("Botext", "StopTimeTEXT", LanguageFile) & ":" & TL & "S" & "  " & GetINI("Botext", "FrameTEXT", LanguageFile) & ":" & BK1 & "  "
        Else
            Return GetINI("Botext", "Labelchr0", LanguageFile) & ":" & FQ & "  " & GetINI("Botext", "Acton0", LanguageFile) & ":  " & GetINI("Botext", "SeepTEXT", LanguageFile) & ":" & "  " & GetINI("Botext", "StopTimeTEXT", LanguageFile) & ":" & "  " & GetINI("Botext", "FrameTEXT", LanguageFile) & ":" & "  "
        End If
    End Function

    ''' <summary>
    ''' Applies the language file to the UI: picks the font family by whether LanguageFile's path
    ''' contains "Korean", loads the 21 ActonChr names, and sets the text and font of MainForm's
    ''' menu and tool items from INI keys. It must run after LanguageFile is set and before
    ''' ADD_Char. It assigns no value and returns 0.
    ''' </summary>
    Public Function SysText_ini() As Int16
        Dim FontDX As Int16 = 10
        If InStr(LanguageFile, "Korean") Then
            FontNew = New System.Drawing.Font("宋体", FontDX)
        Else
            FontNew = New System.Drawing.Font("Arial", FontDX)
        End If

        ' The names are gathered in a temporary ToolStripComboBox whose items are then copied into
        ' ActonChr, sized to the item count.
        Dim L1 As New ToolStripComboBox

        L1.Items.Clear()

        For i1 As Int16 = 0 To 20
            L1.Items.Add(GetINI("Botext", "Acton" & (i1 + 1), LanguageFile))
        Next
        ReDim ActonChr(L1.Items.Count - 1)
        L1.Items.CopyTo(ActonChr, 0)
        L1.Dispose()
        Dim Strs1 As String
        Strs1 = GetINI("MENU", "FILE", LanguageFile)
        MainForm.FileTool.Text = Strs1

        MainForm.NewFile1.Text = GetINI("MENU", "NEWFILE", LanguageFile) '"新建文件"
        MainForm.OpenFile1.Text = GetINI("MENU", "OPENFILE", LanguageFile) '"打开文件"
        MainForm.SaveFile1.Text = GetINI("MENU", "SAVEFILE", LanguageFile) '"保存文件"
        MainForm.asSaveFile1.Text = GetINI("MENU", "SAVEAS", LanguageFile) '"文件另存为"
        MainForm.Exte1.Text = GetINI("MENU", "EXIT", LanguageFile) & "(&E)" ' "退出"
        MainForm.ToolT.Text = GetINI("MENU", "TOOL", LanguageFile) '"工具"
        MainForm.JiaoshiLED.Text = GetINI("MENU", "JIAOSHILED", LanguageFile) '"校时LED"
        MainForm.SendledTool2.Text = GetINI("MENU", "SENDLED", LanguageFile) '"发送节目到LED"
        MainForm.UPSend1.Text = GetINI("MENU", "UpanStr", LanguageFile) '"U盘制作"
        MainForm.LanguageT.Text = GetINI("MENU", "LANGUAGE", LanguageFile) '"语言"
        MainForm.LTOOLS0.Text = GetINI("MENU", "AUTOLANGUAGE", LanguageFile) '"跟随系统启动"
        MainForm.HelpTool.Text = GetINI("MENU", "HELP", LanguageFile) '"帮助"
        MainForm.AboutTool.Text = GetINI("MENU", "ABOUT", LanguageFile) '"关于"
        MainForm.FindLEDTool.Text = GetINI("MENU", "FINDLEDTOOL", LanguageFile) ' "寻找LED"
        MainForm.JiaoShiLED2.Text = GetINI("MENU", "LEDTIMER", LanguageFile) ' "LED校时"
        MainForm.SendLEDTool.Text = GetINI("MENU", "SENGLEDTOOL", LanguageFile) ' "发送节目到LED"
        MainForm.USBLEDTool.Text = GetINI("MENU", "UPan", LanguageFile) ' "U盘软件"
        MainForm.Exit2.Text = GetINI("MENU", "EXIT", LanguageFile)

        MainForm.WRTF1.Text = GetINI("TRForm", "TRLABELC38", LanguageFile) & GetINI("TRForm", "TRLABELC4", LanguageFile) '插入大小图片
        MainForm.WRTF1.Font = FontNew
        MainForm.TimeTool.Text = GetINI("TRForm", "TRLABELC38", LanguageFile) & GetINI("Botext", "CTRTEXT3", LanguageFile)
        MainForm.TimeTool.Font = FontNew
        MainForm.DateTool.Text = GetINI("TRForm", "TRLABELC38", LanguageFile) & GetINI("Botext", "CTRTEXT4", LanguageFile)
        MainForm.DateTool.Font = FontNew
        MainForm.THTool.Text = GetINI("TRForm", "TRLABELC38", LanguageFile) & GetINI("Botext", "CTRTEXT5", LanguageFile)

        MainForm.THTool.Font = FontNew
        MainForm.NewJM1.Text = GetINI("Botext", "CPRTEXT0", LanguageFile) '新建节目(&N)
        MainForm.NewJM1.Font = FontNew
        MainForm.NewJM2.Text = GetINI("Botext", "CPRTEXT0", LanguageFile) '新建节目(&N)
        MainForm.NewJM2.Font = FontNew

        MainForm.COPY1.Text = GetINI("Botext", "CPRTEXT1", LanguageFile) '复制(&C)
        MainForm.COPY1.Font = FontNew
        MainForm.COPY2.Text = GetINI("Botext", "CPRTEXT1", LanguageFile) '复制(&C)
        MainForm.COPY2.Font = FontNew

        MainForm.PASTE1.Text = GetINI("Botext", "CPRTEXT2", LanguageFile) '粘贴(&P)
        MainForm.PASTE1.Font = FontNew
        MainForm.PASTE2.Text = GetINI("Botext", "CPRTEXT2", LanguageFile) '粘贴(&P)
        MainForm.PASTE2.Font = FontNew
        MainForm.FileTool.Font = FontNew
        MainForm.NewFile1.Font = FontNew
        MainForm.OpenFile1.Font = FontNew
        MainForm.SaveFile1.Font = FontNew
        MainForm.asSaveFile1.Font = FontNew
        MainForm.Exte1.Font = FontNew
        MainForm.ToolT.Font = FontNew
        MainForm.JiaoshiLED.Font = FontNew
        MainForm.SendledTool2.Font = FontNew
        MainForm.UPSend1.Font = FontNew
        MainForm.LanguageT.Font = FontNew
        MainForm.LTOOLS0.Font = FontNew
        MainForm.HelpTool.Font = FontNew
        MainForm.AboutTool.Font = FontNew
        MainForm.FindLEDTool.Font = FontNew
        MainForm.JiaoShiLED2.Font = FontNew
        MainForm.SendLEDTool.Font = FontNew
        MainForm.Exit2.Font = FontNew
        MainForm.USBLEDTool.Font = FontNew

        ' The controls keep the 10-point font object; FontNew itself now becomes a 9-point font of
        ' the same family for code that reads it later.
        FontNew = New System.Drawing.Font(FontNew.Name, 9)
    End Function


    ''' <summary>
    ''' Runs the SQL in Sqlstring against the Jet database. With init the rows' LEDID values rebuild
    ''' the tree TrV1, one node per row named from the number in the ID, so "007" becomes "7.LED",
    ''' and the last node added ends up selected; no rows gives a single "1.LED" node. Without init
    ''' MainForm.Ri1 gets the JMDatas of the last row read. It returns 0.
    ''' </summary>
    Public Function FillListBox(ByVal Sqlstring As String, ByVal init As Boolean) As Int16
        Dim iCount As Int16
        Dim s_time As String
        Dim ificount As Boolean = False
        ' Ri1 is cleared first so an empty result leaves no earlier text behind.
        MainForm.Ri1.Text = ""
        NEW_ConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & NEW_DatabasePath & "Persist Security Info=False"
        Dim myCon As New OleDb.OleDbConnection(NEW_ConnString)
        myCon.Open()
        Dim myda As New OleDb.OleDbDataAdapter
        Dim myds As New DataSet
        myda.SelectCommand = New OleDb.OleDbCommand(Sqlstring, myCon)
        ' The query runs once here to fill a DataSet and again below through the reader.
        myda.Fill(myds)
        Dim mycom As New OleDb.OleDbCommand
        mycom.Connection = myCon
        mycom.CommandText = Sqlstring
        Dim dr As OleDb.OleDbDataReader = mycom.ExecuteReader()
        If init Then
            MainForm.TrV1.Nodes.Clear()
            While dr.Read
                s_time = dr("LEDID".ToString())
                MainForm.TrV1.Nodes.Add(Val(s_time) & ".LED")
                iCount = MainForm.TrV1.Nodes.Count - 1
                MainForm.TrV1.Nodes(iCount).EnsureVisible()
                MainForm.TrV1.Nodes(iCount).SelectedImageIndex = 0
                MainForm.TrV1.SelectedNode = MainForm.TrV1.Nodes(iCount)
                MainForm.TrV1.Nodes(iCount).ToolTipText = "LED"
                ificount = True
            End While
            If ificount = False Then
                MainForm.TrV1.Nodes.Add("1.LED")
                MainForm.TrV1.Nodes(0).EnsureVisible()
                MainForm.TrV1.Nodes(0).SelectedImageIndex = 0
                MainForm.TrV1.Nodes(0).ToolTipText = "LED"
            End If
        Else
            While dr.Read
                s_time = dr("JMDatas".ToString())
                MainForm.Ri1.Text = s_time
            End While
        End If
        ' The reader is closed before the connection it runs on.
        dr.Close()
        myCon.Close()
        myCon.Dispose()
    End Function

    ''' <summary>
    ''' Deletes the rows of LEDDATA for one LEDID, or every row when HDateSS is empty. Errors are
    ''' shown in MainForm.ZktextTool rather than thrown. It returns 0.
    ''' </summary>
    Public Function MDB_Delete(ByVal HDateSS As String) As Int16
        NEW_ConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & NEW_DatabasePath & "Persist Security Info=False"
        Try
            Dim mycom As New OleDb.OleDbCommand
            Dim myCon As New OleDb.OleDbConnection(NEW_ConnString)
            myCon.Open()
            If HDateSS = "" Then ' 清空数据库
                mycom.CommandText = "Delete From LEDDATA "
            Else
                mycom.CommandText = "Delete From LEDDATA WHERE LEDID = ?"
                ' OleDb binds ? placeholders by position, so the parameter name does not matter.
                mycom.Parameters.AddWithValue("@LEDID", HDateSS)
            End If
            mycom.Connection = myCon
            mycom.ExecuteNonQuery()
            myCon.Close()
        Catch ex As Exception
            MainForm.ZktextTool.Text = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Inserts a row of LEDID and the current text of MainForm.Ri1 into LEDDATA. Without a column
    ''' list the values fill the table's columns in order, so the table must have exactly these two
    ''' columns, the ID first. Errors go to ZktextTool; it returns 0.
    ''' </summary>
    Public Function MDB_AddNew(ByVal LEDID As String) As Int16
        Dim S1 As String
        S1 = MainForm.Ri1.Text
        NEW_ConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & NEW_DatabasePath & "Persist Security Info=False"
        Try
            Dim mycom As New OleDb.OleDbCommand
            Dim myCon As New OleDb.OleDbConnection(NEW_ConnString)
            myCon.Open()
            mycom.CommandText = "Insert Into LEDDATA Values (?, ?)"
            mycom.Parameters.AddWithValue("@LEDID", If(LEDID, ""))
            ' The text is bound as LongVarWChar, the OleDb type for Jet long-text columns, and a
            ' Nothing value becomes an empty string.
            mycom.Parameters.Add("@JMDatas", OleDb.OleDbType.LongVarWChar).Value = If(S1, "")
            mycom.Connection = myCon
            mycom.ExecuteNonQuery()
            myCon.Close()
        Catch ex As Exception
            MainForm.ZktextTool.Text = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Writes MainForm.Ri1's text into JMDatas of the LEDDATA row for LEDID, but only while
    ''' JM_Chang_Ture is set. Errors go to ZktextTool; it returns 0.
    ''' </summary>
    Public Function MDB_Chang(ByVal LEDID As String) As Int16
        If JM_Chang_Ture = True Then
            Dim S1 As String
            S1 = MainForm.Ri1.Text
            NEW_ConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & NEW_DatabasePath & "Persist Security Info=False"
            Try
                Dim mycom As New OleDb.OleDbCommand
                Dim myCon As New OleDb.OleDbConnection(NEW_ConnString)
                myCon.Open()
                mycom.CommandText = "update LEDDATA set JMDatas=? where(LEDID=?)"
                ' Parameters are bound by position, so JMDatas must be added before LEDID to match
                ' the order of the ? marks.
                mycom.Parameters.Add("@JMDatas", OleDb.OleDbType.LongVarWChar).Value = If(S1, "")
                mycom.Parameters.AddWithValue("@LEDID", If(LEDID, ""))
                mycom.Connection = myCon
                mycom.ExecuteNonQuery()
                myCon.Close()
            Catch ex As Exception
                MainForm.ZktextTool.Text = ex.Message
            End Try
        End If
    End Function

    ''' <summary>
    ''' Pads an ID to at least three digits: 7 gives "007", 42 gives "042", and 123 or 1234 come
    ''' back as they are. A negative ID is below 10, so -5 gives "00-5".
    ''' </summary>
    Public Function ID_Str(ByVal ID As Integer) As String
        If ID < 10 Then
            Return "00" & ID
        ElseIf ID < 100 Then
            Return "0" & ID
        Else
            Return ID
        End If
    End Function

    ''' <summary>
    ''' Saves the edited program when JM_Chang_Ture is set: MainForm.SAVE_JMDATA runs first, then
    ''' Ri1 is either saved as an RTF file to NEW_DataFile when Softwold_Type is "JYMS", or written
    ''' to the database row NEW_ID_char. The flag is cleared afterwards in every case. It returns 0.
    ''' </summary>
    Public Function JM_Save() As Int16
        If JM_Chang_Ture = True Then
            MainForm.SAVE_JMDATA()
            If Softwold_Type = "JYMS" Then
                MainForm.Ri1.SaveFile(NEW_DataFile)
            Else
                ' Every ' becomes #[, so "it's" is stored as "it#[s". Assigning Text also replaces
                ' Ri1's content with plain text, dropping its formatting.
                MainForm.Ri1.Text = Replace(MainForm.Ri1.Text, "'", "#[", 1)
                ' MDB_Chang checks JM_Chang_Ture itself, so the flag must still be set here and is
                ' only cleared after the call.
                MDB_Chang(NEW_ID_char)
            End If
        End If
        JM_Chang_Ture = False
    End Function

End Module
