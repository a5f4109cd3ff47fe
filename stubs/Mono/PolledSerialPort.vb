' Stand-in for two members of System.IO.Ports.SerialPort that Mono does not provide:
' ReceivedBytesThreshold (throws NotImplementedException) and DataReceived (never raised).
' DataReceived is raised from a polling thread while the port is open and bytes are waiting.
Imports System.IO.Ports
Imports System.Threading

Namespace Global.MonoStandIns
    Public Class PolledSerialPort
        Inherits SerialPort

        Private Poller As Thread

        Public Shadows Event DataReceived As SerialDataReceivedEventHandler

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            MyBase.New(container)
        End Sub

        Public Shadows Property ReceivedBytesThreshold As Integer = 1

        Public Shadows Sub Open()
            MyBase.Open()
            If Poller Is Nothing OrElse Not Poller.IsAlive Then
                Poller = New Thread(AddressOf Poll)
                Poller.IsBackground = True
                Poller.Start()
            End If
        End Sub

        Private Sub Poll()
            Do While IsOpen
                Try
                    If BytesToRead >= ReceivedBytesThreshold Then RaiseEvent DataReceived(Me, Nothing)
                Catch ex As InvalidOperationException
                    Exit Do
                End Try
                Thread.Sleep(10)
            Loop
        End Sub
    End Class
End Namespace
