' Builds and manages the rows shown in FPanel1, where each row is a bordered Panel holding a
' number label, two buttons, up to four clickable black PictureBoxes, a caption, a checkbox and a
' hidden RichTextBox named JMRTF that stores the row's data text. ADD_JM creates a row, and the
' click and mouse handlers then keep two pieces of shared selection state: NEW_Panel is the
' current row and NOW_Pli is the current picture box, with None1 meaning no picture is selected.
' Every handler calls FQ_XZ_int before changing NEW_Panel so the old row's raised border is
' cleared first. The handlers open the editing forms, set LED_NEW_RTF_JM to the row's JMRTF, and
' set which context-menu items are enabled, including copy and paste through COPY_Panel.
#Region "Imports"
Imports System
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System.Management
#End Region

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "MainFormDatas"
    ''' <summary>
    ''' Always returns 0. ini makes the new row the current NEW_Panel, and GDT scrolls FPanel1 until
    ''' the row is visible.
    ''' </summary>
    Public Function ADD_JM(ByVal ini As Boolean, ByVal GDT As Boolean) As Short
        ADD_JM = 0
        ' JMADD is a fixed 16-pixel shift that moves every item after the number label to the
        ' right, leaving room for the label.
        Dim JMADD As Short = 0
        Dim MYpanes As New Panel
        Dim Pli1 As New PictureBox
        Dim Pli2 As New PictureBox
        Dim Pli3 As New PictureBox
        Dim Pli4 As New PictureBox
        Dim PliX As Short = 0
        Dim PliY As Short = 0
        Pli1.Name = "Pli1"
        Pli2.Name = "Pli2"
        Pli3.Name = "Pli3"
        Pli4.Name = "Pli4"
        ' The row is 725 pixels wide and 40 pixels taller than LED_Y, leaving room for the caption
        ' label placed below the picture boxes.
        MYpanes.Size = New Size(725, LED_Y + 40)
        MYpanes.BorderStyle = BorderStyle.FixedSingle
        Dim NB As Label = New Label
        NB.Location = New Point(6, 12)
        NB.Name = "NB"
        NB.Text = ADD_NB() & "."
        NB.AutoSize = True
        MYpanes.Controls.Add(NB)
        JMADD = 16
        Dim FQB As Button = New Button
        FQB.Size = New Size(24, 24)
        FQB.Image = SYSIL1.Images.Item(0)
        FQB.Location = New Point(12 + JMADD, 6)
        FQB.Enabled = True
        AddHandler FQB.Click, AddressOf FQB_Click
        MYpanes.Controls.Add(FQB)

        ' Each box is 2 pixels wider and 4 pixels taller than its LED_FQ_Size entry, giving a thin
        ' black edge around the content drawn into it.
        Pli1.Size = New Size(LED_FQ_Size(0).Width + 2, LED_FQ_Size(0).Height + 4)
        Pli1.BackColor = Color.Black
        Pli2.Size = New Size(LED_FQ_Size(1).Width + 2, LED_FQ_Size(1).Height + 4)
        Pli2.BackColor = Color.Black
        Pli3.Size = New Size(LED_FQ_Size(2).Width + 2, LED_FQ_Size(2).Height + 4)
        Pli3.BackColor = Color.Black
        Pli4.Size = New Size(LED_FQ_Size(3).Width + 2, LED_FQ_Size(3).Height + 4)
        Pli4.BackColor = Color.Black
        ' LED_FQ_Type picks the layout. Boxes start at X = 40 + JMADD plus their LED_FQ_WZ offset,
        ' and each later box gets an extra gap. PliX records the total extra width and is used to
        ' place JMB. Type 1 has a single box and disables FQB, and types 6 and 7 also disable it.
        If LED_FQ_Type = 1 Then
            Pli1.Location = New Point(40 + JMADD, 6)
            FQB.Enabled = False
        ElseIf LED_FQ_Type = 2 Then
            Pli1.Location = New Point(40 + JMADD + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y)
            Pli2.Location = New Point(40 + JMADD + LED_FQ_WZ(1).X + 2 + 2, 6 + LED_FQ_WZ(1).Y)
            PliX = 4
        ElseIf LED_FQ_Type = 3 Then
            Pli1.Location = New Point(40 + JMADD + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y)
            Pli2.Location = New Point(40 + JMADD + LED_FQ_WZ(1).X + 2 + 2, 6 + LED_FQ_WZ(1).Y)
            Pli3.Location = New Point(40 + JMADD + LED_FQ_WZ(2).X + 4 + 4, 6 + LED_FQ_WZ(2).Y)
            PliX = 8
        ElseIf LED_FQ_Type = 4 Then
            ' For type 4, Pli2 lands at 40 + 16 + WZ(1).X + 4, Pli4 gets a 12-pixel gap, and PliX
            ' = 12 puts JMB at LED_X + 44 + 12 + 16.
            Pli1.Location = New Point(40 + JMADD + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y)
            Pli2.Location = New Point(40 + JMADD + LED_FQ_WZ(1).X + 2 + 2, 6 + LED_FQ_WZ(1).Y)
            Pli3.Location = New Point(40 + JMADD + LED_FQ_WZ(2).X + 4 + 4, 6 + LED_FQ_WZ(2).Y)
            Pli4.Location = New Point(40 + JMADD + LED_FQ_WZ(3).X + 6 + 6, 6 + LED_FQ_WZ(3).Y)
            PliX = 12
        ElseIf LED_FQ_Type = 5 Then
            Pli1.Location = New Point(40 + JMADD + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y)
            Pli2.Location = New Point(40 + JMADD + LED_FQ_WZ(1).X, 6 + LED_FQ_WZ(1).Y + 4 + 2)
            PliY = 6
        ElseIf LED_FQ_Type = 6 Then
            Pli1.Location = New Point(40 + JMADD + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y)
            Pli2.Location = New Point(40 + JMADD + LED_FQ_WZ(1).X, 6 + LED_FQ_WZ(1).Y + 4 + 2)
            Pli3.Location = New Point(40 + JMADD + LED_FQ_WZ(2).X, 6 + LED_FQ_WZ(2).Y + 8 + 4)
            PliY = 12
            FQB.Enabled = False
        ElseIf LED_FQ_Type = 7 Then
            Pli1.Location = New Point(40 + JMADD + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y)
            Pli2.Location = New Point(40 + JMADD + LED_FQ_WZ(1).X, 6 + LED_FQ_WZ(1).Y + 4 + 2)
            Pli3.Location = New Point(40 + JMADD + LED_FQ_WZ(2).X, 6 + LED_FQ_WZ(2).Y + 8 + 4)
            Pli4.Location = New Point(40 + JMADD + LED_FQ_WZ(3).X, 6 + LED_FQ_WZ(3).Y + 12 + 6)
            PliY = 18
            FQB.Enabled = False
        ElseIf LED_FQ_Type = 8 Then
            Pli1.Location = New Point(40 + JMADD + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y + 1)
            Pli2.Location = New Point(40 + JMADD + LED_FQ_WZ(1).X + 2 + 2, 6 + LED_FQ_WZ(1).Y)
            Pli3.Location = New Point(40 + JMADD + LED_FQ_WZ(2).X + 2 + 2, 6 + LED_FQ_WZ(2).Y + 4 + 2)
            PliX = 4
            PliY = 6
        ElseIf LED_FQ_Type = 9 Then
            Pli1.Location = New Point(40 + JMADD + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y)
            Pli2.Location = New Point(40 + JMADD + LED_FQ_WZ(1).X, 6 + LED_FQ_WZ(1).Y + 4 + 2)
            Pli3.Location = New Point(40 + JMADD + LED_FQ_WZ(2).X + 2 + 2, 6 + LED_FQ_WZ(2).Y + 4 + 1)
            PliX = 4
            PliY = 6
        ElseIf LED_FQ_Type = 10 Then
            Pli1.Location = New Point(40 + JMADD + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y + 1)
            Pli2.Location = New Point(40 + JMADD + LED_FQ_WZ(1).X + 2, 6 + LED_FQ_WZ(1).Y)
            Pli3.Location = New Point(40 + JMADD + LED_FQ_WZ(2).X + 2, 6 + LED_FQ_WZ(2).Y + 2)
            Pli4.Location = New Point(40 + JMADD + LED_FQ_WZ(3).X + 4, 6 + LED_FQ_WZ(3).Y + 1)
            PliX = 4
            PliY = 4
        ElseIf LED_FQ_Type = 11 Then
            Pli1.Location = New Point(40 + JMADD + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y + 2)
            Pli2.Location = New Point(40 + JMADD + LED_FQ_WZ(1).X + 2, 6 + LED_FQ_WZ(1).Y)
            Pli3.Location = New Point(40 + JMADD + LED_FQ_WZ(2).X + 2, 6 + LED_FQ_WZ(2).Y + 2)
            Pli4.Location = New Point(40 + JMADD + LED_FQ_WZ(3).X + 2, 6 + LED_FQ_WZ(3).Y + 4)
            PliX = 2
            PliY = 4
        ElseIf LED_FQ_Type = 12 Then
            Pli1.Location = New Point(40 + JMADD + LED_FQ_WZ(0).X, 6 + LED_FQ_WZ(0).Y)
            Pli2.Location = New Point(40 + JMADD + LED_FQ_WZ(1).X, 6 + LED_FQ_WZ(1).Y + 2)
            Pli3.Location = New Point(40 + JMADD + LED_FQ_WZ(2).X, 6 + LED_FQ_WZ(2).Y + 4)
            Pli4.Location = New Point(40 + JMADD + LED_FQ_WZ(3).X + 2, 6 + LED_FQ_WZ(3).Y + 2)
            PliX = 2
            PliY = 4
        End If
        ' Boxes are added and wired in order, and only the first LED_FQ_NuB of them are added. A
        ' box that is never added has no parent and gets no handlers, so Pli_Click and
        ' Pli_MouseDown only ever see boxes inside a row.
        AddHandler Pli1.MouseDown, AddressOf Pli_MouseDown
        AddHandler Pli1.Click, AddressOf Pli_Click
        AddHandler Pli1.MouseMove, AddressOf Pli_MouseMove
        MYpanes.Controls.Add(Pli1)
        If LED_FQ_NuB > 1 Then
            AddHandler Pli2.Click, AddressOf Pli_Click
            AddHandler Pli2.MouseDown, AddressOf Pli_MouseDown
            AddHandler Pli2.MouseMove, AddressOf Pli_MouseMove
            MYpanes.Controls.Add(Pli2)
            If LED_FQ_NuB > 2 Then
                AddHandler Pli3.Click, AddressOf Pli_Click
                AddHandler Pli3.MouseDown, AddressOf Pli_MouseDown
                AddHandler Pli3.MouseMove, AddressOf Pli_MouseMove
                MYpanes.Controls.Add(Pli3)
                If LED_FQ_NuB > 3 Then
                    AddHandler Pli4.Click, AddressOf Pli_Click
                    AddHandler Pli4.MouseDown, AddressOf Pli_MouseDown
                    AddHandler Pli4.MouseMove, AddressOf Pli_MouseMove
                    MYpanes.Controls.Add(Pli4)
                End If

            End If

        End If

        Dim JMB As Button = New Button
        JMB.Size = New Size(24, 24)
        JMB.Image = SYSIL1.Images.Item(1)
        ' JMB sits just past the LED area (LED_X wide), shifted by the extra gaps in PliX so it
        ' never overlaps the last box.
        JMB.Location = New Point(LED_X + 44 + PliX + JMADD, 6)
        AddHandler JMB.Click, AddressOf JMB_Click
        MYpanes.Controls.Add(JMB)
        Dim Text As Label = New Label
        Text.Name = "Text"
        Text.Location = New Point(6, LED_Y + 4 + 6 + 10)
        Text.Font = FontNew
        ' The caption starts from ADD_Char with zero values and False. Pli_Click later refreshes
        ' it with the selected box's values and True.
        Text.Text = ADD_Char(LED_FQ_NuB, 0, 0, 0, 0, False)
        Text.AutoSize = True
        MYpanes.Controls.Add(Text)
        Dim SendTure As CheckBox = New CheckBox
        SendTure.Name = "SendTure"
        ' The vertical centre is Height / 2 - 10. If LED_Y is 32, the height is 72 and the
        ' checkbox top is 26.
        SendTure.Location = New Point(625, (MYpanes.Height) / 2 - 10)
        SendTure.Font = FontNew
        SendTure.Text = GetINI("Botext", "Send0", LanguageFile)
        SendTure.Checked = True
        AddHandler SendTure.Click, AddressOf CB_Click
        MYpanes.Controls.Add(SendTure)

        ' In JYMS mode the checkbox is hidden and an "LED" plus row number label takes its place,
        ' so the send flag keeps its initial value of 1 because CB_Click cannot run.
        If Softwold_Type = "JYMS" Then
            Text = New Label
            Text.Name = "LED_NB"
            Text.Location = New Point(600, (MYpanes.Height) / 2 - 10)
            Text.Font = New Font("Arial", 18)
            Text.ForeColor = System.Drawing.Color.Silver
            Text.Text = "LED" & ADD_NB()
            Text.AutoSize = True
            MYpanes.Controls.Add(Text)
            SendTure.Visible = False
        End If

        ' The hidden JMRTF is the row's data store. CB_Click edits it, and other handlers search
        ' it for "[FQ00n]" sections.
        Dim JMRTF As New RichTextBox With _
            {.Name = "JMRTF", .Visible = False, .Size = New Size(300, 60), .Location = New Point(400, 10)}


        MYpanes.Controls.Add(JMRTF)
        MYpanes.Location = New Point(10, LED_Y + 40 + 10)
        MYpanes.Name = "JM"
        AddHandler MYpanes.Click, AddressOf Pane_Click
        AddHandler MYpanes.MouseUp, AddressOf Pane_MouseUp
        FPanel1.Controls.Add(MYpanes)
        MYpanes.Show()
        ' NEW_Panel is replaced only when ini is True. Otherwise the existing selection stays,
        ' although any picture selection is cleared below.
        If ini = True Then
            NEW_Panel = MYpanes
        End If
        FPanel1.Focus()

        ' The data text is written after the row is added to FPanel1, and it starts from
        ' ADD_Save_Data.
        JMRTF.Text = ADD_Save_Data()
        If NOW_Pli.Name <> "None1" Then
            NOW_Pli.BorderStyle = BorderStyle.None
            NOW_Pli = None1
            NOW_Pli.BorderStyle = BorderStyle.None
        End If
        If GDT = True Then
            FPanel1.ScrollControlIntoView(MYpanes)


        End If
    End Function
