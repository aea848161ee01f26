' Stand-in for a client computer's WMI service, which the server's System.Management stand-in
' (Management.vb) asks for a scope naming that computer. A console program started on each client
' computer; it compiles Management.vb and answers each request with the instances of the WMI class
' asked for, computed there from its own machine, on a TCP port of its own on all its addresses.
' Start:  mono WmiService.exe [port]   (default NETWATCH_WMI_PORT, else 63135, as the stand-in asks)
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Module Program

    Public Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), Management.Service.Port())
        Dim listener As New TcpListener(IPAddress.Any, port)
        listener.Start()
        Console.WriteLine("WMI service stand-in listening on port " & port)
        While True
            Dim c As TcpClient = listener.AcceptTcpClient()
            Dim t As New Thread(Sub()
                                    Using c
                                        Try
                                            Management.Service.Answer(c.GetStream())
                                        Catch ex As IO.EndOfStreamException
                                            ' Only reached: the stand-in's Connect.
                                        Catch ex As Exception
                                            Console.Error.WriteLine(ex.Message)
                                        End Try
                                    End Using
                                End Sub)
            t.IsBackground = True
            t.Start()
        End While
    End Sub
End Module
