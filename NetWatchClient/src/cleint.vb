''' <summary>
''' The client's main window. On load it reads the four ports, learns this computer's name and
''' domain and sets frmcleint and CLIENT. It receives the server's files on FilePort through a
''' UNOLibs ServerClass, and listens on IncomingPort for the server's one-line commands, answering
''' "###OK###" to one it has carried out and "###NO###" to anything else. The user's messages go
''' to the server on OutGoingPort as "###MSG###computer: text###"; the menus open the client's
''' other windows.
''' </summary>
Public Class cleint
    ''' <summary>
    ''' Receives the server's files on FilePort. It stays Nothing when that port is taken, and then
    ''' none of its events are raised.
    ''' </summary>
    Private WithEvents FileServer As UNOLibs.Net.ServerClass
    Private listener As TcpListener
    Private tr As Threading.Thread
    ''' <summary>
    ''' Set by the first FormClosing so the second close, which Application.Exit triggers, returns
    ''' at once.
    ''' </summary>
    Private exiting As Boolean = False
    Private Delegate Sub ShowMessageCallback(ByVal text As String)

    ''' <summary>
    ''' The file server and the command listener are set up in separate Try blocks, so a busy port
    ''' for one still leaves the other running.
    ''' </summary>
    Private Sub cleint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frmcleint = Me
        CLIENT = New UNOLibs.Net.ClientClass
        getPort()
        m_local_computer_name = Environment.MachineName
        m_local_domain_name = Environment.UserDomainName
        ' The listener binds to this first resolved address only, not to every interface, so the
        ' server must connect to that address.
        myip = Dns.Resolve(Dns.GetHostName()).AddressList(0).ToString
        'All Received Files
        Dim received As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Netwatch Received Files"
        If Not Directory.Exists(received) Then
            Directory.CreateDirectory(received)
        End If
        Try
            FileServer = New UNOLibs.Net.ServerClass(FilePort, True, "c:\")
            ' Received files are written under the folder created above, with a trailing backslash
            ' so file names can be appended.
            FileServer.IncomingPath = received & "\"
        Catch ex As SocketException
            MessageBox.Show("File Transfer Port is Already in Use!", "ObtaZo Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Try
            listener = New TcpListener(IPAddress.Parse(myip), IncomingPort)
            listener.Start()
            listening = True
            tr = New Threading.Thread(AddressOf ListenToServer)
            tr.IsBackground = True
            tr.Start()
        Catch ex As SocketException
            MessageBox.Show("Incoming Port is Already in Use!", "ObtaZo Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cleint_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Application.Exit closes this form again under Mono.
        If exiting Then Return
        exiting = True
        ' Clearing listening before Stop matters: Stop makes the blocked AcceptTcpClient throw,
        ' and ListenToServer then leaves its loop instead of waiting for another connection.
        listening = False
        If listener IsNot Nothing Then listener.Stop()
        Application.Exit()
    End Sub

    ''' <summary>Reads the ports under the value names and defaults that the server uses.</summary>
    Private Sub getPort()
        Dim rkCurrentUser As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\ObtaZo\Netwatch")
        IncomingPort = PortValue(rkCurrentUser, "IPort", 63001)
        OutGoingPort = PortValue(rkCurrentUser, "OPort", 63002)
        FilePort = PortValue(rkCurrentUser, "file", 5900)
        DeskTopPort = PortValue(rkCurrentUser, "desk", 5901)
        rkCurrentUser.Close()
    End Sub

    ''' <summary>
    ''' A missing value or an empty string gives the default. For example, with no "file" value
    ''' FilePort is 5900.
    ''' </summary>
    Private Function PortValue(ByVal key As RegistryKey, ByVal name As String, ByVal defaultPort As Integer) As Integer
        Dim value As Object = key.GetValue(name)
        If value Is Nothing OrElse CStr(value) = "" Then
            Return defaultPort
        End If
        Return CInt(value)
    End Function

    ''' <summary>Takes the server's commands one connection at a time, one line each way.</summary>
    Private Sub ListenToServer()
        While listening
            ' Runs on the background thread started in Load. It handles one connection at a time,
            ' so a slow server connection holds up the next command.
            Dim client As TcpClient
            Try
                client = listener.AcceptTcpClient()
            Catch ex As SocketException
                ' Reached when FormClosing stops the listener, which ends the thread.
                Exit While
            End Try
            Try
                Dim networkStream As NetworkStream = client.GetStream
                Dim reader As New StreamReader(networkStream)
                Dim writer As New StreamWriter(networkStream)
                Dim readStr As String = reader.ReadLine
                ' readStr is Nothing when the server closes the connection without sending a line,
                ' and that is answered ###NO###.
                If readStr IsNot Nothing AndAlso CarryOut(readStr) Then
                    writer.WriteLine("###OK###")
                Else
                    writer.WriteLine("###NO###")
                End If
                ' StreamWriter buffers, so without Flush the reply would be lost when the client
                ' is closed in Finally.
                writer.Flush()
            Catch ex As Exception
            Finally
                client.Close()
            End Try
        End While
    End Sub

    ''' <summary>Carries out one command; False for an unknown one or one that failed.</summary>
    Private Function CarryOut(ByVal cmd As String) As Boolean
        Try
            ' Only whole-line commands match here; commands that carry an argument fall through to
            ' the prefix checks below.
            Select Case cmd
                Case "###CONNECT###", "to", "###test###"
                    Return True
                Case "###SHUTDOWN###"
                    Return RunShutdown("-s")
                Case "###REBOOT###"
                    Return RunShutdown("-r")
                Case "###LOGOFF###"
                    Return RunShutdown("-l")
                Case "###LOCKCMD###"
                    Return SetPolicy("Software\Policies\Microsoft\Windows\System", "DisableCmd", 1)
                Case "###UNLOCKCMD###"
                    Return SetPolicy("Software\Policies\Microsoft\Windows\System", "DisableCmd", 0)
                Case "###DISTASK###"
                    Return SetPolicy("Software\Microsoft\Windows\CurrentVersion\Policies\System", "DisableTaskMgr", 1)
                Case "###ENABLETASK###"
                    Return SetPolicy("Software\Microsoft\Windows\CurrentVersion\Policies\System", "DisableTaskMgr", 0)
            End Select
            If cmd.StartsWith("###MESSAGE###") Then
                ' 13 is the length of "###MESSAGE###". This runs on the listener thread, which is
                ' why ShowMessage marshals the call to the UI thread.
                ShowMessage("Server: " & cmd.Substring(13))
                Return True
            End If
            ' Argument returns Nothing for other commands. VB compares Nothing as equal to "", so
            ' the If below skips them.
            Dim name As String = Argument(cmd, "###KILL###")
            If name <> "" Then
                ' The name has no extension, e.g. "notepad", because that is how
                ' GetProcessesByName matches. Finding no process still counts as success.
                For Each myProc As Process In Process.GetProcessesByName(name)
                    myProc.Kill()
                Next
                Return True
            End If
            name = Argument(cmd, "###LOCKSOFT###")
            If name <> "" Then
                Return LockSoft(name)
            End If
            name = Argument(cmd, "###UNLOCKSOFT###")
            If name <> "" Then
                Return UnLockSoft(name)
            End If
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>The name in "###COMMAND###name###", or Nothing for another command.</summary>
    Private Function Argument(ByVal cmd As String, ByVal prefix As String) As String
        ' Example: "###KILL###notepad###" is 20 characters long with a 10-character prefix, so
        ' Substring(10, 7) gives "notepad". The length test rejects an empty name such as
        ' "###KILL######".
        If cmd.StartsWith(prefix) AndAlso cmd.EndsWith("###") AndAlso cmd.Length > prefix.Length + 3 Then
            Return cmd.Substring(prefix.Length, cmd.Length - prefix.Length - 3)
        End If
        Return Nothing
    End Function

    ''' <summary>Asks the system's shutdown command, as Windows takes it (-s, -r or -l).</summary>
    Private Function RunShutdown(ByVal arg As String) As Boolean
        Dim info As New ProcessStartInfo("shutdown", arg)
        info.UseShellExecute = False
        ' The result is True once the command has started. It does not wait for shutdown or check
        ' its outcome.
        Process.Start(info)
        Return True
    End Function

    Private Function SetPolicy(ByVal path As String, ByVal name As String, ByVal value As Integer) As Boolean
        ' CreateSubKey opens the key or creates it. Writing 1 turns the policy on, and 0 turns it
        ' off.
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(path)
        key.SetValue(name, value, RegistryValueKind.DWord)
        key.Close()
        Return True
    End Function

    ''' <summary>
    ''' Adds the file name to the Explorer DisallowRun policy under its name without extension, as
    ''' the server's InvenTory.LockSoft does on its own computer.
    ''' </summary>
    Private Function LockSoft(ByVal softname As String) As Boolean
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\Explorer")
        ' This DWord turns the list on; the names under the DisallowRun subkey are what get
        ' blocked.
        key.SetValue("DisallowRun", 1, RegistryValueKind.DWord)
        Dim keyDisallowRun As RegistryKey = key.CreateSubKey("DisallowRun")
        ' The value name is the name without extension and its data is the full name. For example,
        ' "game.exe" is stored as game = game.exe.
        keyDisallowRun.SetValue(SoftKey(softname), softname, RegistryValueKind.String)
        keyDisallowRun.Close()
        key.Close()
        Return True
    End Function

    Private Function UnLockSoft(ByVal softname As String) As Boolean
        ' The key is opened writable. When it is missing there is nothing to unlock, and the
        ' method still reports success.
        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\Explorer\DisallowRun", True)
        If key IsNot Nothing Then
            ' The value name comes from SoftKey, as in LockSoft, so an unlock removes exactly the
            ' value that the lock added. False means a missing value does not throw.
            key.DeleteValue(SoftKey(softname), False)
            key.Close()
        End If
        Return True
    End Function

    Private Function SoftKey(ByVal softname As String) As String
        ' Only the last extension is cut: "my.app.exe" becomes "my.app", and "notepad" stays as it
        ' is.
        If softname.Contains(".") Then
            Return softname.Substring(0, softname.LastIndexOf("."))
        End If
        Return softname
    End Function

    ''' <summary>Adds a line to OutputBox from any thread.</summary>
    Private Sub ShowMessage(ByVal text As String)
        If OutputBox.InvokeRequired Then
            ' BeginInvoke posts the call to the UI thread and returns without waiting. The
            ' re-entered call then takes the Else branch.
            OutputBox.BeginInvoke(New ShowMessageCallback(AddressOf ShowMessage), New Object() {text})
        Else
            ' The newline goes before the text, so every message, the first one included, starts
            ' on its own line.
            OutputBox.Text = OutputBox.Text & vbNewLine & text
        End If
    End Sub

    Private Sub OnDiagnosticMessage(ByVal Args As String) Handles FileServer.DiagnosticMessage
        ShowMessage(Args)
    End Sub

    Private Sub OnIncomingMessage(ByVal Args As UNOLibs.Net.ServerClass.InMessEvArgs) Handles FileServer.IncomingMessage
        ' The sender's IP is resolved back to a host name for display.
        ShowMessage(Dns.Resolve(Args.senderIP.ToString).HostName & " : " & Args.message)
    End Sub

    ''' <summary>Finds the server as Send File does, when none is known yet.</summary>
    Private Sub FindServer()
        ' The form is never shown; it is only used to run the same server lookup as Send File, and
        ' btnSend then checks ServerName.
        Using f As New FrmSendFile
            f.DirectoryEntry1.Path = "WinNT://" & m_local_domain_name
            f.WhoIsServer()
        End Using
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        If txtMessage.Text.Trim = "" Then
            MessageBox.Show("Please Enter a Message")
            Return
        End If
        If ConnectedToServer = False Then
            FindServer()
            If ServerName = "" Then
                MessageBox.Show("Server Is not Connected")
                Return
            End If
        End If
        Try
            Dim ipAddr As IPAddress = Dns.Resolve(ServerName).AddressList(0)
            Using client As New TcpClient()
                ' Messages go to the server's OutGoingPort, not to the IncomingPort this client
                ' listens on.
                client.Connect(New IPEndPoint(ipAddr, OutGoingPort))
                Dim networkStream As NetworkStream = client.GetStream
                Dim writer As New StreamWriter(networkStream)
                Dim reader As New StreamReader(networkStream)
                Dim text As String = m_local_computer_name & ": " & txtMessage.Text
                ' Example: computer LAB01 sending "hi" writes "###MSG###LAB01: hi###".
                writer.WriteLine("###MSG###" & text & "###")
                writer.Flush()
                ' The message is echoed and the box cleared only on ###OK###, so an undelivered
                ' message stays in the box for another try.
                If reader.ReadLine() = "###OK###" Then
                    ShowMessage(text)
                    txtMessage.Text = ""
                Else
                    MessageBox.Show("Message Not Delivered")
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub mnuSendFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendFile.Click
        Using f As New FrmSendFile
            f.DirectoryEntry1.Path = "WinNT://" & m_local_domain_name
            f.ShowDialog()
        End Using
    End Sub

    Private Sub mnuChatHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChatHistory.Click
        ' The form receives the conversation text as it stands when the menu is clicked.
        Using f As New FrmChatHistory(OutputBox.Text)
            f.ShowDialog()
        End Using
    End Sub

    Private Sub mnuPorts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPorts.Click
        Using f As New FrmPortDisplay
            f.ShowDialog()
        End Using
    End Sub

    Private Sub mnuChangePass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangePass.Click
        Using f As New ChangePass
            f.ShowDialog()
        End Using
    End Sub

    Private Sub mnuProcesses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProcesses.Click
        Using f As New frmProcess
            f.ShowDialog()
        End Using
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        ' Close raises FormClosing, which stops the listener and ends the application.
        Me.Close()
    End Sub
End Class
