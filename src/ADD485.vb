Public Class ADD485

    Private Sub ADD485_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = MainForm.Top + 40
        Me.Left = MainForm.Left + (MainForm.Width - Me.Width) / 2
        Me.Text = GetINI("Botext", "ADDTEXT0", LanguageFile)
        Label1.Text = GetINI("Botext", "ADDTEXT1", LanguageFile) & ":"
        Label2.Text = GetINI("Botext", "ADDTEXT2", LanguageFile) & ":"
    End Sub

    Private Sub ADD485_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MainForm.Enabled = True
        MainForm.FPanel1.Focus()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Close()
    End Sub

    ''' <summary>
    ''' Adds every screen from NU1 to NU2 that is not listed yet, as Add1_Click adds one: only 1 to
    ''' 999, as Add1_Click's limit allows. Pending edits of the selected screen are saved first
    ''' (JM_Save), and the last screen added is then selected.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim LastNode As TreeNode = Nothing
        JM_Save()
        For N As Integer = NU1.Value To Math.Min(NU2.Value, 999)
            Dim Listed As Boolean = False
            For Each Node As TreeNode In MainForm.TrV1.Nodes
                If Val(Node.Text) = N Then Listed = True
            Next
            If Not Listed Then
                LastNode = MainForm.TrV1.Nodes.Add(N & ".LED")
                LastNode.SelectedImageIndex = 0
                LastNode.ToolTipText = "LED"
                MainForm.Ri1.Text = ""
                MDB_AddNew(ID_Str(N))
            End If
        Next
        If LastNode IsNot Nothing Then
            MainForm.TrV1.Sort()
            LastNode.EnsureVisible()
            MainForm.TrV1.SelectedNode = LastNode
        End If
        If MainForm.TrV1.Nodes.Count > 1 Then
            MainForm.Del1.Enabled = True
            MainForm.RS485Del.Enabled = True
        End If
        Close()
    End Sub

End Class
