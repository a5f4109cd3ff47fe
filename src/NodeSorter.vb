Imports System.Collections
Imports System.Windows.Forms

Public Class NodeSorter
    Implements IComparer
    ' Compare the length of the strings, or the strings
    ' themselves, if they are the same length.
    Public Function Compare(ByVal x As Object, ByVal y As Object) As _
        Integer Implements IComparer.Compare
        Dim tx As TreeNode = x
        Dim ty As TreeNode = y
        If tx.Text.Length <> ty.Text.Length Then
            ' Lengths are never negative, so the difference cannot overflow; only its sign
            ' matters.
            Return tx.Text.Length - ty.Text.Length
        Else
            ' This comparison follows the current culture, so the order of equal-length labels
            ' depends on the locale.
            Return String.Compare(tx.Text, ty.Text)
        End If
    End Function
End Class
