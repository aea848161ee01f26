' Drives the running client end to end from an xUnit class fixture. One client instance is started
' once for the whole class, and each test then acts as the server would toward it: it sends
' one-line commands, listens with a FakeServer, uses the file transfer classes, or clicks the
' client's menus and forms on its UI thread. The client is shared, so the constructor resets its
' connection state and the message-box answerer before every test. Each test then checks what the
' client leaves behind: registry values, files, output text, ended processes and the message boxes
' it raised.
Imports NetWatchClient

''' <summary>
''' One test a job of the client, through its own windows as the program joins them; the server's
''' part is played by FakeServer (OutGoingPort), UNOLibs' ServerClass and ClientClass (files) and
''' Command (the server's one-line commands on IncomingPort).
''' </summary>
Public Class ClientTests
    Implements IClassFixture(Of ClientTests.Run)

    ''' <summary>Starts the client before the tests and closes it after them all.</summary>
    Public Class Run
        Implements IDisposable

        ''' <summary>
        ''' xUnit builds this fixture once for the class and passes it to each test's constructor,
        ''' so the client starts only once for all the tests.
        ''' </summary>
        Public Sub New()
            ClientApp.Start()
        End Sub

        ''' <summary>
        ''' Runs after the last test of the class; no test stops the client itself.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            ClientApp.Stop()
        End Sub
    End Class

    ''' <summary>
    ''' xUnit creates a new instance for every test, so this reset runs before each one; taking the
    ''' fixture makes xUnit start the client before this constructor runs.
    ''' </summary>
    Public Sub New(ByVal run As Run)
        ' Clears the connection flag and server name so that a server found by one test does not
        ' carry into the next.
        ConnectedToServer = False
        ServerName = Nothing
        ' No modal-form handler and an OK answer are the defaults; a test may override them, as
        ' the process test does by answering Yes.
        Boxes.OnDialog = Nothing
        Boxes.Answer = DialogResult.OK
        ' Locked to match the lock taken where answered box texts are added from the UI thread's
        ' timer.
        SyncLock Boxes.Messages
            Boxes.Messages.Clear()
        End SyncLock
    End Sub

    ''' <summary>
    ''' A GUID in the name keeps each temporary file distinct across tests and repeated runs; the
    ''' caller gets the full path back.
    ''' </summary>
    Private Shared Function TempFile(ByVal text As String) As String
        Dim p As String = Path.Combine(Path.GetTempPath(), "nw-client-" & Guid.NewGuid().ToString("N") & ".txt")
        File.WriteAllText(p, text)
        Return p
    End Function

    ''' <summary>
    ''' Reads a value under HKCU and gives Nothing when either the key or the value is absent, which
    ''' lets a test assert that an unlock removed an entry.
    ''' </summary>
    Private Shared Function Policy(ByVal key As String, ByVal name As String) As Object
        Using k As RegistryKey = Registry.CurrentUser.OpenSubKey(key)
            Return If(k Is Nothing, Nothing, k.GetValue(name))
        End Using
    End Function

    ''' <summary>
    ''' True only when the port answers the connect probe with ###OK###; a refused or failed
    ''' connection counts as no answer, so WaitFor keeps polling while the started process is still
    ''' coming up.
    ''' </summary>
    Private Shared Function Answers(ByVal port As Integer) As Boolean
        Try
            Return Command("###CONNECT###", port) = "###OK###"
        Catch ex As Exception
            Return False
        End Try
    End Function

    <Fact>
    Public Sub Start_SplashOpensTheMainWindow()
        ' The splash must have handed over to the main form: the main form is visible and no
        ' Splash instance is still showing. The check runs on the UI thread, which owns the forms.
        Assert.True(OnUi(Function() frmcleint.Visible AndAlso Application.OpenForms.OfType(Of Splash)().All(Function(s) Not s.Visible)))
        Assert.Equal("###OK###", Command("###CONNECT###"))
        Assert.Equal(DPort, DeskTopPort)
    End Sub

    <Fact>
    Public Sub Start_TheBuiltProgramAnswersTheServer()
        ' A home of its own, whose registry gives the program its own ports (61005, 61006).
        Dim home As String = Path.Combine(Path.GetTempPath(), "nw-client-home-" & Guid.NewGuid().ToString("N"))
        ' Under Mono, the CurrentUser registry is stored in files below HOME/.mono/registry, so
        ' this values.xml gives the second client its own settings without touching the fixture's
        ' client.
        Dim key As String = Path.Combine(home, ".mono", "registry", "CurrentUser", "software", "obtazo", "netwatch")
        Directory.CreateDirectory(key)
        ' IPort and file override the incoming and file ports, so the second process does not
        ' clash with the client that is already running in this process.
        File.WriteAllText(Path.Combine(key, "values.xml"), "<values>" & vbLf &
            "<value name=""IPort"" type=""string"">61005</value>" & vbLf &
            "<value name=""file"" type=""string"">61006</value>" & vbLf & "</values>" & vbLf)
        ' Runs the built client assembly as a separate mono process, not the instance already
        ' loaded in the tests.
        Dim psi As New ProcessStartInfo("mono", """" & GetType(Splash).Assembly.Location & """") With {.UseShellExecute = False}
        psi.EnvironmentVariables("HOME") = home
        ' MONO_IOMAP=all makes Mono ignore the case of paths and accept backslashes, so the
        ' Windows-style paths the program uses resolve on Linux.
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p As Process = Process.Start(psi)
            Try
                ' Allows up to 40 seconds for the new process to start and answer on 61005, the
                ' IPort written above.
                Assert.True(Ui.WaitFor(Function() Answers(61005), 40))
            Finally
                ' The kill sits in Finally so that a failed wait does not leave the process
                ' running; the home folder is deleted only after the process has exited or the
                ' wait times out.
                p.Kill()
                p.WaitForExit(5000)
                Directory.Delete(home, True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Commands_ProbesAndMessagesAnswered()
        ' Three unrelated probes (the connect marker, a bare word and a test marker) must all be
        ' acknowledged with ###OK###.
        For Each probe As String In {"###CONNECT###", "to", "###test###"}
            Assert.Equal("###OK###", Command(probe))
        Next
        ' Unlike the probes, ###FORMAT### must be refused with ###NO###.
        Assert.Equal("###NO###", Command("###FORMAT###"))
        ' The command is acknowledged at once, but the text reaches the output box later on the UI
        ' thread, hence the wait.
        Assert.Equal("###OK###", Command("###MESSAGE###Hello from the server"))
        Assert.True(Ui.WaitFor(Function() Output().Contains("Hello from the server")))
    End Sub

    <Fact>
    Public Sub Commands_ShutdownRebootLogoffAndKill()
        For Each c As String In {"###SHUTDOWN###", "###REBOOT###", "###LOGOFF###"}
            Assert.Equal("###OK###", Command(c))
        Next
        ' Waits for exactly three lines in ShutdownLog, one per command, then checks that each
        ' line carries its own switch: -s, -r or -l.
        Assert.True(Ui.WaitFor(Function() File.Exists(ShutdownLog) AndAlso File.ReadAllLines(ShutdownLog).Length = 3))
        Dim asked As String = File.ReadAllText(ShutdownLog)
        For Each arg As String In {"shutdown -s", "shutdown -r", "shutdown -l"}
            Assert.Contains(arg, asked)
        Next

        ' A copy of sleep in a folder of its own, named nwclientkill so that it can be found and
        ' ended by that process name alone.
        Dim exe As String = Path.Combine(Path.GetTempPath(), "nw-client-" & Guid.NewGuid().ToString("N"), "nwclientkill")
        Directory.CreateDirectory(Path.GetDirectoryName(exe))
        File.Copy("/bin/sleep", exe)
        Using p As Process = Process.Start(New ProcessStartInfo(exe, "60") With {.UseShellExecute = False})
            ' The name must already be visible to GetProcessesByName before the command is sent,
            ' or KILL would find nothing to end.
            Assert.True(Ui.WaitFor(Function() Process.GetProcessesByName("nwclientkill").Length > 0, 5))
            ' KILL carries the process name between ### markers; success means the copy of sleep,
            ' set to run for 60 seconds, exits within 5.
            Assert.Equal("###OK###", Command("###KILL###nwclientkill###"))
            Assert.True(p.WaitForExit(5000))
        End Using
    End Sub

    <Fact>
    Public Sub Commands_PoliciesLockAndUnlock()
        ' HKCU policy keys written by the lock commands. Each lock sets its value to 1, and each
        ' unlock sets it back to 0 rather than deleting it.
        Const cmdKey As String = "Software\Policies\Microsoft\Windows\System"
        Const taskKey As String = "Software\Microsoft\Windows\CurrentVersion\Policies\System"
        Const runKey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\Explorer"
        Assert.Equal("###OK###", Command("###LOCKCMD###"))
        Assert.Equal(1, Policy(cmdKey, "DisableCmd"))
        Assert.Equal("###OK###", Command("###UNLOCKCMD###"))
        Assert.Equal(0, Policy(cmdKey, "DisableCmd"))
        Assert.Equal("###OK###", Command("###DISTASK###"))
        Assert.Equal(1, Policy(taskKey, "DisableTaskMgr"))
        Assert.Equal("###OK###", Command("###ENABLETASK###"))
        Assert.Equal(0, Policy(taskKey, "DisableTaskMgr"))
        ' LOCKSOFT sets DisallowRun to 1 and lists the program under the DisallowRun subkey, with
        ' its name minus the extension as the value name: tool.exe is stored as value tool.
        ' UNLOCKSOFT deletes that value.
        Assert.Equal("###OK###", Command("###LOCKSOFT###tool.exe###"))
        Assert.Equal(1, Policy(runKey, "DisallowRun"))
        Assert.Equal("tool.exe", Policy(runKey & "\DisallowRun", "tool"))
        Assert.Equal("###OK###", Command("###UNLOCKSOFT###tool.exe###"))
        Assert.Null(Policy(runKey & "\DisallowRun", "tool"))
    End Sub

    <Fact>
    Public Sub Message_GoesToTheServer()
        ' FakeServer listens on the client's outgoing port, so the client's send reaches it;
        ' disposing it stops the listener.
        Using server As New FakeServer
            ' First an empty message: the client must refuse it with a box and send nothing to the
            ' server.
            OnUi(Sub() frmcleint.txtMessage.Text = "")
            ' The click is posted, not waited on, because it opens a modal box that only the
            ' answering timer closes.
            Post(Sub() frmcleint.btnSend.PerformClick())
            Assert.True(Said("Please Enter a Message"))
            Assert.False(server.Heard("###MSG###"))

            OnUi(Sub() frmcleint.txtMessage.Text = "hello server")
            Post(Sub() frmcleint.btnSend.PerformClick())
            ' Expected line on the wire: ###MSG###, the machine name, a colon, the text and a
            ' closing ###. On host pc1, for example, the line is ###MSG###pc1: hello server###.
            Dim line As String = "###MSG###" & Environment.MachineName & ": hello server###"
            ' On failure, the message shows the boxes said and every line heard, to tell a refusal
            ' apart from a wrongly formatted line.
            Assert.True(Ui.WaitFor(Function() server.Heard(line)), Boxes.Said() & " | heard: " & String.Join(", ", server.Lines))
            Assert.True(Ui.WaitFor(Function() Output().Contains(Environment.MachineName & ": hello server")))
        End Using
    End Sub

    <Fact>
    Public Sub SendFile_RefusesWithoutFileOrServer()
        ' Three cases in order: an empty name, a missing file, and a real file with no server
        ' connected. The first two fail on the name and the third on the connection, which gives
        ' the three joined messages checked below.
        For Each name As String In {"", "/nonexistent/nw-client.txt", TempFile("x")}
            Dim chosen As String = name
            Dim f As FrmSendFile = OpenDialog(Of FrmSendFile)(Function(c) c.mnuSendFile, Sub(d)
                                                                                          d.txtFileName.Text = chosen
                                                                                          d.btnsend.PerformClick()
                                                                                      End Sub)
            CloseDialog(f)
        Next
        Assert.Equal("Please Enter a Valid File Name | Please Enter a Valid File Name | Server Is not Connected", Boxes.Said())
    End Sub

    <Fact>
    Public Sub SendFile_SendsTheFileToTheServer()
        ' A folder unique to this run, where the receiver saves incoming files.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "nw-client-in-" & Guid.NewGuid().ToString("N"))
        Dim messages As New List(Of String)
        Dim done As Boolean = False
        ' On one machine the client itself holds FilePort, so the server's receiver takes DPort.
        Dim receiver As New UNOLibs.Net.ServerClass(DPort, True, folder)
        ' Both handlers record what the receiver reports; done turns True only on the success
        ' diagnostic, which the wait below polls.
        AddHandler receiver.IncomingMessage, Sub(a) messages.Add(a.message)
        AddHandler receiver.DiagnosticMessage, Sub(m) If m = "File transfer session terminated OK" Then done = True
        Dim sent As String = TempFile("file for the server")
        ' The client sends to FilePort, so FilePort is pointed at DPort for this test and set back
        ' to FPort in Finally, even when an assertion fails.
        FilePort = DPort
        Try
            Using server As New FakeServer
                Dim f As FrmSendFile = OpenDialog(Of FrmSendFile)(Function(c) c.mnuSendFile, Sub(d)
                                                                                              d.txtFileName.Text = sent
                                                                                              d.btnsend.PerformClick()
                                                                                          End Sub)
                ' The whole session must end OK, and before sending, the client must have asked
                ' the FakeServer whether it is its server.
                Assert.True(Ui.WaitFor(Function() done))
                Assert.True(server.Heard("###Are You My Server###"))
            End Using
        Finally
            FilePort = FPort
        End Try
        ' The saved copy keeps the sent file's name and its content.
        Assert.Equal("file for the server", File.ReadAllText(Path.Combine(folder, Path.GetFileName(sent))))
        Assert.Contains(" is Sending File", messages)
        Assert.Contains("File " & sent & " To Server Started", Output())
        ' A successful send raises no message box at all.
        Assert.Equal("", Boxes.Said())
    End Sub

    <Fact>
    Public Sub ReceiveFile_SavedAndShown()
        Dim sent As String = TempFile("file from the server")
        ' UNOLibs' ClientClass plays the server's sender and sends to the client's file port FPort
        ' on this host.
        Dim server As New UNOLibs.Net.ClientClass
        server.SendFiles(Dns.GetHostName(), FPort, New String() {sent})
        Dim saved As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Netwatch Received Files\" & Path.GetFileName(sent)
        Assert.Equal("file from the server", File.ReadAllText(saved))
        ' Both the end of the session and the file name must appear in the client's output.
        Assert.True(Ui.WaitFor(Function() Output().Contains("File transfer session terminated OK")))
        Assert.Contains(Path.GetFileName(sent), Output())
    End Sub

    <Fact>
    Public Sub ChatHistory_ShowsTheMessages()
        Assert.Equal("###OK###", Command("###MESSAGE###for the history"))
        Assert.True(Ui.WaitFor(Function() Output().Contains("for the history")))
        Dim shown As String = Nothing
        ' The text is read inside the dialog handler while the history form is open; it must equal
        ' the main output exactly.
        Dim f As FrmChatHistory = OpenDialog(Of FrmChatHistory)(Function(c) c.mnuChatHistory, Sub(d) shown = d.OutputBox.Text)
        CloseDialog(f)
        Assert.Equal(Output(), shown)
        Assert.Contains("for the history", shown)
    End Sub

    <Fact>
    Public Sub ChangePassword_ChecksAndStores()
        ' Removing any stored pwval makes the current password the default admin, which the
        ' attempts below rely on.
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\ObtaZo\Netwatch")
            k.DeleteValue("pwval", False)
        End Using
        Dim f As ChangePass = OpenDialog(Of ChangePass)(Function(c) c.mnuChangePass)
        ' Each row holds the current, new and confirm text, followed by the box the client must
        ' raise. Order matters: only the last row changes the password.
        Dim attempts()() As String = {
            New String() {"", "", "", "Please Enter Current Password"},
            New String() {"admin", "new1", "new2", "Current Password and Confirm Password is not Same"},
            New String() {"wrong", "new1", "new1", "Current Password is Wrong"},
            New String() {"admin", "new1", "new1", "Successfully Password Changed"}}
        For Each a As String() In attempts
            ' The fields are filled and the button clicked on the form's own thread; BeginInvoke
            ' returns at once, so the test can wait for the box.
            f.BeginInvoke(New MethodInvoker(Sub()
                                                f.txtCurrentPass.Text = a(0)
                                                f.txtNewPass.Text = a(1)
                                                f.txtConPass.Text = a(2)
                                                f.cmdSave.PerformClick()
                                            End Sub))
            Assert.True(Said(a(3)), a(3) & " not said: " & Boxes.Said())
        Next
        ' After the successful change, the form must close itself within 5 seconds.
        Assert.True(Ui.WaitFor(Function() OnUi(Function() Not f.Visible), 5))
        ' Stored as a hash, not as the text; the next change takes it as the current one.
        Assert.DoesNotContain("new1", CStr(Policy("Software\ObtaZo\Netwatch", "pwval")))
        ' Reopened to show that the stored hash is now taken as the current password, so new1 must
        ' be accepted.
        f = OpenDialog(Of ChangePass)(Function(c) c.mnuChangePass)
        f.BeginInvoke(New MethodInvoker(Sub()
                                            f.txtCurrentPass.Text = "new1"
                                            f.txtNewPass.Text = "new2"
                                            f.txtConPass.Text = "new2"
                                            f.cmdSave.PerformClick()
                                        End Sub))
        ' Said accumulates across the test, so the second success appears after the first one.
        Assert.True(Said("Successfully Password Changed | Successfully Password Changed"), Boxes.Said())
    End Sub

    <Fact>
    Public Sub Ports_ShowsTheFourPorts()
        Dim labels As String = Nothing
        ' Labels are read in the order Label2, Label3, Label5, Label4, which maps them to IPort,
        ' OPort, FPort and DPort.
        Dim f As FrmPortDisplay = OpenDialog(Of FrmPortDisplay)(Function(c) c.mnuPorts, Sub(d) labels = String.Join("|", d.Label2.Text, d.Label3.Text, d.Label5.Text, d.Label4.Text))
        CloseDialog(f)
        Dim shown() As String = labels.Split("|"c)
        Dim ports() As Integer = {IPort, OPort, FPort, DPort}
        For i As Integer = 0 To 3
            ' Each label must end with a colon, a space and its port; with IPort 5000, for
            ' example, Label2 must end in ": 5000".
            Assert.EndsWith(": " & ports(i), shown(i))
        Next
    End Sub

    <Fact>
    Public Sub Processes_ListsAndKillsTheSelected()
        ' A busy shell that is not this process's own child: Mono reads processor time from /proc
        ' only for those, and the list skips processes without any.
        Dim starter As New ProcessStartInfo("/bin/sh", "-c ""/bin/sh -c 'while true; do i=0; while [ $i -lt 100000 ]; do i=$((i+1)); done; sleep 1; done' >/dev/null 2>&1 & echo $!""") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim id As Integer
        Using sh As Process = Process.Start(starter)
            ' The first output line is the pid of the background loop.
            id = CInt(sh.StandardOutput.ReadLine())
            sh.WaitForExit()
        End Using
        ' The loop counts as ended when /proc has no entry for it or when the state field of its
        ' stat, the third field, is Z for a zombie not yet reaped.
        Dim gone As Func(Of Boolean) = Function() Not File.Exists("/proc/" & id & "/stat") OrElse File.ReadAllText("/proc/" & id & "/stat").Split(" "c)(2) = "Z"
        Try
            ' Waits until the loop has used some processor time, since the list leaves out
            ' processes without any.
            Assert.True(Ui.WaitFor(Function() Process.GetProcessById(id).TotalProcessorTime.TotalMilliseconds > 0))
            ' Yes answers the client's kill confirmation box.
            Boxes.Answer = DialogResult.Yes
            Dim f As frmProcess = OpenDialog(Of frmProcess)(Function(c) c.mnuProcesses)
            ' The form fills the list in Load, pumping messages as it goes: wait for it to settle.
            Dim rows As Integer = -1
            ' The list counts as settled when its row count is non-zero and equal to the count
            ' read 300 ms earlier.
            Assert.True(Ui.WaitFor(Function()
                                       Dim n As Integer = rows
                                       rows = OnUi(Function() f.dtgProcess.Rows.Count)
                                       Thread.Sleep(300)
                                       Return rows > 0 AndAlso rows = n
                                   End Function))
            Dim listed As Boolean = OnUi(Function()
                                             f.dtgProcess.ClearSelection()
                                             For Each row As DataGridViewRow In f.dtgProcess.Rows
                                                 ' Column 0 holds the process id as text; the
                                                 ' matching row is selected so the kill item acts on
                                                 ' it.
                                                 If CStr(row.Cells(0).Value) = CStr(id) Then
                                                     row.Selected = True
                                                     Return True
                                                 End If
                                             Next
                                             Return False
                                         End Function)
            Assert.True(listed)
            ' Posted because the click opens the modal confirmation box that Boxes answers.
            Post(Sub() f.KillToolStripMenuItem.PerformClick())
            Assert.True(Ui.WaitFor(gone, 5))
            Assert.True(Said("Are You Sure Want to Kill This Process"))
            CloseDialog(f)
        Finally
            ' Ends the loop if the test failed before the client could, so the busy shell does not
            ' outlive the run.
            If Not gone() Then Process.GetProcessById(id).Kill()
        End Try
    End Sub
End Class
