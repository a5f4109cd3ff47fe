' Stand-in for RichTextBox.SaveFile under Mono, whose RTF writer leaves "}" in the text unescaped,
' so a saved program file, which holds RTF of its text areas as text, reads back broken. This
' SaveFile writes the control's text as RTF with every "\", "{" and "}" escaped.
Imports System.Text
Imports System.Windows.Forms

Namespace Global.MonoStandIns
    Public Class RtfRichTextBox
        Inherits RichTextBox

        Public Shadows Sub SaveFile(ByVal Path As String)
            Dim Rtf As New StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\f0\fs18 ")
            For Each C As Char In Text
                Select Case C
                    Case "\"c, "{"c, "}"c : Rtf.Append("\" & C)
                    Case ControlChars.Lf : Rtf.Append("\par" & vbCrLf)
                    Case ControlChars.Cr
                    Case Else
                        If AscW(C) < 128 Then Rtf.Append(C) Else Rtf.Append("\u" & CShort(AscW(C) - If(AscW(C) > 32767, 65536, 0)) & "?")
                End Select
            Next
            IO.File.WriteAllText(Path, Rtf.Append("\par" & vbCrLf & "}").ToString(), Encoding.ASCII)
        End Sub
    End Class
End Namespace
