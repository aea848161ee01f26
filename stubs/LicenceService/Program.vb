' Stand-in for the licence web service (SyncWebService) that the server's Registration calls; the
' real one can't be had. A console program answering the SOAP 1.1 calls of the server's proxy
' (com/obtazo/www/Reference.vb) over HTTP on this machine: HelloWorld, ServerDate, and Register and
' RegisterFull, which always refuse with 111 (invalid serial key or e-mail address) and hand the
' client count back unchanged. It records no licence and grants none.
' Start:  mono LicenceService.exe [prefix]   (default prefix http://localhost:62004/, the address
' in the server's app.config)
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading
Imports System.Xml.Linq

Public Module Program
    Public Const DefaultPrefix As String = "http://localhost:62004/"
    Private ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly Tempuri As XNamespace = "http://tempuri.org/"

    Public Sub Main(ByVal args() As String)
        Dim prefix As String = If(args.Length > 0, args(0), DefaultPrefix)
        Start(prefix)
        Console.WriteLine("Licence service stand-in listening on " & prefix & " (RegisterFull always answers 111)")
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ''' <summary>Starts answering on prefix in the background; Stop the listener to end.</summary>
    Public Function Start(ByVal prefix As String) As HttpListener
        Dim listener As New HttpListener()
        listener.Prefixes.Add(prefix)
        listener.Start()
        Dim t As New Thread(Sub() Serve(listener))
        t.IsBackground = True
        t.Start()
        Return listener
    End Function

    Private Sub Serve(ByVal listener As HttpListener)
        While listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = listener.GetContext()
            Catch ex As Exception
                Exit While
            End Try
            Try
                Answer(ctx)
            Catch ex As Exception
                Console.Error.WriteLine(ex.Message)
            End Try
        End While
    End Sub

    Private Sub Answer(ByVal ctx As HttpListenerContext)
        Dim request As XDocument
        Using r As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
            request = XDocument.Parse(r.ReadToEnd())
        End Using
        Dim call1 As XElement = request.Root.Element(Soap + "Body").Elements().First()
        Dim name As String = call1.Name.LocalName
        Dim result As New XElement(Tempuri + (name & "Response"))
        Select Case name
            Case "HelloWorld"
                result.Add(New XElement(Tempuri + "HelloWorldResult", "Hello World"))
            Case "ServerDate"
                result.Add(New XElement(Tempuri + "ServerDateResult", XmlConvertDate(DateTime.Now)))
            Case "Register", "RegisterFull"
                Console.WriteLine(DateTime.Now.ToString("s") & " " & name & " refused (111)")
                result.Add(New XElement(Tempuri + (name & "Result"), 111))
                result.Add(New XElement(Tempuri + "ClientNo", CStr(call1.Element(Tempuri + "ClientNo"))))
            Case Else
                Reply(ctx, 500, New XElement(Soap + "Fault", New XElement("faultcode", "soap:Client"), New XElement("faultstring", "Unknown method " & name)))
                Return
        End Select
        Reply(ctx, 200, result)
    End Sub

    Private Function XmlConvertDate(ByVal d As DateTime) As String
        Return Xml.XmlConvert.ToString(d, Xml.XmlDateTimeSerializationMode.Local)
    End Function

    Private Sub Reply(ByVal ctx As HttpListenerContext, ByVal status As Integer, ByVal body As XElement)
        Dim doc As New XDocument(New XDeclaration("1.0", "utf-8", Nothing), New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap.NamespaceName), New XElement(Soap + "Body", body)))
        Dim bytes() As Byte = Encoding.UTF8.GetBytes(doc.Declaration.ToString() & doc.ToString(SaveOptions.DisableFormatting))
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub
End Module
