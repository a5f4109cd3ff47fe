''' <summary>
''' Runs a two-step dialog that divides an LED_X by LED_Y area into up to four zones from one of
''' twelve preset layouts, then lets the user resize them before the result is copied into the
''' shared LED_FQ_* state. In step one, Ra1..Ra12 set FQ_New, and Button2 calls FQ_ini to fill
''' FQ_WZ, FQ_Size and FQ_NUM; a one-zone layout and types 6 and 7 finish at once. Step two
''' (FQ_ini_New) shows a coloured preview built by ADD_YL, where Radi1..Radi4 pick a zone whose size
''' is loaded into TraX and TraY with limits from FQ_Ed, and the ValueChanged handlers resize the
''' neighbouring zones and rebuild the preview. FS_ini blocks those handlers while values are set in
''' code, and WinD_char with WinD_OK tells FormClosed what to write back. FQ_ini_Load is a second
''' entry that reads a saved layout from LED_NEW_RTF_JM and goes straight to step two with WinD_char
''' set to "STOK".
''' </summary>
Public Class FXForm
    ''' <summary>
    ''' Dialog state read by Button2 and FormClosed: "" while in step one, "OK" once step two holds
    ''' a layout built here, and "STOK" after FQ_ini_Load.
    ''' </summary>
    Dim WinD_char As String = ""
    ''' <summary>
    ''' Set only by Button2 just before it closes the form; if it stays False, FormClosed blanks
    ''' WinD_char and discards every change.
    ''' </summary>
    Dim WinD_OK As Boolean = False
    ''' <summary>
    ''' Only "OK" and "STOK", confirmed with Button2 (WinD_OK), change the project. On "STOK" each
    ''' zone n (1-based) is written under [FQSXn], [FQSYn], [FQLXn] and [FQLYn]. MainForm is
    ''' re-enabled on every close path, Cancel and the close box included.
    ''' </summary>
    Private Sub FXForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not WinD_OK Then WinD_char = ""
        If WinD_char = "OK" Then
            ' FQ_New is the layout type chosen or loaded here; on "OK" the zone geometry itself
            ' was already copied into LED_FQ_Size and LED_FQ_WZ by Button2.
            LED_FQ_Type = FQ_New
            MainForm.ADD_JM(False, True)
        ElseIf WinD_char = "STOK" Then
            LED_FQ_Type = FQ_New
            Dim k As Short
            ' LED_FQ_NuB was set from FQ_NUM by Button2, so for three zones k runs 0 to 2 and
            ' writes keys 1 to 3; each call's returned string becomes the whole new text of
            ' LED_NEW_RTF_JM.
            For k = 0 To LED_FQ_NuB - 1
                LED_NEW_RTF_JM.Text = Save_Find_Chr_Datas("[FQSX" & k + 1 & "]", LED_FQ_Size(k).Width, False)
                LED_NEW_RTF_JM.Text = Save_Find_Chr_Datas("[FQSY" & k + 1 & "]", LED_FQ_Size(k).Height, False)
                LED_NEW_RTF_JM.Text = Save_Find_Chr_Datas("[FQLX" & k + 1 & "]", LED_FQ_WZ(k).X, False)
                LED_NEW_RTF_JM.Text = Save_Find_Chr_Datas("[FQLY" & k + 1 & "]", LED_FQ_WZ(k).Y, False)
            Next
            ' Runs only after every zone key has been written, so it sees the complete text.
            MainForm.Win_ini_DT()
        End If
        MainForm.Enabled = True
        MainForm.FPanel1.Focus()
    End Sub
    ''' <summary>
    ''' Fills every caption from section "Botext" of LanguageFile through GetINI and gives each
    ''' control the same 9-point font, chosen by whether the LanguageFile path contains "Korean".
    ''' GroupBox2 starts with the step-one caption FXRTEXT2, and Button1_Click sets it back to that;
    ''' Button2 switches it to FXRTEXT3 for step two.
    ''' </summary>
    Function Form2_ini() As Short '窗体1多国语言定义
        Dim newfont As Font
        Dim fntsz As Short = 9
        ' InStr returns the 1-based position or 0, so any match counts as True;
        ' CompareMethod.Binary makes the match case-sensitive.
        If InStr(LanguageFile, "Korean", CompareMethod.Binary) Then '判断是否韩文
            newfont = New Font("宋体", fntsz)  '韩文 宋体 9
        Else
            newfont = New Font("Arial", fntsz) '英文  ARIAL 9
        End If
        GroupBox1.Text = GetINI("Botext", "FXRTEXT1", LanguageFile)
        GroupBox1.Font = newfont
        Label1.Text = "1." & GetINI("Botext", "FXRTEXT2", LanguageFile)
        Label1.Font = newfont
        Label2.Text = "2." & GetINI("Botext", "FXRTEXT3", LanguageFile)
        Label2.Font = newfont
        Button1.Text = "<< " & GetINI("Botext", "FXRTEXT4", LanguageFile)
        Button1.Font = newfont
        ' This starting caption is replaced by Ra2_CheckedChanged once a layout radio is checked.
        Button2.Text = "OK"
        Button2.Font = newfont
        GroupBox2.Text = GetINI("Botext", "FXRTEXT2", LanguageFile)
        GroupBox2.Font = newfont
        Radi1.Text = GetINI("Botext", "FXRTEXT6", LanguageFile) & " I"
        Radi1.Font = newfont
        Radi2.Text = GetINI("Botext", "FXRTEXT6", LanguageFile) & " II"
        Radi2.Font = newfont
        Radi3.Text = GetINI("Botext", "FXRTEXT6", LanguageFile) & " III"
        Radi3.Font = newfont
        Radi4.Text = GetINI("Botext", "FXRTEXT6", LanguageFile) & " IV"
        Radi4.Font = newfont
        Me.Text = GetINI("Botext", "FXRTEXT6", LanguageFile)

    End Function


    ''' <summary>
    ''' Makes the form 718 wide and centres it horizontally over MainForm, 40 pixels below its top;
    ''' for example, with MainForm 1000 wide, Left = MainForm.Left + (1000 - 718) / 2 =
    ''' MainForm.Left + 141.
    ''' </summary>
    Private Sub FXForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Width = 420 + 298
        Me.Top = MainForm.Top + 40
        Me.Left = MainForm.Left + ((MainForm.Width) - Me.Width) / 2
        GroupBox2.Width = 298 + 272

        LED_FQ_Ture = False
        ' Button1 (back) is enabled only by Button2, once step two has been reached.
        Button1.Enabled = False
        Form2_ini() '念语言包

    End Sub

    ''' <summary>
    ''' Restores a saved layout from LED_NEW_RTF_JM.Text: character 1 is the zone count and
    ''' characters 2 to 3 are the layout type, so text starting "312" gives FQ_NUM 3 and FQ_New 12.
    ''' Zone i (1-based) is read from [FQSXi], [FQSYi], [FQLXi] and [FQLYi] into index i - 1, using
    ''' the same keys FormClosed writes.
    ''' </summary>
    Function FQ_ini_Load() As Short
        Dim newini As String = LED_NEW_RTF_JM.Text '获取文件内容
        ' The count is a single character, so it is read as one digit.
        FQ_NUM = Mid(newini, 1, 1) '以后分区的数量改为1个字符 不到24个
        FQ_New = Val(Mid(newini, 2, 2)) '以后选择的分区 TYPE 也只有9种！
        Dim i, x, y As Short
        For i = 1 To FQ_NUM
            x = Val(Find_Chr_Datas(newini, "[FQSX" & i & "]"))
            y = Val(Find_Chr_Datas(newini, "[FQSY" & i & "]"))
            FQ_Size(i - 1).Width = x
            FQ_Size(i - 1).Height = y
            x = Val(Find_Chr_Datas(newini, "[FQLX" & i & "]"))
            y = Val(Find_Chr_Datas(newini, "[FQLY" & i & "]"))
            FQ_WZ(i - 1).X = x
            FQ_WZ(i - 1).Y = y
        Next
        Button1.Enabled = False
        ' Builds the step-two preview from the values just loaded, not from the FQ_ini presets,
        ' because FQ_ini runs only while WinD_char is "".
        FQ_ini_New()
        ' Must come after FQ_ini_New, which sets WinD_char to "OK"; this overrides it so
        ' FormClosed writes the zone keys back.
        WinD_char = "STOK"
    End Function

    ''' <summary>
    ''' Switches the dialog to step two: hides Pan1, shows Pan2 in its place, rebuilds the preview
    ''' and enables the spinners that fit the layout type. FS_ini is False during setup, so spinner
    ''' changes made here do not rebuild the layout, and it is True again at the end.
    ''' </summary>
    Function FQ_ini_New() As Short
        WinD_char = "OK"
        FS_ini = False
        ' YLP starts as an unnamed Panel and only ADD_YL names it "PAN", so a non-empty name means
        ' a preview exists and must be disposed before a new one is added to Pi1.
        If Not YLP.Name = "" Then
            YLP.Dispose()
        End If
        Pan1.Visible = False
        Pan2.Location = Pan1.Location
        Pan2.Visible = True
        Button2.Text = "OK"
        ADD_YL() '增加预览图

        Label1.Enabled = False
        Label2.Enabled = True
        ' Types 2 to 4 split only across X, types 5 to 7 only across Y, and types 8 to 10 use
        ' both; FQ_New 11 takes the fourth branch, and 1 and 12 leave the Enabled states
        ' unchanged. FQ_Ed, called from the Radi1 handler just below, may set them again for types
        ' 8 to 12.
        If FQ_New = 2 Or FQ_New = 3 Or FQ_New = 4 Then
            TraX.Enabled = True
            TraY.Enabled = False
        ElseIf FQ_New = 5 Or FQ_New = 6 Or FQ_New = 7 Then
            TraY.Enabled = True
            TraX.Enabled = False
        ElseIf FQ_New = 8 Or FQ_New = 9 Or FQ_New = 10 Then
            TraY.Enabled = True
            TraX.Enabled = True
        ElseIf FQ_New = 10 Or FQ_New = 11 Then
            TraY.Enabled = False
            TraX.Enabled = True
        Else
        End If
        ' Checking Radi1 runs Radi1_CheckedChanged, which loads zone 1 into the spinners. It is
        ' cleared first, so this also happens when Radi1 was still checked from an earlier step 2.
        Radi1.Checked = False
        Radi1.Checked = True
        FS_ini = True
    End Function

    ''' <summary>
    ''' In step one (WinD_char ""), this builds the preset with FQ_ini. A one-zone layout or type 6
    ''' or 7 is then committed at once; any other type moves to step two. The next click, with
    ''' WinD_char "OK" or "STOK", commits the resized zones. FQ_ini does not run again on that
    ''' click, so the user's edits are kept.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Button1.Enabled = True
        If WinD_char = "" Then
            FQ_ini()
        End If
        If WinD_char = "OK" Or WinD_char = "STOK" Or FQ_NUM = 1 Or FQ_New = 6 Or FQ_New = 7 Then
            If FQ_NUM = 1 Or FQ_New = 6 Or FQ_New = 7 Then
                ' Marks the immediate finish as a new layout, so FormClosed takes the "OK" branch
                ' even for a loaded "STOK" layout of these types.
                WinD_char = "OK"
            End If
            ' Only the first FQ_NUM entries are copied; higher indices of LED_FQ_Size and
            ' LED_FQ_WZ keep their earlier contents.
            LED_FQ_NuB = FQ_NUM '以后分区的数量
            Dim i As Short
            For i = 0 To FQ_NUM - 1
                LED_FQ_Size(i) = FQ_Size(i)
                LED_FQ_WZ(i) = FQ_WZ(i)
            Next
            JM_Chang_Ture = True
            ' Must be set before Close, because FormClosed runs inside Close and reads it.
            WinD_OK = True
            Me.Close()
        Else
            FQ_ini_New()
            GroupBox2.Text = GetINI("Botext", "FXRTEXT3", LanguageFile)
        End If
    End Sub

    ''' <summary>
    ''' Returns to step one. Blanking WinD_char makes the next Button2 click run FQ_ini again, which
    ''' replaces any resizing with the preset. The spinner maxima go back to LED_X + 4 and LED_Y +
    ''' 4, replacing the tighter limits FQ_Ed set.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Button1.Enabled = False
        Pan1.Visible = True
        Pan2.Visible = False
        Label1.Enabled = True
        Label2.Enabled = False
        WinD_char = ""
        Button2.Text = GetINI("Botext", "FXRTEXT5", LanguageFile) & " >>"
        GroupBox2.Text = GetINI("Botext", "FXRTEXT2", LanguageFile)
        TraX.Maximum = LED_X + 4
        TraY.Maximum = LED_Y + 4
    End Sub

    ''' <summary>
    ''' Fills FQ_WZ (top-left corners) and FQ_Size for preset type FQ_New and sets FQ_NUM. Any other
    ''' value leaves all three unchanged. Halves use integer division, so with LED_X 128 type 2
    ''' gives zones at x 0 and 64, each 64 wide and LED_Y high.
    ''' </summary>
    Function FQ_ini() As Short
        If FQ_New = 1 Then
            FQ_WZ(0) = New Point(0, 0)
            FQ_Size(0) = New Size(LED_X, LED_Y)
            FQ_NUM = 1
        ElseIf FQ_New = 2 Then

            FQ_WZ(0) = New Point(0, 0)
            FQ_WZ(1) = New Point(LED_X \ 2, 0)
            FQ_Size(0) = New Size(LED_X \ 2, LED_Y)
            FQ_Size(1) = New Size(LED_X \ 2, LED_Y)
            FQ_NUM = 2
        ElseIf FQ_New = 3 Then
            FQ_WZ(0) = New Point(0, 0)
            FQ_WZ(1) = New Point(32, 0)
            FQ_WZ(2) = New Point(64, 0)
            FQ_Size(0) = New Size(32, LED_Y)
            FQ_Size(1) = New Size(32, LED_Y)
            FQ_Size(2) = New Size(LED_X - 64, LED_Y)
            FQ_NUM = 3
        ElseIf FQ_New = 4 Then
            FQ_WZ(0) = New Point(0, 0)
            FQ_WZ(1) = New Point(24, 0)
            FQ_WZ(2) = New Point(48, 0)
            FQ_WZ(3) = New Point(72, 0)
            FQ_Size(0) = New Size(24, LED_Y)
            FQ_Size(1) = New Size(24, LED_Y)
            FQ_Size(2) = New Size(24, LED_Y)
            FQ_Size(3) = New Size(LED_X - 72, LED_Y)
            FQ_NUM = 4
        ElseIf FQ_New = 5 Then
            FQ_WZ(0) = New Point(0, 0)
            FQ_WZ(1) = New Point(0, LED_Y \ 2)
            FQ_Size(0) = New Size(LED_X, LED_Y \ 2)
            FQ_Size(1) = New Size(LED_X, LED_Y \ 2)
            FQ_NUM = 2
        ElseIf FQ_New = 6 Then
            FQ_WZ(0) = New Point(0, 0)
            FQ_WZ(1) = New Point(0, 16)
            FQ_WZ(2) = New Point(0, 32)
            FQ_Size(0) = New Size(LED_X, 16)
            FQ_Size(1) = New Size(LED_X, 16)
            FQ_Size(2) = New Size(LED_X, 16)
            FQ_NUM = 3
        ElseIf FQ_New = 7 Then
            FQ_WZ(0) = New Point(0, 0)
            FQ_WZ(1) = New Point(0, 12)
            FQ_WZ(2) = New Point(0, 12 * 2)
            FQ_WZ(3) = New Point(0, 12 * 3)
            FQ_Size(0) = New Size(LED_X, 12)
            FQ_Size(1) = New Size(LED_X, 12)
            FQ_Size(2) = New Size(LED_X, 12)
            FQ_Size(3) = New Size(LED_X, 12)
            FQ_NUM = 4
        ElseIf FQ_New = 8 Then
            FQ_WZ(0) = New Point(0, 0)
            FQ_WZ(1) = New Point(32, 0)
            FQ_WZ(2) = New Point(32, LED_Y \ 2)
            FQ_Size(0) = New Size(32, LED_Y)
            FQ_Size(1) = New Size(LED_X - 32, LED_Y \ 2)
            FQ_Size(2) = New Size(LED_X - 32, LED_Y \ 2)
            FQ_NUM = 3
        ElseIf FQ_New = 9 Then
            FQ_WZ(0) = New Point(0, 0)
            FQ_WZ(1) = New Point(0, LED_Y \ 2)
            FQ_WZ(2) = New Point(LED_X - 32, 0)
            FQ_Size(0) = New Size(LED_X - 32, LED_Y \ 2)
            FQ_Size(1) = New Size(LED_X - 32, LED_Y \ 2)
            FQ_Size(2) = New Size(32, LED_Y)
            FQ_NUM = 3
        ElseIf FQ_New = 10 Then
            FQ_WZ(0) = New Point(0, 0)
            FQ_WZ(1) = New Point(32, 0)
            FQ_WZ(2) = New Point(32, LED_Y \ 2)
            FQ_WZ(3) = New Point(64, 0)
            FQ_Size(0) = New Size(32, LED_Y)
            FQ_Size(1) = New Size(32, LED_Y \ 2)
            FQ_Size(2) = New Size(32, LED_Y \ 2)
            FQ_Size(3) = New Size(LED_X - 64, LED_Y)
            FQ_NUM = 4
        ElseIf FQ_New = 11 Then
            FQ_WZ(0) = New Point(0, 0)
            FQ_WZ(1) = New Point(32, 0)
            FQ_WZ(2) = New Point(32, 16)
            FQ_WZ(3) = New Point(32, 32)
            FQ_Size(0) = New Size(32, LED_Y)
            FQ_Size(1) = New Size(LED_X - 32, 16)
            FQ_Size(2) = New Size(LED_X - 32, 16)
            FQ_Size(3) = New Size(LED_X - 32, LED_Y - 32)
            FQ_NUM = 4
        ElseIf FQ_New = 12 Then
            FQ_WZ(0) = New Point(0, 0)
            FQ_WZ(1) = New Point(0, 16)
            FQ_WZ(2) = New Point(0, 32)
            FQ_WZ(3) = New Point(LED_X - 32, 0)
            FQ_Size(0) = New Size(LED_X - 32, 16)
            FQ_Size(1) = New Size(LED_X - 32, 16)
            FQ_Size(2) = New Size(LED_X - 32, LED_Y - 32)
            FQ_Size(3) = New Size(32, LED_Y)
            FQ_NUM = 4
        End If
    End Function

    ''' <summary>
    ''' Turns a Size's ToString form, such as "{Width=64, Height=32}", into "X:64, Y:32" for the
    ''' preview labels.
    ''' </summary>
    Function FQ_Size_Chr(ByVal FQ As Size) As String
        Dim i As String = FQ.ToString
        i = Replace(i, "Width=", "X:")
        i = Replace(i, "Height=", "Y:")
        i = Replace(i, "{", "")
        i = Replace(i, "}", "")
        Return i
    End Function

    ''' <summary>
    ''' Number of zones in use; ADD_YL and Button2 read only indices 0 to FQ_NUM - 1.
    ''' </summary>
    Private FQ_NUM As Short = 1
    ''' <summary>
    ''' Layout type 1 to 12, set from the Ra radio names or from saved text.
    ''' </summary>
    Private FQ_New As Short = 1
    ''' <summary>
    ''' Zone n (1-based) is stored at index n - 1; the shown code reads indices 0 to 3, as positions
    ''' in pixels inside the preview panel.
    ''' </summary>
    Private FQ_WZ(5) As Point
    Private FQ_Size(5) As Size
    ''' <summary>
    ''' Places one preview PictureBox from its name: "Pli3" gives index 2, and it gets FQ_Size(2),
    ''' FQ_WZ(2), yellow, and its size text in Lab3. An index above 3 gets geometry but no colour or
    ''' label.
    ''' </summary>
    Function FQ_YL_ini(ByVal Pli As PictureBox) As Short
        Dim i As Short = Val(Replace(Pli.Name, "Pli", "")) - 1
        Pli.Size = FQ_Size(i)
        Pli.Location = FQ_WZ(i)
        If i = 0 Then
            Pli.BackColor = Color.Red
            Lab1.Text = FQ_Size_Chr(FQ_Size(i))
        ElseIf i = 1 Then
            Pli.BackColor = Color.Lime
            Lab2.Text = FQ_Size_Chr(FQ_Size(i))
        ElseIf i = 2 Then
            Pli.BackColor = Color.Yellow
            Lab3.Text = FQ_Size_Chr(FQ_Size(i))
        ElseIf i = 3 Then
            Pli.BackColor = Color.Fuchsia
            Lab4.Text = FQ_Size_Chr(FQ_Size(i))
        End If
    End Function

    ''' <summary>
    ''' The preview currently shown inside Pi1; each rebuild disposes it and ADD_YL stores a new
    ''' one.
    ''' </summary>
    Private YLP As New Panel
    ''' <summary>
    ''' While False, the TraX and TraY ValueChanged handlers ignore changes, so values set in code
    ''' do not resize zones.
    ''' </summary>
    Private FS_ini As Boolean = False
    ''' <summary>
    ''' Builds a new LED_X by LED_Y preview panel and adds one coloured PictureBox per zone. The
    ''' boxes are added only when FQ_NUM &gt; 1, so a single zone shows an empty panel. The local
    ''' YLP shadows the field until it is stored in Me.YLP for the next dispose. Radi3, Radi4 and
    ''' their panels are then enabled to match the zone count.
    ''' </summary>
    Function ADD_YL() As Short
        Dim YLP As New Panel
        Dim p1, p2, p3, p4 As New PictureBox
        p1.Name = "Pli1"
        p2.Name = "Pli2"
        p3.Name = "Pli3"
        p4.Name = "Pli4"
        YLP.Size = New Size(LED_X, LED_Y)
        If FQ_NUM > 1 Then
            FQ_YL_ini(p1)
            YLP.Controls.Add(p1)
            FQ_YL_ini(p2)
            YLP.Controls.Add(p2)
            If FQ_NUM > 2 Then
                FQ_YL_ini(p3)
                YLP.Controls.Add(p3)
                If FQ_NUM > 3 Then
                    FQ_YL_ini(p4)
                    YLP.Controls.Add(p4)
                End If
            End If
        End If
        YLP.Name = "PAN"
        Me.YLP = YLP
        ' Centres the preview in Pi1 with integer division: with Pi1 200 by 100 and LED 128 by 32,
        ' the preview sits at (36, 34).
        YLP.Location = New Point((Pi1.Width - YLP.Width) \ 2, (Pi1.Height - YLP.Height) \ 2)
        Pi1.Controls.Add(YLP)
        YLP.Show()
        If FQ_NUM = 2 Then
            Radi3.Enabled = False
            Radi4.Enabled = False
            Panel3.Enabled = False
            Panel4.Enabled = False
        ElseIf FQ_NUM = 3 Then
            Radi3.Enabled = True
            Panel3.Enabled = True
            Radi4.Enabled = False
            Panel4.Enabled = False
        Else
            Radi3.Enabled = True
            Panel3.Enabled = True
            Radi4.Enabled = True
            Panel4.Enabled = True
        End If
    End Function

    ''' <summary>
    ''' Takes the layout type from the radio's name, so "Ra10" gives 10. It runs on Click only, so
    ''' checking a radio in code does not change FQ_New.
    ''' </summary>
    Private Sub Ra1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ra1.Click, Ra2.Click, Ra3.Click, Ra7.Click, Ra4.Click, Ra12.Click, Ra11.Click, Ra10.Click, Ra9.Click, Ra8.Click, Ra6.Click, Ra5.Click
        Dim RaX As RadioButton = sender
        If RaX.Checked Then
            FQ_New = Val(Replace(RaX.Name, "Ra", ""))
        End If
    End Sub



    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Cancel never sets WinD_OK, so the close handler changes nothing, "STOK" included.
        If WinD_char = "OK" Then
            WinD_char = ""
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Applies a new height to the selected zone and gives the difference to its neighbour, keeping
    ''' the pair's total. Then it moves the zones below and rebuilds the preview. Types 11 and 12
    ''' change nothing but still rebuild the preview.
    ''' </summary>
    Private Sub TraY_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TraY.ValueChanged
        If FS_ini Then
            ' With LED_Y 32 and Radi1 checked, a value of 20 gives zone 1 a height of 20 and zone
            ' 2 a height of 12 at y 20.
            If FQ_New = 5 Then '5两分区 上下平列
                If Radi1.Checked Then
                    FQ_Size(0).Height = TraY.Value
                    FQ_Size(1).Height = LED_Y - TraY.Value
                ElseIf Radi2.Checked Then
                    FQ_Size(1).Height = TraY.Value
                    FQ_Size(0).Height = LED_Y - TraY.Value
                Else

                End If
                FQ_WZ(1).Y = FQ_Size(0).Height
            ElseIf FQ_New = 6 Then '6三分区 上下平列
                Dim h As Short
                If Radi1.Checked Then
                    ' Radi1 for type 6 with heights 16 and 16: h = 32, so a value of 20 gives zone
                    ' 1 a height of 20 and zone 2 a height of 12 at y 20, while zone 3 stays at y
                    ' 32.
                    h = FQ_Size(0).Height + FQ_Size(1).Height
                    FQ_Size(0).Height = TraY.Value
                    FQ_Size(1).Height = h - FQ_Size(0).Height
                    FQ_WZ(1).Y = FQ_Size(0).Height
                ElseIf Radi2.Checked Then
                    h = FQ_Size(1).Height + FQ_Size(2).Height
                    FQ_Size(1).Height = TraY.Value
                    FQ_Size(2).Height = h - FQ_Size(1).Height
                    FQ_WZ(1).Y = FQ_Size(0).Height
                    FQ_WZ(2).Y = FQ_Size(1).Height + FQ_WZ(1).Y
                ElseIf Radi3.Checked Then
                    h = FQ_Size(1).Height + FQ_Size(2).Height
                    FQ_Size(2).Height = TraY.Value
                    FQ_Size(1).Height = h - FQ_Size(2).Height
                    FQ_WZ(1).Y = FQ_Size(0).Height
                    FQ_WZ(2).Y = FQ_WZ(1).Y + FQ_Size(1).Height
                Else

                End If
            ElseIf FQ_New = 7 Then  '7四分区 上下平列
                Dim h As Short
                If Radi1.Checked Then
                    h = FQ_Size(0).Height + FQ_Size(1).Height
                    FQ_Size(0).Height = TraY.Value
                    FQ_Size(1).Height = h - FQ_Size(0).Height
                    FQ_WZ(1).Y = FQ_Size(0).Height
                ElseIf Radi2.Checked Then
                    h = FQ_Size(1).Height + FQ_Size(2).Height
                    FQ_Size(1).Height = TraY.Value
                    FQ_Size(2).Height = h - FQ_Size(1).Height
                    FQ_WZ(1).Y = FQ_Size(0).Height
                    FQ_WZ(2).Y = FQ_Size(1).Height + FQ_WZ(1).Y
                ElseIf Radi3.Checked Then
                    ' Zones 3 and 4 share their total, the same pair FQ_Ed uses to limit TraY for
                    ' kl 3 and 4.
                    h = FQ_Size(2).Height + FQ_Size(3).Height
                    FQ_Size(2).Height = TraY.Value
                    FQ_Size(3).Height = h - FQ_Size(2).Height
                    FQ_WZ(2).Y = FQ_WZ(1).Y + FQ_Size(1).Height
                    FQ_WZ(3).Y = FQ_Size(2).Height + FQ_WZ(2).Y
                ElseIf Radi4.Checked Then
                    h = FQ_Size(2).Height + FQ_Size(3).Height
                    FQ_Size(3).Height = TraY.Value
                    FQ_Size(2).Height = h - FQ_Size(3).Height
                    FQ_WZ(2).Y = FQ_WZ(1).Y + FQ_Size(1).Height
                    FQ_WZ(3).Y = FQ_WZ(2).Y + FQ_Size(2).Height
                Else

                End If
            ElseIf FQ_New = 8 Then
                If Radi2.Checked Then
                    FQ_Size(1).Height = TraY.Value
                    FQ_Size(2).Height = LED_Y - TraY.Value
                ElseIf Radi3.Checked Then
                    FQ_Size(2).Height = TraY.Value
                    FQ_Size(1).Height = LED_Y - TraY.Value
                Else

                End If
                FQ_WZ(2).Y = FQ_Size(1).Height
            ElseIf FQ_New = 9 Then
                If Radi1.Checked Then
                    FQ_Size(0).Height = TraY.Value
                    FQ_Size(1).Height = LED_Y - TraY.Value
                ElseIf Radi2.Checked Then
                    FQ_Size(1).Height = TraY.Value
                    FQ_Size(0).Height = LED_Y - TraY.Value
                Else

                End If
                FQ_WZ(1).Y = FQ_Size(0).Height
            ElseIf FQ_New = 10 Then
                If Radi2.Checked Then
                    FQ_Size(1).Height = TraY.Value
                    FQ_Size(2).Height = LED_Y - TraY.Value
                ElseIf Radi3.Checked Then
                    FQ_Size(2).Height = TraY.Value
                    FQ_Size(1).Height = LED_Y - TraY.Value
                Else

                End If
                FQ_WZ(2).Y = FQ_Size(1).Height

            ElseIf FQ_New = 11 Then

            ElseIf FQ_New = 12 Then

            End If
            ' The preview is rebuilt after every accepted change so it shows the new geometry.
            If Not YLP.Name = "" Then
                YLP.Dispose()
            End If
            ADD_YL()
        End If
    End Sub

    ''' <summary>
    ''' Width counterpart of TraY_ValueChanged: the selected zone gets TraX.Value, the neighbour or
    ''' neighbours absorb the difference, and the x positions to the right are recomputed before the
    ''' preview is rebuilt.
    ''' </summary>
    Private Sub TraX_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TraX.ValueChanged
        If FS_ini Then
            If FQ_New = 2 Then
                ' With LED_X 128 and Radi2 checked, a value of 80 gives zone 2 a width of 80 and
                ' zone 1 a width of 48, with zone 2 starting at x 48.
                If Radi1.Checked Then
                    FQ_Size(0).Width = TraX.Value
                    FQ_Size(1).Width = LED_X - TraX.Value
                ElseIf Radi2.Checked Then
                    FQ_Size(1).Width = TraX.Value
                    FQ_Size(0).Width = LED_X - TraX.Value
                Else

                End If
                FQ_WZ(1).X = FQ_Size(0).Width
            ElseIf FQ_New = 3 Then
                Dim w As Short
                If Radi1.Checked Then
                    w = FQ_Size(0).Width + FQ_Size(1).Width
                    FQ_Size(0).Width = TraX.Value
                    FQ_Size(1).Width = w - FQ_Size(0).Width
                    FQ_WZ(1).X = FQ_Size(0).Width
                ElseIf Radi2.Checked Then
                    w = FQ_Size(1).Width + FQ_Size(2).Width
                    FQ_Size(1).Width = TraX.Value
                    FQ_Size(2).Width = w - FQ_Size(1).Width
                    FQ_WZ(1).X = FQ_Size(0).Width
                    FQ_WZ(2).X = FQ_Size(1).Width + FQ_WZ(1).X
                ElseIf Radi3.Checked Then
                    w = FQ_Size(1).Width + FQ_Size(2).Width
                    FQ_Size(2).Width = TraX.Value
                    FQ_Size(1).Width = w - FQ_Size(2).Width
                    FQ_WZ(1).X = FQ_Size(0).Width
                    FQ_WZ(2).X = FQ_WZ(1).X + FQ_Size(1).Width
                Else

                End If
            ElseIf FQ_New = 4 Then
                Dim w As Short
                If Radi1.Checked Then
                    w = FQ_Size(0).Width + FQ_Size(1).Width
                    FQ_Size(0).Width = TraX.Value
                    FQ_Size(1).Width = w - FQ_Size(0).Width
                    FQ_WZ(1).X = FQ_Size(0).Width
                ElseIf Radi2.Checked Then
                    w = FQ_Size(1).Width + FQ_Size(2).Width
                    FQ_Size(1).Width = TraX.Value
                    FQ_Size(2).Width = w - FQ_Size(1).Width
                    FQ_WZ(1).X = FQ_Size(0).Width
                    FQ_WZ(2).X = FQ_Size(1).Width + FQ_WZ(1).X
                ElseIf Radi3.Checked Then
                    w = FQ_Size(2).Width + FQ_Size(3).Width
                    FQ_Size(2).Width = TraX.Value
                    FQ_Size(3).Width = w - FQ_Size(2).Width
                    FQ_WZ(2).X = FQ_WZ(1).X + FQ_Size(1).Width
                    FQ_WZ(3).X = FQ_Size(2).Width + FQ_WZ(2).X
                ElseIf Radi4.Checked Then
                    w = FQ_Size(2).Width + FQ_Size(3).Width
                    FQ_Size(3).Width = TraX.Value
                    FQ_Size(2).Width = w - FQ_Size(3).Width
                    FQ_WZ(2).X = FQ_WZ(1).X + FQ_Size(1).Width
                    FQ_WZ(3).X = FQ_WZ(2).X + FQ_Size(2).Width
                Else

                End If
            ElseIf FQ_New = 8 Then
                ' Only the column (zone 1) drives the width; both right-hand halves get LED_X
                ' minus it and move to its right edge.
                If Radi1.Checked Then
                    FQ_Size(0).Width = TraX.Value
                    FQ_Size(1).Width = LED_X - TraX.Value
                    FQ_Size(2).Width = LED_X - TraX.Value
                Else

                End If
                FQ_WZ(1).X = FQ_Size(0).Width
                FQ_WZ(2).X = FQ_Size(0).Width
            ElseIf FQ_New = 9 Then
                ' Zones 1 and 2 share one width, and the right-hand column takes the rest and
                ' starts at that width.
                If Radi1.Checked Or Radi2.Checked Then
                    FQ_Size(0).Width = TraX.Value
                    FQ_Size(1).Width = TraX.Value
                    FQ_Size(2).Width = LED_X - TraX.Value
                Else

                End If
                FQ_WZ(2).X = FQ_Size(1).Width
            ElseIf FQ_New = 10 Then
                If Radi1.Checked Then
                    ' w keeps the columns' total, so zone 1 and the split column trade width, and
                    ' both halves move to zone 1's new right edge.
                    Dim w As Short = FQ_Size(0).Width + FQ_Size(1).Width
                    FQ_Size(0).Width = TraX.Value
                    FQ_Size(1).Width = w - TraX.Value
                    FQ_Size(2).Width = w - TraX.Value
                    FQ_WZ(1).X = FQ_Size(0).Width
                    FQ_WZ(2).X = FQ_Size(0).Width
                ElseIf Radi2.Checked Or Radi3.Checked Then
                    ' The split column's two halves share one width, and zone 4 absorbs the
                    ' difference, keeping zone 2 plus zone 4 constant; then zone 4 moves to the
                    ' right edge of the halves.
                    Dim w As Short = FQ_Size(1).Width + FQ_Size(3).Width
                    FQ_Size(1).Width = TraX.Value
                    FQ_Size(2).Width = TraX.Value
                    FQ_Size(3).Width = w - TraX.Value
                    FQ_WZ(3).X = FQ_Size(2).Width + FQ_WZ(2).X
                Else

                End If
            ElseIf FQ_New = 11 Then
                ' The left column sets the width, and all three rows take the remainder and start
                ' at its right edge.
                If Radi1.Checked Then
                    FQ_Size(0).Width = TraX.Value
                    FQ_Size(1).Width = LED_X - TraX.Value
                    FQ_Size(2).Width = LED_X - TraX.Value
                    FQ_Size(3).Width = LED_X - TraX.Value
                End If
                FQ_WZ(1).X = FQ_Size(0).Width
                FQ_WZ(2).X = FQ_Size(0).Width
                FQ_WZ(3).X = FQ_Size(0).Width
            ElseIf FQ_New = 12 Then
                ' The three left rows share one width, and the right column takes LED_X minus it,
                ' starting where they end.
                If Radi1.Checked Or Radi2.Checked Or Radi3.Checked Then
                    FQ_Size(0).Width = TraX.Value
                    FQ_Size(1).Width = TraX.Value
                    FQ_Size(2).Width = TraX.Value
                    FQ_Size(3).Width = LED_X - TraX.Value
                End If
                FQ_WZ(3).X = FQ_Size(0).Width
            End If
            If Not YLP.Name = "" Then
                YLP.Dispose()
            End If

            ADD_YL()
        End If
    End Sub

    ''' <summary>
    ''' FS_ini is cleared first so that loading this zone's size into TraX and TraY does not run the
    ''' ValueChanged handlers and rebuild the layout from half-set values. The maxima are raised to
    ''' LED_X + 4 and LED_Y + 4 and the minima lowered to 0 before Value is set, because
    ''' NumericUpDown throws when Value is outside Minimum and Maximum, and the previous zone's
    ''' limits may not fit this zone's size.
    ''' </summary>
    Private Sub Radi1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radi1.CheckedChanged, Radi2.CheckedChanged, Radi4.CheckedChanged, Radi3.CheckedChanged
        Dim OB As RadioButton = sender
        If OB.Checked Then
            FS_ini = False
            TraX.Maximum = LED_X + 4
            TraY.Maximum = LED_Y + 4
            TraX.Minimum = 0
            TraY.Minimum = 0
            ' The zone index comes from the radio's name, so "Radi3" gives 2.
            Dim i As Short = Val(Replace(OB.Name, "Radi", "")) - 1
            TraX.Value = FQ_Size(i).Width
            TraY.Value = FQ_Size(i).Height
            ' FQ_Ed raises the minima to 16 and may lower the maxima. If the loaded size falls
            ' outside the new range, NumericUpDown moves Value into it while FS_ini is still
            ' False, so FQ_Size is left unchanged.
            FQ_Ed(i + 1)
            FS_ini = True
            ' FQ_ini_New unchecks and rechecks Radi1, so this runs on the recheck and rebuilds the
            ' preview even when Radi1 was already selected.
            If Not YLP.Name = "" Then
                YLP.Dispose()
            End If

            ADD_YL()
        End If
    End Sub

    ''' <summary>
    ''' Sets the TraX and TraY limits for zone kl (1-based) of layout FQ_New, and for types 8 to 12
    ''' also which spinner is enabled. The minimum is 16, and each maximum is the total shared with
    ''' the neighbour minus 16, so the neighbour keeps at least 16; for type 3 with widths 32 and
    ''' 32, kl 1 gives a maximum of 48.
    ''' </summary>
    Function FQ_Ed(ByVal kl As Short) As Short
        TraX.Minimum = 16
        TraY.Minimum = 16
        ' Types 2 and 5 split the whole width or height, so the limit is LED_X - 16 or LED_Y - 16.
        ' Types 2 to 7 do not change Enabled, so the states set by FQ_ini_New stay.
        If FQ_New = 2 Then
            TraX.Maximum = LED_X - 16
        ElseIf FQ_New = 3 Then
            If kl = 1 Then
                TraX.Maximum = FQ_Size(1).Width + FQ_Size(0).Width - 16
            Else
                ' kl 2 and kl 3 share the zone 2 plus zone 3 total, matching the pair that
                ' TraX_ValueChanged adjusts for Radi2 and Radi3.
                TraX.Maximum = FQ_Size(1).Width + FQ_Size(2).Width - 16
            End If
        ElseIf FQ_New = 4 Then
            Dim Wm As Short
            If kl = 1 Then
                Wm = FQ_Size(1).Width + FQ_Size(0).Width
            ElseIf kl = 2 Then
                Wm = FQ_Size(1).Width + FQ_Size(2).Width
            Else
                Wm = FQ_Size(2).Width + FQ_Size(3).Width
            End If
            TraX.Maximum = Wm - 16
        ElseIf FQ_New = 5 Then
            TraY.Minimum = 16
            TraY.Maximum = LED_Y - 16
        ElseIf FQ_New = 6 Then
            If kl = 1 Then
                TraY.Maximum = FQ_Size(1).Height + FQ_Size(0).Height - 16
            Else
                TraY.Maximum = FQ_Size(1).Height + FQ_Size(2).Height - 16
            End If
        ElseIf FQ_New = 7 Then
            Dim Wm As Short
            If kl = 1 Then
                Wm = FQ_Size(1).Height + FQ_Size(0).Height
            ElseIf kl = 2 Then
                Wm = FQ_Size(1).Height + FQ_Size(2).Height
            Else
                Wm = FQ_Size(2).Height + FQ_Size(3).Height
            End If
            TraY.Maximum = Wm - 16
        ElseIf FQ_New = 8 Then
            ' For type 8, the column (kl 1) can only change width and the stacked halves can only
            ' change height.
            If kl = 1 Then
                TraX.Maximum = LED_X - 16
                TraY.Enabled = False
                TraX.Enabled = True
            Else
                TraY.Maximum = LED_Y - 16
                TraY.Enabled = True
                TraX.Enabled = False
            End If
        ElseIf FQ_New = 9 Then
            If kl = 1 Or kl = 2 Then
                TraX.Maximum = LED_X - 16
                TraY.Maximum = LED_Y - 16
                TraY.Enabled = True
                TraX.Enabled = True
            ElseIf kl = 3 Then
                TraX.Enabled = False
                TraY.Enabled = False
            End If
        ElseIf FQ_New = 10 Then
            If kl = 1 Then
                TraX.Maximum = FQ_Size(1).Width + FQ_Size(0).Width - 16
                TraY.Enabled = False
                TraX.Enabled = True
            ElseIf kl = 2 Or kl = 3 Then
                ' The halves of the split column trade width with zone 4, so their limit uses the
                ' zone 2 plus zone 4 total, as in TraX_ValueChanged.
                TraX.Maximum = FQ_Size(1).Width + FQ_Size(3).Width - 16
                TraY.Maximum = LED_Y - 16
                TraY.Enabled = True
                TraX.Enabled = True
            Else
                TraY.Enabled = False
                TraX.Enabled = False
            End If
        ElseIf FQ_New = 11 Then
            ' For types 11 and 12, only the width of the column or rows can change; the zone that
            ' has neither spinner enabled is sized by the others.
            If kl = 1 Then
                TraX.Maximum = LED_X - 16
                TraY.Enabled = False
                TraX.Enabled = True
            ElseIf kl > 1 Then
                TraX.Enabled = False
                TraY.Enabled = False
            End If
        ElseIf FQ_New = 12 Then
            If kl < 4 Then
                TraX.Maximum = LED_X - 16
                TraY.Enabled = False
                TraX.Enabled = True
            ElseIf kl = 4 Then
                TraX.Enabled = False
                TraY.Enabled = False
            End If

        End If

    End Function

    ''' <summary>
    ''' Sets Button2's caption to "OK" for layouts 1, 6 and 7, which Button2 commits without a
    ''' second step, and to FXRTEXT5 followed by " &gt;&gt;" for the others. It fires on both check
    ''' and uncheck, but only the newly checked radio acts.
    ''' </summary>
    Private Sub Ra2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ra1.CheckedChanged, Ra2.CheckedChanged, Ra3.CheckedChanged, Ra4.CheckedChanged, Ra5.CheckedChanged, Ra6.CheckedChanged, Ra7.CheckedChanged, Ra8.CheckedChanged, Ra11.CheckedChanged, Ra10.CheckedChanged, Ra9.CheckedChanged, Ra12.CheckedChanged
        Dim ra As RadioButton = sender
        If ra.Checked = True Then
            If Not ra.Name = "Ra1" And Not ra.Name = "Ra6" And Not ra.Name = "Ra7" Then
                Button2.Text = GetINI("Botext", "FXRTEXT5", LanguageFile) & " >>"
            Else
                Button2.Text = "OK"
            End If

        End If
    End Sub



End Class
