Imports System.Threading

''' <summary>
''' Runs the program's forms on one thread with a message loop, as the program itself runs them, so
''' that timers, BeginInvoke and the default form instances behave as in the program. Tests hand
''' their steps to that thread and wait on their own thread for what the program does.
''' </summary>
Public Module Ui
    Private Pump As Form

    Private Sub Start()
        Dim Ready As New ManualResetEvent(False)
        Dim T As New Thread(Sub()
                                Pump = New Form
                                Dim Handle As IntPtr = Pump.Handle
                                Ready.Set()
                                Application.Run()
                            End Sub)
        T.SetApartmentState(ApartmentState.STA)
        T.IsBackground = True
        T.Start()
        Ready.WaitOne()
    End Sub

    Public Function Run(Of T)(ByVal Work As Func(Of T)) As T
        SyncLock GetType(Ui)
            If Pump Is Nothing Then Start()
        End SyncLock
        Return CType(Pump.Invoke(Work), T)
    End Function

    Public Sub Run(ByVal Work As Action)
        Run(Function()
                Work()
                Return True
            End Function)
    End Sub

    ''' <summary>
    ''' What the main window showed right after its start, before any test changed it.
    ''' </summary>
    Public Started As String

    ''' <summary>
    ''' The main form, created and shown once, as the program's start creates it.
    ''' </summary>
    Public Function Main() As BRANENEX.MainForm
        Return Run(Function()
                       Dim F As BRANENEX.MainForm = BRANENEX.My.MyProject.Forms.MainForm
                       If Not F.Visible Then
                           F.Show()
                           Started = String.Join("|", BRANENEX.Module1.Softwold_Type, F.TBEZ1.Checked, F.P485.Visible, F.Type1.Text,
                                                 F.FileTool.Text, F.FindLEDTool.Text, F.LTOOLS1.Checked, F.FPanel1.Controls.Count)
                       End If
                       Return F
                   End Function)
    End Function

    ''' <summary>
    ''' Polls Condition on the forms' thread until it holds or Seconds pass.
    ''' </summary>
    Public Function WaitFor(ByVal Condition As Func(Of Boolean), Optional ByVal Seconds As Integer = 10) As Boolean
        Dim Until As Date = Now.AddSeconds(Seconds)
        Do
            If Run(Condition) Then Return True
            Thread.Sleep(50)
        Loop While Now < Until
        Return False
    End Function
End Module
