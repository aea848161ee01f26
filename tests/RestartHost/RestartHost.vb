''' <summary>
''' Test helper for the server's restart: runs the server program from its own entry point, as
''' "mono NetWatchServer.exe" does, and answers its windows as a user would. Application.Restart
''' starts this host again with the same arguments. While the file named by the first argument is
''' missing when Registration opens, it is filled in and Register pressed (the licence service
''' refuses, and the program restarts); once it exists, Registration's Exit ends the program. Each
''' start appends "process id: the message boxes answered" to that file once the program has ended.
''' </summary>
Module RestartHost
    Sub Main(ByVal args() As String)
        Dim log As String = args(0)
        Using ui As New Ui(Function(f As Form)
                               If f.Name <> "Registration" Then Return False
                               Dim field = Function(name As String) f.Controls.Find(name, True)(0)
                               field("txtName").Text = "Ann Lee"
                               field("txtCompany").Text = "Acme Ltd"
                               field("txtAddress").Text = "ann@acme.com"
                               field("txtkey").Text = "KEY-1234-5678"
                               Dim button As Button = CType(field(If(File.Exists(log), "btnExit", "btnRegister")), Button)
                               f.BeginInvoke(New MethodInvoker(Sub() button.PerformClick()))
                               Return True
                           End Function)
            GetType(NetWatchServer.Splash).Assembly.EntryPoint.Invoke(Nothing, New Object() {args})
            File.AppendAllText(log, Process.GetCurrentProcess().Id & ": " & ui.Said() & vbLf)
        End Using
    End Sub
End Module
