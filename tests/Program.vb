Imports System.Reflection
Imports BRANENEX.Module1

''' <summary>
''' Steps a user takes in the main window, done through the program's own handlers. Each must be
''' called on the forms' thread (inside Ui.Run).
''' </summary>
Friend Module Program
    Public Function Forms() As BRANENEX.My.MyProject.MyForms
        Return BRANENEX.My.MyProject.Forms
    End Function

    Public Sub StandardMode(ByVal F As BRANENEX.MainForm)
        F.TBEZ1.PerformClick()
        F.FPanel1.Controls.Clear()
        JM_Chang_Ture = False
    End Sub

    Public Sub FunctionMode(ByVal F As BRANENEX.MainForm)
        F.TBFZ1.PerformClick()
    End Sub

    ''' <summary>
    ''' New program with the layout radio button Layout (Ra1 is one area over the whole panel);
    ''' returns its row.
    ''' </summary>
    Public Function NewProgram(ByVal F As BRANENEX.MainForm, Optional ByVal Layout As String = "Ra1") As Panel
        F.NewJM2.PerformClick()
        CType(Forms.FXForm.Controls.Find(Layout, True)(0), RadioButton).PerformClick()
        Do While Forms.FXForm.Visible
            Forms.FXForm.Button2.PerformClick()
        Loop
        Return F.FPanel1.Controls(F.FPanel1.Controls.Count - 1)
    End Function

    ''' <summary>
    ''' Right-clicks area N of Row, which selects it and opens the area menu (CTR1).
    ''' </summary>
    Public Sub AreaMenu(ByVal F As BRANENEX.MainForm, ByVal Row As Panel, ByVal N As Integer)
        Dim Handler As MethodInfo = GetType(BRANENEX.MainForm).GetMethod("Pli_MouseDown", BindingFlags.NonPublic Or BindingFlags.Instance)
        Handler.Invoke(F, New Object() {Row.Controls("Pli" & N), New MouseEventArgs(MouseButtons.Right, 1, 2, 2, 0)})
        F.CTR1.Close()
    End Sub

    ''' <summary>
    ''' Double-clicks area N of Row: a left press and a click, twice, which opens its editor.
    ''' </summary>
    Public Sub AreaDoubleClick(ByVal F As BRANENEX.MainForm, ByVal Row As Panel, ByVal N As Integer)
        Dim Down As MethodInfo = GetType(BRANENEX.MainForm).GetMethod("Pli_MouseDown", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim Click As MethodInfo = GetType(BRANENEX.MainForm).GetMethod("Pli_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
        For i As Integer = 1 To 2
            Down.Invoke(F, New Object() {Row.Controls("Pli" & N), New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)})
            Click.Invoke(F, New Object() {Row.Controls("Pli" & N), EventArgs.Empty})
        Next
    End Sub

    ''' <summary>
    ''' Function mode with exactly the screens Ids in the database, each with no programs, and the
    ''' first one selected.
    ''' </summary>
    Public Sub Screens(ByVal F As BRANENEX.MainForm, ByVal ParamArray Ids As Integer())
        FunctionMode(F)
        JM_Chang_Ture = False
        MDB_Delete("")
        F.Ri1.Text = ""
        For Each Id As Integer In Ids
            MDB_AddNew(ID_Str(Id))
        Next
        FillListBox("Select * from LEDDATA", True)
        F.TrV1.SelectedNode = F.TrV1.Nodes(0)
    End Sub

    Public Function Listed(ByVal F As BRANENEX.MainForm) As String
        Dim Names As New List(Of String)
        For Each Node As TreeNode In F.TrV1.Nodes
            Names.Add(Node.Text)
        Next
        Return String.Join(",", Names)
    End Function

    ''' <summary>
    ''' New one-area program whose area holds Text in the board's red 16x16 font.
    ''' </summary>
    Public Function TextProgram(ByVal F As BRANENEX.MainForm, ByVal Text As String) As Panel
        Dim Row As Panel = NewProgram(F)
        AreaMenu(F, Row, 1)
        F.TxtTool.PerformClick()
        Forms.EditForm.RichTextBox1.Text = Text
        Forms.EditForm.Button1.PerformClick()
        Return Row
    End Function

    ''' <summary>
    ''' Answers the next message box that the program shows, as a user clicking Answer would.
    ''' </summary>
    Public Sub AnswerMessageBox(ByVal Answer As DialogResult)
        Dim Clock As New Timer With {.Interval = 100}
        AddHandler Clock.Tick, Sub()
                                   For Each Open As Form In Application.OpenForms
                                       If Open.GetType().Name.Contains("MessageBox") Then
                                           Clock.Stop()
                                           Open.DialogResult = Answer
                                           Exit For
                                       End If
                                   Next
                               End Sub
        Clock.Start()
    End Sub

    Public Function Record(ByVal Row As Panel, ByVal N As Integer) As String
        Return Find_Chr_Datas(Row.Controls("JMRTF").Text, "[FQ00" & N & "]")
    End Function
End Module
