''' <summary>
''' Imports a plain-text file into the main form's program text as numbered segments. Each segment
''' holds the text as centered red RTF, plus tags for the LED_X by LED_Y display and a font choice.
''' With RB1 selected, each file line becomes a segment, or each pair of lines when the check box is
''' ticked. With RB2 selected, all lines are joined and cut into width-limited chunks, which are
''' paired when the check box is ticked. Both paths build each segment through TXT_NEW_DTJM and end
''' with a count tag, and Button1 passes the result to the main form and closes this form.
''' </summary>
Public Class JBForm1

    ''' <summary>
    ''' Only digits and backspace get through. For a digit, if the value already shows two
    ''' characters, the whole text is selected so the typed digit replaces it; for example, 12
    ''' followed by 5 gives 5 rather than 125.
    ''' </summary>
    Private Sub NU1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NU1.KeyPress
        If Char.IsNumber(e.KeyChar) = True Or e.KeyChar = Chr(8) Then
            If Char.IsNumber(e.KeyChar) = True Then
                Dim strNumValue As String
                strNumValue = NU1.Value
                ' 如果控件内容为空串，退出，如果为2格式数字，就全部选择    
                If strNumValue = [String].Empty Then
                    Return
                Else
                    If strNumValue.Length = 2 Then
                        NU1.Select(0, 2)
                    End If
                End If
            End If
            Return
        End If

        Select Case e.KeyChar
            ' 如果是数字，退出一下    
            Case "0"c To "9"c
                Return
            Case Else
                ' Any key that is neither a digit nor backspace is marked handled, so the control
                ' never receives it.
                e.Handled = True
                Return
        End Select
    End Sub

    Private Sub JBForm1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Runs on every close, including after a successful import, so the main form is always
        ' re-enabled and its panel gets focus.
        MainForm.Enabled = True
        MainForm.FPanel1.Focus()
    End Sub

    Private Sub JBForm1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim maxLH As Integer = My.Computer.Screen.Bounds.Height
        Dim maxLW As Integer = My.Computer.Screen.Bounds.Width
        ' The form is centered horizontally and placed 100 pixels above vertical center; for
        ' example, a 768-high screen and a 400-high form give 84. A result at or above the top
        ' edge, such as -50 for a 600 screen and a 500 form, is clamped to 20.
        Me.Top = ((maxLH - Me.Height) / 2) - 100
        If Me.Top <= 0 Then Me.Top = 20
        Me.Left = (maxLW - Me.Width) / 2
        '语言文字 
        Me.Text = GetINI("Botext", "CLDTXT0", LanguageFile)
        RB1.Text = GetINI("Botext", "CLDTXT1", LanguageFile)
        RB2.Text = GetINI("Botext", "CLDTXT2", LanguageFile)
        Label1.Text = GetINI("Botext", "CLDTXT4", LanguageFile)
        Label2.Text = GetINI("Botext", "CLDTXT5", LanguageFile)
        CheckBox1.Text = GetINI("Botext", "CLDTXT3", LanguageFile)
        '默认
        RB1.Checked = True
        NU1.Value = 4
    End Sub

    Private Sub RB1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB1.CheckedChanged
        ' Each handler acts only when its own button becomes checked, so Panel1 is enabled exactly
        ' while RB2 is selected.
        If RB1.Checked Then Panel1.Enabled = False
    End Sub

    Private Sub RB2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB2.CheckedChanged
        If RB2.Checked Then Panel1.Enabled = True
    End Sub

    ''' <summary>
    ''' Reads the file as UTF-8 and writes one segment per trimmed line, or per pair of lines when
    ''' Li is True. Each segment is wrapped in matching [JM-NEWn] tags on its own line, after the
    ''' logo and size header.
    ''' </summary>
    Public Function TXT_NEW_ALLJM(ByVal path As String, ByVal Li As Boolean) As String
        Dim tEXT As String = "[logo=LCY]www.vendor.example[logo=LCY]" & "  " & "[LED_X_NOW]" & LED_X & "[LED_X_NOW]" & "  " & "[LED_Y_NOW]" & LED_Y & "[LED_Y_NOW]"
        Dim JMC As Short = 1
        Dim JMNT As String
        Dim JMS As String
        Dim Strline(1) As String

        ' The extension is taken from the last four characters, so only .txt or .TXT is read; any
        ' other ending returns just the header, with no count tag.
        JMS = Mid(path, path.Length - 4 + 1, 4)
        If JMS = ".txt" Or JMS = ".TXT" Then
            Dim sr As New System.IO.StreamReader(path, System.Text.Encoding.UTF8) '（string path, System.Text.Encoding encoding)
            Do While Not sr.Peek = -1
                Strline(0) = sr.ReadLine()
                JMNT = Trim(Strline(0))
                If Li = False Then
                    tEXT &= "[JM-NEW" & JMC & "]"
                    tEXT &= TXT_NEW_DTJM(JMNT)
                    tEXT &= "[JM-NEW" & JMC & "]"
                    tEXT &= vbNewLine
                Else
                    ' The next line is consumed here as well, so an odd final line forms a segment
                    ' by itself; for example, five lines give segments 1-2, 3-4 and 5.
                    If Not sr.Peek = -1 Then
                        Strline(0) = sr.ReadLine()
                        JMNT = JMNT & vbNewLine & Trim(Strline(0))
                    End If
                    tEXT &= "[JM-NEW" & JMC & "]"
                    tEXT &= TXT_NEW_DTJM(JMNT)
                    tEXT &= "[JM-NEW" & JMC & "]"
                    tEXT &= vbNewLine
                End If
                JMC = JMC + 1
                ' After segment 1000 is written, JMC becomes 1001 and the loop stops, so JMC - 1
                ' below equals the number of segments written.
                If JMC > 1000 Then
                    Exit Do
                End If
            Loop
            sr.Close()
            tEXT &= "[LED_JM_Longs]" & JMC - 1 & "[LED_JM_Longs]"
        ElseIf JMS = ".rtf" Or JMS = ".RTF" Then
        End If
        Return tEXT
    End Function

    ''' <summary>
    ''' Builds one segment: a fixed header with the area size at position 0,0, a font tag, a color
    ''' tag and Txt rendered as RTF by an off-screen rich text box.
    ''' </summary>
    Public Function TXT_NEW_DTJM(ByVal Txt As String) As String
        Dim myFont As Font
        Dim rich As New MonoStandIns.RtfRichTextBox
        rich.Text = Txt
        ' The formatting below applies only to the selection, so selecting everything first gives
        ' every character the same font, color and alignment.
        rich.SelectAll()
        '----------------------------------------------------------------------------------------
        Dim tEXT As String = "1011 [FQSX1]" & LED_X & "[FQSX1]" & " [FQSY1]" & LED_Y & "[FQSY1]" & " [FQLX1]0[FQLX1]" & " [FQLY1]0[FQLY1]"
        tEXT &= "[FQ001]"
        tEXT &= "0"
        tEXT &= "01"
        tEXT &= "03"
        tEXT &= "03"
        tEXT &= "00"
        tEXT &= "  " & "[ZK-TXT]"
        tEXT &= "1"
        tEXT &= "1"
        tEXT &= "0"
        '----------------------------------------------------------------------------------------

        If CheckBox1.Checked = True Then
            If LED_Y = 24 Then
                tEXT &= "[TFONT]" & "12x12" & "[TFONT]" & "  "
                myFont = New Font("Arial", 9, FontStyle.Regular)
            Else
                tEXT &= "[TFONT]" & "16x16" & "[TFONT]" & "  "
                myFont = New Font("Arial", 12, FontStyle.Regular)
            End If
        Else
            If LED_Y = 24 Then
                tEXT &= "[TFONT]" & "24x24B" & "[TFONT]" & "  "
                myFont = New Font("Arial", 18, FontStyle.Bold)
            Else
                tEXT &= "[TFONT]" & "16x16" & "[TFONT]" & "  "
                myFont = New Font("Arial", 12, FontStyle.Regular)
            End If
        End If

        rich.SelectionFont = myFont
        rich.SelectionColor = System.Drawing.Color.Red
        rich.SelectionAlignment = HorizontalAlignment.Center
        rich.SelectionStart = rich.TextLength
        tEXT &= "[TXT_FCOLOR]" & "1" & "[TXT_FCOLOR]" & "  "
        tEXT &= "[TXTDATA]" & rich.Rtf & "[TXTDATA]" & "  "
        tEXT &= "[ZK-TXT]" & "  "
        tEXT &= "[FQ001]" & "  "
        ' The font and rich box are disposed only after rich.Rtf has been copied into the result.
        myFont.Dispose()
        rich.Dispose()
        Return tEXT
    End Function

    ''' <summary>
    ''' Produces the same layout as TXT_NEW_ALLJM but ignores line breaks: all trimmed lines are
    ''' joined and then cut into chunks of at most NU1.Value * 2 units. The ListBox serves only as
    ''' an in-memory chunk list.
    ''' </summary>
    Public Function Read_File_P(ByVal path As String) As String
        Dim tLst As New ListBox
        Dim JMNT As String = "[logo=LCY]www.vendor.example[logo=LCY]" & "  " & "[LED_X_NOW]" & LED_X & "[LED_X_NOW]" & "  " & "[LED_Y_NOW]" & LED_Y & "[LED_Y_NOW]"
        Dim tt As String = ""
        Dim JMS As String
        Dim Strline(1) As String
        Dim jmc As Integer = 1
        Dim ts As Short

        tLst.Items.Clear()
        JMS = Mid(path, path.Length - 4 + 1, 4)

        If JMS = ".txt" Or JMS = ".TXT" Then
            Dim sr As New System.IO.StreamReader(path, System.Text.Encoding.UTF8) '（string path, System.Text.Encoding encoding)
            Do While Not sr.Peek = -1
                Strline(0) = sr.ReadLine()
                Strline(0) = Trim(Strline(0))
                tt = tt & Strline(0)
            Loop
            sr.Close()
        ElseIf JMS = ".rtf" Or JMS = ".RTF" Then
        End If

        ' An empty or non-.txt file returns only the header, with no segments and no count tag.
        If tt = "" Then GoTo jmk

        tt = Replace(tt, vbNewLine, "")
        Dim y As Short = 0
        Dim zby As Short
        Dim m As String = ""
        Do While Not jmc > tt.Length
            Dim st As String = Mid(tt, jmc, 1)
            ' Characters with an Asc value above 15 count as one unit and all others count as two.
            ' A character that would pass the limit starts the next chunk; for example, NU1 = 4
            ' sets the limit to 8, so ten one-unit characters split into eight and two.
            If Asc(st) > 15 Then
                zby = 1
            Else
                zby = 2
            End If
            y = y + zby
            If y <= NU1.Value * 2 Then
                m = m & st
            Else
                tLst.Items.Add(m)
                y = zby
                m = st
            End If
            jmc = jmc + 1
        Loop
        ' y is nonzero whenever tt had any character, so the last partial chunk is kept.
        If y Then
            tLst.Items.Add(m)
        End If

        If CheckBox1.Checked = True Then
            Dim tmp As String
            For ts = 0 To tLst.Items.Count - 1
                tmp = tLst.Items(ts).ToString
                ' In two-row mode consecutive chunks are joined into one segment, and ts is
                ' advanced so the second chunk is not used again; segment ts \ 2 + 1 then numbers
                ' the segments 1, 2, 3.
                If Not ts + 1 > tLst.Items.Count - 1 Then
                    tmp = tmp & vbNewLine & tLst.Items(ts + 1).ToString
                    ts = ts + 1
                End If
                ' Setting ts to Count ends the loop once the segment number would reach 1000.
                If ts \ 2 + 1 < 1000 Then
                    JMNT &= "[JM-NEW" & ts \ 2 + 1 & "]"
                    JMNT &= TXT_NEW_DTJM(tmp)
                    JMNT &= "[JM-NEW" & ts \ 2 + 1 & "]"
                    JMNT &= vbNewLine
                Else
                    ts = tLst.Items.Count
                End If
            Next
        Else
            For ts = 0 To tLst.Items.Count - 1
                If ts + 1 < 1000 Then
                    JMNT &= "[JM-NEW" & ts + 1 & "]"
                    JMNT &= TXT_NEW_DTJM(tLst.Items(ts).ToString)
                    JMNT &= "[JM-NEW" & ts + 1 & "]"
                    JMNT &= vbNewLine
                Else
                    ts = tLst.Items.Count
                End If
            Next
        End If
        ' The count is the number of segments written: two chunks make one in two-row mode, and at
        ' most 999 are written.
        JMNT &= "[LED_JM_Longs]" & Math.Min(If(CheckBox1.Checked, (tLst.Items.Count + 1) \ 2, tLst.Items.Count), 999) & "[LED_JM_Longs]"
jmk:
        Return JMNT
    End Function
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Li As Boolean = False
        Dim aryFileNames As String()
        Dim FileDlg As New OpenFileDialog
        With FileDlg
            .Filter = GetINI("MENU", "LABEL77", LanguageFile) & "(*.txt)|*.txt"
            .FilterIndex = 1
            .Title = GetINI("MENU", "LABEL78", LanguageFile)
            .Multiselect = True
            .ReadOnlyChecked = False
            .ShowReadOnly = True
        End With
        If FileDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Widths above 20 are reset to the default of 4 before importing.
            If NU1.Value > 20 Then
                NU1.Value = 4
            End If
            ' Several files may be selected, but only the first is imported, and its path is saved
            ' under System/Path in SySpath.
            aryFileNames = FileDlg.FileNames
            Dim strpath As String = ""
            strpath = aryFileNames(0)
            WriteINI("System", "Path", strpath, SySpath)
            If CheckBox1.Checked = True Then
                Li = True
            End If
            If RB1.Checked Then
                ' The chosen builder's output replaces Ri1's text before Win_ini runs.
                MainForm.Ri1.Text = TXT_NEW_ALLJM(strpath, Li)
            Else
                MainForm.Ri1.Text = Read_File_P(strpath)
            End If
            MainForm.Win_ini(True) 'True 代表会窗体上控件
            JM_Chang_Ture = True
            ' Closing runs JBForm1_FormClosed, while cancelling the file dialog leaves this form
            ' open.
            Me.Close()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
