' Stand-in for the outside library UNOLibs (UNOLibs.Net.ServerClass), which can't be had: the
' receiving side of its message and file transfer, with the members the parts call.
' Wire format (one session a connection, BinaryWriter encoding): a kind byte; for a message, the
' text; for files, their count and for each its name, its length (Int64) and its bytes. The
' receiver answers one byte, 1 when the session was handled.
Namespace Net

    ''' <summary>
    ''' Listens on a port of the first address of this machine's host name for messages and files
    ''' sent by ClientClass. Messages raise IncomingMessage; files are written to IncomingPath, and
    ''' DiagnosticMessage tells how the session went.
    ''' </summary>
    Public Class ServerClass

        Friend Const KindMessage As Byte = 1
        Friend Const KindFiles As Byte = 2

        ''' <summary>Carries who sent a message and its text.</summary>
        Public Class InMessEvArgs
            Inherits EventArgs
            Public ReadOnly senderIP As IPAddress
            Public ReadOnly message As String

            Public Sub New(ByVal senderIP As IPAddress, ByVal message As String)
                Me.senderIP = senderIP
                Me.message = message
            End Sub
        End Class

        Public Event IncomingMessage(ByVal Args As InMessEvArgs)
        Public Event DiagnosticMessage(ByVal Args As String)

        ''' <summary>The folder incoming files are written to.</summary>
        Public Property IncomingPath As String
        Private ReadOnly acceptFiles As Boolean
        Private ReadOnly listener As TcpListener

        ''' <summary>
        ''' Starts listening on port at once; a port already taken throws the SocketException.
        ''' acceptFiles False refuses file sessions.
        ''' </summary>
        Public Sub New(ByVal port As Integer, ByVal acceptFiles As Boolean, ByVal path As String)
            Me.acceptFiles = acceptFiles
            IncomingPath = path
            listener = New TcpListener(FirstAddress(Dns.GetHostName()), port)
            listener.Start()
            Dim t As New Thread(AddressOf AcceptLoop)
            t.IsBackground = True
            t.Start()
        End Sub

        Private Sub AcceptLoop()
            While True
                Dim tcp As TcpClient = listener.AcceptTcpClient()
                Dim t As New Thread(Sub() Serve(tcp))
                t.IsBackground = True
                t.Start()
            End While
        End Sub

        Private Sub Serve(ByVal tcp As TcpClient)
            Dim sender As IPAddress = CType(tcp.Client.RemoteEndPoint, IPEndPoint).Address
            Using tcp
                Dim ns As NetworkStream = tcp.GetStream()
                Dim br As New BinaryReader(ns)
                Dim kind As Byte
                Try
                    kind = br.ReadByte()
                    If kind = KindMessage Then
                        Dim text As String = br.ReadString()
                        ns.WriteByte(1)
                        RaiseEvent IncomingMessage(New InMessEvArgs(sender, text))
                    ElseIf kind = KindFiles AndAlso acceptFiles Then
                        RaiseEvent DiagnosticMessage("File transfer session started with " & sender.ToString())
                        ReceiveFiles(br)
                        ns.WriteByte(1)
                        RaiseEvent DiagnosticMessage("File transfer session terminated OK")
                    Else
                        ns.WriteByte(0)
                    End If
                Catch ex As Exception
                    If kind = KindFiles Then
                        RaiseEvent DiagnosticMessage("File transfer session terminated with error: " & ex.Message)
                    End If
                End Try
            End Using
        End Sub

        Private Sub ReceiveFiles(ByVal br As BinaryReader)
            Dim folder As String = IncomingPath
            If Not folder.EndsWith("\") AndAlso Not folder.EndsWith("/") Then
                folder &= "\"
            End If
            Directory.CreateDirectory(folder)
            Dim count As Integer = br.ReadInt32()
            For i As Integer = 1 To count
                Dim name As String = BareName(br.ReadString())
                Dim remaining As Long = br.ReadInt64()
                Dim target As String = folder & name
                Using fs As New FileStream(target, FileMode.Create)
                    Dim buffer(81919) As Byte
                    While remaining > 0
                        Dim n As Integer = br.Read(buffer, 0, CInt(Math.Min(buffer.Length, remaining)))
                        If n = 0 Then Throw New EndOfStreamException()
                        fs.Write(buffer, 0, n)
                        remaining -= n
                    End While
                End Using
                RaiseEvent DiagnosticMessage("Received file " & name & " in " & target)
            Next
        End Sub

        ''' <summary>A path's file name, whether its folders are split by "\" or "/".</summary>
        Friend Shared Function BareName(ByVal path As String) As String
            Return path.Substring(path.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
        End Function

        ''' <summary>The address itself, or the first address of a host name, as the parts' own code takes it.</summary>
        Friend Shared Function FirstAddress(ByVal host As String) As IPAddress
            Dim ip As IPAddress = Nothing
            If IPAddress.TryParse(host, ip) Then Return ip
            Return Dns.Resolve(host).AddressList(0)
        End Function
    End Class

End Namespace
