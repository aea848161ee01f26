''' <summary>
''' Plays the server's listener on OutGoingPort as the server's ListenToClients does: bound to this
''' machine's first address, one line each way; answers "###YES###" to "are you my server",
''' "###OK###" to a ###MSG### or ###FILE### line and "###NO###" to anything else. Records the lines.
''' </summary>
Public Class FakeServer
    Implements IDisposable

    Public ReadOnly Lines As New List(Of String)
    Private ReadOnly listener As TcpListener

    Public Sub New()
        listener = New TcpListener(ClientApp.HostAddress(), ClientApp.OPort)
        listener.Start()
        Dim t As New Thread(AddressOf Listen)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub Listen()
        Try
            While True
                Using c As TcpClient = listener.AcceptTcpClient()
                    Dim s As NetworkStream = c.GetStream()
                    Dim line As String = New StreamReader(s).ReadLine()
                    SyncLock Lines
                        Lines.Add(line)
                    End SyncLock
                    Dim req As String = line.ToUpper()
                    Dim w As New StreamWriter(s)
                    If req = "###ARE YOU MY SERVER###" Then
                        w.WriteLine("###YES###")
                    ElseIf req.Contains("###MSG###") OrElse req.Contains("###FILE###") Then
                        w.WriteLine("###OK###")
                    Else
                        w.WriteLine("###NO###")
                    End If
                    w.Flush()
                End Using
            End While
        Catch ex As Exception
        End Try
    End Sub

    Public Function Heard(ByVal text As String) As Boolean
        SyncLock Lines
            Return Lines.Any(Function(l) l IsNot Nothing AndAlso l.Contains(text))
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Stop()
    End Sub
End Class
