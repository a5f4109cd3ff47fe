Imports System.IO
Imports System.Text

''' <summary>
''' Reads and writes keys of INI files for GetINI and WriteINI. Files are read as UTF-8 (or as the
''' encoding their byte order mark names) and written as UTF-8.
''' </summary>
Public Class IniFile
    ''' <summary>
    ''' Returns the trimmed value of Key in [Section]; "" when the file, section or key is missing.
    ''' Section and key names are matched without regard to case.
    ''' </summary>
    Public Function INIRead(ByVal FileName As String, ByVal Section As String, ByVal Key As String) As String
        If Not File.Exists(FileName) Then Return ""
        Dim InSection As Boolean = False
        For Each Line As String In File.ReadAllLines(FileName, Encoding.UTF8)
            Dim Text As String = Line.Trim()
            If Text.StartsWith("[") AndAlso Text.EndsWith("]") Then
                InSection = String.Equals(Text.Substring(1, Text.Length - 2).Trim(), Section, StringComparison.OrdinalIgnoreCase)
            ElseIf InSection AndAlso Text.Contains("=") Then
                Dim Pos As Integer = Text.IndexOf("="c)
                If String.Equals(Text.Substring(0, Pos).Trim(), Key, StringComparison.OrdinalIgnoreCase) Then Return Text.Substring(Pos + 1).Trim()
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Sets Key in [Section] to Value, creating the file, the section or the key as needed.
    ''' </summary>
    Public Sub INIWrite(ByVal FileName As String, ByVal Section As String, ByVal Key As String, ByVal Value As String)
        Dim Lines As New List(Of String)
        If File.Exists(FileName) Then Lines.AddRange(File.ReadAllLines(FileName, Encoding.UTF8))
        Dim SectionLine As Integer = -1
        Dim InsertAt As Integer = Lines.Count
        For i As Integer = 0 To Lines.Count - 1
            Dim Text As String = Lines(i).Trim()
            If Text.StartsWith("[") AndAlso Text.EndsWith("]") Then
                If SectionLine >= 0 Then Exit For
                If String.Equals(Text.Substring(1, Text.Length - 2).Trim(), Section, StringComparison.OrdinalIgnoreCase) Then SectionLine = i
            ElseIf SectionLine >= 0 AndAlso Text.Contains("=") Then
                If String.Equals(Text.Substring(0, Text.IndexOf("="c)).Trim(), Key, StringComparison.OrdinalIgnoreCase) Then
                    Lines(i) = Key & "=" & Value
                    File.WriteAllLines(FileName, Lines, Encoding.UTF8)
                    Exit Sub
                End If
            End If
            If SectionLine >= 0 AndAlso Text <> "" Then InsertAt = i + 1
        Next
        If SectionLine < 0 Then
            Lines.Add("[" & Section & "]")
            InsertAt = Lines.Count
        End If
        Lines.Insert(InsertAt, Key & "=" & Value)
        File.WriteAllLines(FileName, Lines, Encoding.UTF8)
    End Sub
End Class
