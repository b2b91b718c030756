' Stand-in for what Mono's SerialPort lacks: its ReceivedBytesThreshold setter throws and it never raises
' DataReceived. This class keeps the threshold as a plain property and raises DataReceived from one
' background thread whenever the port is open and at least that many bytes wait.
Public Class MonoSerialPort
    Inherits IO.Ports.SerialPort

    Public Shadows Property ReceivedBytesThreshold As Integer = 1
    Public Shadows Event DataReceived As IO.Ports.SerialDataReceivedEventHandler

    Public Sub New()
        Dim Watcher As New Threading.Thread(AddressOf Watch)
        Watcher.IsBackground = True
        Watcher.Start()
    End Sub

    Private Sub Watch()
        Do
            Try
                If IsOpen AndAlso BytesToRead >= ReceivedBytesThreshold Then RaiseEvent DataReceived(Me, Nothing)
            Catch
            End Try
            Threading.Thread.Sleep(5)
        Loop
    End Sub
End Class
