' Stand-in for the outside library UNOLibs (UNOLibs.Net.ClientClass), which can't be had: the
' sending side of its message and file transfer, with the members the parts call. One connection
' carries one message or a set of files in this stand-in's own wire format (see ServerClass).
Namespace Net

    ''' <summary>
    ''' Sends a text message or files to a ServerClass listening on a host and port. Each call opens
    ''' its own connection and returns once the receiver has acknowledged it.
    ''' </summary>
    Public Class ClientClass

        Public Sub New()
        End Sub

        ''' <summary>Sends one text message; ip may be an address or a host name.</summary>
        Public Sub SendMessage(ByVal ip As String, ByVal port As Integer, ByVal text As String)
            Send(ip, port, Sub(bw As BinaryWriter)
                               bw.Write(ServerClass.KindMessage)
                               bw.Write(If(text, ""))
                           End Sub)
        End Sub

        ''' <summary>Sends the files named by paths, each under its own file name.</summary>
        Public Sub SendFiles(ByVal host As String, ByVal port As Integer, ByVal paths() As String)
            Send(host, port, Sub(bw As BinaryWriter)
                                 bw.Write(ServerClass.KindFiles)
                                 bw.Write(paths.Length)
                                 For Each p As String In paths
                                     Dim data() As Byte = File.ReadAllBytes(p)
                                     bw.Write(ServerClass.BareName(p))
                                     bw.Write(CLng(data.Length))
                                     bw.Write(data)
                                 Next
                             End Sub)
        End Sub

        Private Sub Send(ByVal host As String, ByVal port As Integer, ByVal write As Action(Of BinaryWriter))
            Using tcp As New TcpClient()
                tcp.Connect(ServerClass.FirstAddress(host), port)
                tcp.ReceiveTimeout = 60000
                Using ns As NetworkStream = tcp.GetStream()
                    Dim bw As New BinaryWriter(ns)
                    write(bw)
                    bw.Flush()
                    ' The receiver answers one byte once it has handled the whole session.
                    Dim ack As Integer = ns.ReadByte()
                    If ack <> 1 Then
                        Throw New IOException("The receiver did not accept the transfer")
                    End If
                End Using
            End Using
        End Sub
    End Class

End Namespace
