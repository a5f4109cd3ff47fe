' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility), which is not
' to be had here: only the ShowForm member that the program calls.
Namespace Global.Microsoft.VisualBasic.Compatibility.VB6
    Public Module Support
        ''' <summary>
        ''' Shows Form modeless (Modal = 0) or modal (Modal = 1), owned by OwnerForm.
        ''' </summary>
        Public Sub ShowForm(ByVal Form As System.Windows.Forms.Form, Optional ByVal Modal As Integer = 0, Optional ByVal OwnerForm As System.Windows.Forms.Form = Nothing)
            If Modal = 1 Then
                Form.ShowDialog(OwnerForm)
            ElseIf OwnerForm Is Nothing Then
                Form.Show()
            Else
                Form.Show(OwnerForm)
            End If
        End Sub
    End Module
End Namespace