#End Region
#Region "MainFormFunctions"

    ''' <summary>
    ''' Returns the previous current row to a single border. The row named LCY is left as it is, so
    ''' it can act as a "no row" placeholder. Always returns 0.
    ''' </summary>
    Public Function FQ_XZ_int() As Short
        If NEW_Panel.Name <> "LCY" Then
            NEW_Panel.BorderStyle = BorderStyle.FixedSingle
        End If
        FQ_XZ_int = 0
    End Function
    ''' <summary>
    ''' Makes the button's row current, clears any picture selection, and opens FXForm.
    ''' LED_NEW_RTF_JM points at this row's JMRTF so FXForm works on this row's data.
    ''' </summary>
    Private Sub FQB_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FQB As Button = sender
        FQ_XZ_int()
        NEW_Panel = FQB.Parent()
        NEW_Panel.BorderStyle = BorderStyle.Fixed3D
        If NOW_Pli.Name <> "None1" Then
            NOW_Pli.BorderStyle = BorderStyle.None
            NOW_Pli = None1
        End If
        LED_NEW_RTF_JM = FQB.Parent.Controls.Item("JMRTF")
        Support.ShowForm(FXForm, 0, Me)
        FXForm.FQ_ini_Load()
        FXForm.GroupBox2.Text = GetINI("Botext", "FXRTEXT3", LanguageFile)
        ' The main form stays disabled while FXForm is open.
        Me.Enabled = False
    End Sub
    ''' <summary>
    ''' Stores the checkbox state as the character at zero-based position 3 of JMRTF's text,
    ''' replacing that one character with "1" or "0". The stored text must keep this flag at that
    ''' fixed position.
    ''' </summary>
    Private Sub CB_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim CB As CheckBox = sender
        FQ_XZ_int()
        NEW_Panel = CB.Parent()
        NEW_Panel.BorderStyle = BorderStyle.Fixed3D
        If NOW_Pli.Name <> "None1" Then
            NOW_Pli.BorderStyle = BorderStyle.None
            NOW_Pli = None1
        End If
        Dim JMTrue As RichTextBox
        JMTrue = NEW_Panel.Controls.Item("JMRTF")
        JMTrue.SelectionStart = 3
        JMTrue.SelectionLength = 1
        If CB.Checked = True Then
            JMTrue.SelectedText = "1"
        Else
            JMTrue.SelectedText = "0"
        End If
        FPanel1.Focus()
    End Sub
    ''' <summary>
    ''' Makes sure the current row has a picture selected. A selection inside the current row is
    ''' kept, and the function exits early. A selection in another row is cleared, and Pli1 of the
    ''' current row is selected with LED_FQ_Now_NuB set to 1. Returns 0.
    ''' </summary>
    Public Function JM_Select() As Short
        If NOW_Pli.Name <> "None1" Then
            ' Handles are compared to tell whether the selected picture box belongs to the current
            ' row.
            If NOW_Pli.Parent.Handle <> NEW_Panel.Handle Then
                NOW_Pli.BorderStyle = BorderStyle.None
            Else
                Exit Function
            End If
        End If

        NOW_Pli = NEW_Panel.Controls.Item("Pli1")
        NOW_Pli.BorderStyle = BorderStyle.Fixed3D
        LED_FQ_Now_NuB = 1
    End Function
    ''' <summary>
    ''' Opens CTR1 130 pixels to the left of the JMB button for the row's selected box, after
    ''' JM_Select has made sure a box is selected.
    ''' </summary>
    Private Sub JMB_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim JMB As Button = sender
        Dim locations As Point = JMB.Location
        locations.X = locations.X - 130
        FQ_XZ_int()
        DELJM2.Enabled = True
        NEW_Panel = JMB.Parent()
        NEW_Panel.BorderStyle = BorderStyle.Fixed3D
        JM_Select()
        LED_NEW_RTF_JM = NEW_Panel.Controls.Item("JMRTF")
        ' The section key is built from the box number. Box 2 gives "[FQ002]". DelTool4 is enabled
        ' only when that section exists in the row's data.
        Dim datas As String = Find_Chr_Datas(LED_NEW_RTF_JM.Text, "[FQ00" & LED_FQ_Now_NuB & "]")
        If datas <> "" Then
            DelTool4.Enabled = True
        Else
            DelTool4.Enabled = False
        End If
        CTR1.Show(JMB, locations)
        FPanel1.Focus()
    End Sub
    ''' <summary>
    ''' Only the right button selects the box, its row and its data, and then shows CTR1 at the
    ''' cursor. Mouse_right records which button was pressed for the Click that follows.
    ''' </summary>
    Private Sub Pli_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim Control_Picture As PictureBox = sender
            If NOW_Pli.Name <> "None1" Then
                NOW_Pli.BorderStyle = BorderStyle.None
            End If
            DELJM2.Enabled = True
            NOW_Pli = Control_Picture
            NOW_Pli.BorderStyle = BorderStyle.Fixed3D
            If NEW_Panel.Name <> "LCY" Then
                NEW_Panel.BorderStyle = BorderStyle.FixedSingle
            End If
            NEW_Panel = NOW_Pli.Parent()
            NEW_Panel.BorderStyle = BorderStyle.Fixed3D
            LED_NEW_RTF_JM = NEW_Panel.Controls.Item("JMRTF")
            ' The first character of the row data gives the box count. It is converted implicitly,
            ' so a non-digit there raises an error.
            LED_FQ_NuB = Mid(LED_NEW_RTF_JM.Text, 1, 1)
            FPanel1.Focus()
            ' The box number comes from the control name, so "Pli3" gives 3. The names set in
            ' ADD_JM must keep this form.
            LED_FQ_Now_NuB = Replace(NOW_Pli.Name, "Pli", "")
            Dim datas As String = Find_Chr_Datas(LED_NEW_RTF_JM.Text, "[FQ00" & LED_FQ_Now_NuB & "]")
            If datas <> "" Then
                DelTool4.Enabled = True
            Else
                DelTool4.Enabled = False
            End If
            Dim loations As New Point(e.X, e.Y)
            CTR1.Show(NOW_Pli, loations)
            Mouse_right = True
        Else
            Mouse_right = False
        End If
    End Sub
    ''' <summary>
    ''' On Error GoTo L0 sends any runtime error straight to the end of the handler, which stops the
    ''' rest of the work without any message.
    ''' </summary>
    Private Sub Pli_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error GoTo L0
        Dim Control_Picture As PictureBox = sender
        FQ_XZ_int()
        If NOW_Pli.Name <> "None1" Then
            NOW_Pli.BorderStyle = BorderStyle.None
        End If
        ' Counts repeated left clicks. The counter goes up only when the clicked box is already
        ' both NOW_Pli and inside NEW_Panel, which are checked before they are reassigned below. A
        ' click after a right press leaves the count unchanged.
        If Mouse_right = False Then
            If NEW_Panel.Handle = Control_Picture.Parent.Handle And NOW_Pli.Handle = Control_Picture.Handle Then
                KEY_Pli_Two = KEY_Pli_Two + 1
            Else
                KEY_Pli_Two = 1
            End If
        End If
        NEW_Panel = Control_Picture.Parent()
        NEW_Panel.BorderStyle = BorderStyle.Fixed3D
        DELJM2.Enabled = True
        NOW_Pli = Control_Picture
        NOW_Pli.BorderStyle = BorderStyle.Fixed3D
        FPanel1.Focus()
        LED_FQ_Now_NuB = Val(Replace(Control_Picture.Name, "Pli", ""))
        ' The second click on the same box opens an editor. The first character of the section
        ' data chooses which one: above 3 opens TDTForm1 with TDTata_Type set to that value minus
        ' 3 (5 gives 2), 1 opens EditForm in "WD" mode, and any other value opens it in "TX" mode.
        If KEY_Pli_Two = 2 Then
            Find_JM_RTF()
            Dim datas As String = Find_Chr_Datas(LED_NEW_RTF_JM.Text, "[FQ00" & LED_FQ_Now_NuB & "]")
            If Val(Mid(datas, 1, 1)) > 3 Then
                TDTata_Type = Val(Mid(datas, 1, 1)) - 3
                Support.ShowForm(TDTForm1, 0, Me)
            Else
                If Val(Mid(datas, 1, 1)) = 1 Then
                    Fomr_Chr = "WD"
                    Support.ShowForm(EditForm, 0, Me)
                    ' WDini_Ture is False only while the editor content is loaded, so the editor
                    ' can tell loading apart from user edits.
                    WDini_Ture = False
                    TW_RTF_ini()
                    WDini_Ture = True
                Else
                    Fomr_Chr = "TX"
                    Support.ShowForm(EditForm, 0, Me)
                    WDini_Ture = False
                    ZK_TXT_ini()
                    WDini_Ture = True
                End If
            End If
            Me.Enabled = False
            ' The counter is reset so the next click starts a new count.
            KEY_Pli_Two = 0
        Else
            ' On a single click, the section's characters 2–3, 4–5, 6–7 and 8–9 are read as four
            ' numbers. Data "112050030" gives 12, 5, 0 and 30, and the caption is rebuilt with
            ' them.
            Dim datas As String = Find_Chr_Datas(NEW_Panel.Controls.Item("JMRTF").Text, "[FQ00" & LED_FQ_Now_NuB & "]")
            If datas <> "" Then
                NEW_Panel.Controls.Item("Text").Text = (ADD_Char(Val(Mid(NEW_Panel.Controls.Item("JMRTF").Text, 1, 1)), Val(Mid(datas, 2, 2)), Val(Mid(datas, 4, 2)), Val(Mid(datas, 6, 2)), Val(Mid(datas, 8, 2)), True))
            End If
        End If
