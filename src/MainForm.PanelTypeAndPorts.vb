' Switches the LED panel between two modes, 64x16 "U16" and 80x24 "U24". Each switch saves current
' work, changes the panel size, media type, data file and database path, then reloads either the
' list box or the window setup. Other handlers open the PCL form while this form is disabled, and
' scan Plug and Play devices through WMI for a Prolific USB serial port whose COM name is put into
' TSCOM.
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataGridViewAutoSizeColumnsMode
Imports System.Management
Imports System


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的

    Private Sub TS_MODE16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_MODE16.Click

        ' The handler only acts when this mode is not already checked, so clicking the active mode
        ' does not save or reload anything.
        If TS_MODE16.Checked = False Then

            TS_MODE16.Checked = True
            TS_MODE24.Checked = False

            ' JM_Save is called before the size and paths are replaced, so it runs while the
            ' outgoing mode's values are still in place.
            Call JM_Save()

            LED_X = 64
            LED_Y = 16

            Media_Type = "U16"

            NEW_DataFile = My.Application.Info.DirectoryPath & "\WorkData\DataA.MLED"
            NEW_DatabasePath = Application.StartupPath & "\WorkData\MsDataA.mdb;"

            ' FZMS builds refill the list from the LEDDATA table, and all other builds call
            ' Win_ini(False) instead.
            If Softwold_Type = "FZMS" Then
                FillListBox("Select * from LEDDATA", True)

            Else
                Win_ini(False)

            End If
            Call Type1_Text()
        End If

    End Sub

    Private Sub TS_MODE24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_MODE24.Click

        If TS_MODE24.Checked = False Then

            TS_MODE24.Checked = True
            TS_MODE16.Checked = False
            Call JM_Save()

            LED_X = 80
            LED_Y = 24
            Media_Type = "U24"

            NEW_DataFile = My.Application.Info.DirectoryPath & "\WorkData\DataB.MLED"
            NEW_DatabasePath = Application.StartupPath & "\WorkData\MsDataB.mdb;"

            If Softwold_Type = "FZMS" Then
                FillListBox("Select * from LEDDATA", True)

            Else

                Win_ini(False)
            End If

            Call Type1_Text()
        End If

    End Sub


    Private Sub FPanel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles FPanel1.Paint

    End Sub

    Private Sub TBPCL1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBPCL1.Click
        ShowForm(TXTPCLForm1, 0, Me)
        ' This form stays disabled while the PCL form is shown.
        Me.Enabled = False
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Any error jumps to Err1, which ends the handler without a message.
        On Error GoTo Err1
        Find_NEW_COM("")

        Dim controllerExists As Boolean = False


        ' Enumerates every Plug and Play device.
        Dim searcher As New ManagementObjectSearcher("SELECT * FROM Win32_PnPEntity ")
        Dim GetName As String = ""


        For Each mos As ManagementObject In searcher.Get()
            If (Not String.IsNullOrEmpty(mos("Name"))) Then
                GetName = mos("Name").ToString()

                If InStr(GetName, "Prolific USB-to-Serial Comm Port") > 0 Then


                    Console.WriteLine(mos("Name"))

                    Dim pname As String = mos("Name")
                    Dim iii0 As Int16 = InStr(pname, "(")
                    Dim iii1 As Int16 = InStr(pname, ")")

                    ' The port is the text between the brackets. For example, "Prolific
                    ' USB-to-Serial Comm Port (COM3)" gives iii0 = 34 and iii1 = 39, so Mid takes
                    ' 4 characters from position 35, which is "COM3". The next line turns it into
                    ' "Com3".
                    Dim showcom As String = Mid(pname, iii0 + 1, iii1 - iii0 - 1)
                    showcom = Replace(showcom, "COM", "Com")

                    MessageBox.Show(GetINI("COMtext", "COM_Text19", LanguageFile) & " (" & showcom & ")", GetINI("Botext", "TIPS", LanguageFile))
                    ' When several devices match, each one shows a message, and the last match is
                    ' the one left in TSCOM.
                    controllerExists = True
                    Me.TSCOM.Text = showcom

                End If

            End If
        Next

        If Not controllerExists Then
            Dim aa As String = GetINI("COMtext", "COM_Text18", LanguageFile)
            MessageBox.Show(aa, GetINI("Botext", "TIPS", LanguageFile))
            ' With no match, the port box is reset to its first entry.
            TSCOM.SelectedIndex = 0
        End If
        Exit Sub
Err1:

    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose, but the base Dispose always
            ' runs through Finally.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
