' Stand-in for RichTextBox.SaveFile under Mono, whose RTF writer leaves "}" in the text unescaped,
' so a saved program file, which holds RTF of its text areas as text, reads back broken. This
' SaveFile writes the control's text as RTF with every "\", "{" and "}" escaped.
' Rtf stands in for the getter of Mono's Rtf, which writes a character above 127 as "\'" and its
' hex code (read back as one byte and text) and ends with a "\par" that its reader turns into one
' more line break. This getter writes each such character as "\uN?" and leaves that "\par" out.
Imports System.Text
Imports System.Windows.Forms

Namespace Global.MonoStandIns
    Public Class RtfRichTextBox
        Inherits RichTextBox

        Public Shadows Property Rtf As String
            Get
                Dim Mono As String = MyBase.Rtf
                Dim Out As New StringBuilder
                Dim At As Integer = 0
                For Each C As Char In Text
                    If AscW(C) > 127 Then
                        Dim Escape As String = "\'" & Hex(AscW(C))
                        Dim Found As Integer = Mono.IndexOf(Escape, At, StringComparison.OrdinalIgnoreCase)
                        If Found >= 0 Then
                            Out.Append(Mono, At, Found - At).Append(UnicodeEscape(C))
                            At = Found + Escape.Length
                        End If
                    End If
                Next
                Dim Result As String = Out.Append(Mono, At, Mono.Length - At).ToString()
                Dim Last As Integer = Result.LastIndexOf("\par" & vbLf & "}")
                Return If(Last >= 0, Result.Remove(Last, 4), Result)
            End Get
            Set(ByVal Value As String)
                MyBase.Rtf = Value
            End Set
        End Property

        ''' <summary>
        ''' RTF's escape for a character above 127: "\u", its code as a signed 16-bit number, "?".
        ''' </summary>
        Private Shared Function UnicodeEscape(ByVal C As Char) As String
            Return "\u" & CShort(AscW(C) - If(AscW(C) > 32767, 65536, 0)) & "?"
        End Function

        Public Shadows Sub SaveFile(ByVal Path As String)
            Dim Rtf As New StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\f0\fs18 ")
            For Each C As Char In Text
                Select Case C
                    Case "\"c, "{"c, "}"c : Rtf.Append("\" & C)
                    Case ControlChars.Lf : Rtf.Append("\par" & vbCrLf)
                    Case ControlChars.Cr
                    Case Else
                        If AscW(C) < 128 Then Rtf.Append(C) Else Rtf.Append(UnicodeEscape(C))
                End Select
            Next
            IO.File.WriteAllText(Path, Rtf.Append("\par" & vbCrLf & "}").ToString(), Encoding.ASCII)
        End Sub
    End Class
End Namespace