L0:
    End Sub
    Private Sub Pli_MouseMove(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Clicking the empty area of a row makes that row current and clears any picture selection.
    ''' </summary>
    Private Sub Pane_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FQ_XZ_int()
        If NOW_Pli.Name <> "None1" Then
            NOW_Pli.BorderStyle = BorderStyle.None
            NOW_Pli = None1
        End If
        NEW_Panel = sender
        NEW_Panel.BorderStyle = BorderStyle.Fixed3D
        DELJM2.Enabled = True
        FPanel1.Focus()

    End Sub
    ''' <summary>
    ''' On a right click inside a row, CPD1 opens without the NewJM1 item. Paste is enabled only
    ''' when COPY_Panel is not the placeholder named "COPY".
    ''' </summary>
    Private Sub Pane_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            NewJM1.Visible = False
            Dim RMpane As Panel = sender
            Dim Loations As New Point(e.X, e.Y)

            If COPY_Panel.Name = "COPY" Then
                PASTE1.Enabled = False
            Else
                PASTE1.Enabled = True
            End If

            CPD1.Show(RMpane, Loations)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' On a right click on the list background, CPD1 opens with NewJM1 shown. Copy and paste are
    ''' enabled only when a real row, not LCY, is current.
    ''' </summary>
    Private Sub FPanel1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FPanel1.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            NewJM1.Visible = True
            Dim Loations As New Point(e.X, e.Y)
            If NEW_Panel.Name <> "LCY" Then
                COPY1.Enabled = True
                If COPY_Panel.Name = "COPY" Then
                    PASTE1.Enabled = False
                Else
                    PASTE1.Enabled = True
                End If
            Else
                COPY1.Enabled = False
                PASTE1.Enabled = False
            End If
            CPD1.Show(FPanel1, Loations)

        End If

    End Sub

    ''' <summary>
    ''' Shared by COPY1 and COPY2. It records the current row as COPY_Panel, which enables PASTE2
    ''' and the paste checks in the menus above. The placeholder LCY is never recorded.
    ''' </summary>
    Private Sub COPY1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles COPY1.Click, COPY2.Click
        If NEW_Panel.Name <> "LCY" Then
            COPY_Panel = NEW_Panel
            PASTE2.Enabled = True
        End If

    End Sub


End Class
