''' <summary>
''' Starts the server's main window once per test run as Splash does once the licence check has
''' passed (frmServer = New Server, shown), on a UI thread of its own, with the ports 62001-62004
''' in the registry values it reads. A client's side is the client's own main window (its Splash),
''' run on a second UI thread of this process and reached over this machine's address; its
''' "shutdown" is the stand-in in stubs/shutdown, which records into a file of the run. One Ui on
''' the server's thread answers the message boxes and modal forms of both.
''' </summary>
Friend Module ServerApp
    ''' <summary>62001-62004; NW_SERVER_PORTS (the first of four) moves them for a run beside another one.</summary>
    Public ReadOnly IPort As Integer = CInt(If(Environment.GetEnvironmentVariable("NW_SERVER_PORTS"), "62001"))
    Public ReadOnly OPort As Integer = IPort + 1, FPort As Integer = IPort + 2, DPort As Integer = IPort + 3
    Public UI As Ui
    Public ClientForm As Form
    ''' <summary>The ports and the computer list the main window had once loaded.</summary>
    Public LoadedPorts As Integer()
    Public LoadedList As List(Of String)
    Public ReadOnly ShutdownLog As String = Path.Combine(Path.GetTempPath(), "nw-server-shutdown-" & Guid.NewGuid().ToString("N") & ".log")
    Private started As Boolean

    Public Function Root() As String
        Dim dir As String = Here()
        While Not Directory.Exists(Path.Combine(dir, "stubs"))
            dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
        End While
        Return dir
    End Function

    ''' <summary>The folder of the test assembly.</summary>
    Public Function Here() As String
        Return Path.GetDirectoryName(GetType(ServerApp).Assembly.Location)
    End Function

    Public Sub SetPorts(ByVal i As Integer, ByVal o As Integer, ByVal f As Integer, ByVal d As Integer)
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\ObtaZo\Netwatch")
            k.SetValue("IPort", i.ToString())
            k.SetValue("OPort", o.ToString())
            k.SetValue("file", f.ToString())
            k.SetValue("desk", d.ToString())
        End Using
    End Sub

    ''' <summary>
    ''' Starts the server and the client when not yet started, and points the shared state back at
    ''' them. With clientOnServerThread, the client's window shares the server's UI thread, which keeps
    ''' libgdiplus (not safe to draw from two threads at once) from crashing the run; only for tests
    ''' where the client's window never waits on the server's.
    ''' </summary>
    Public Sub Start(Optional ByVal clientOnServerThread As Boolean = False)
        If Not started Then
            started = True
            SetPorts(IPort, OPort, FPort, DPort)
            File.Delete(DataFile())
            Connect()
            cn.Open()
            cn.Close()
            Seed()
            ' A demo licence, as Splash finds it: five clients.
            Noc = 5
            Dim t As New Thread(Sub()
                                    ServerApp.UI = New Ui()
                                    frmServer = New Server
                                    frmServer.Show()
                                    Application.Run()
                                End Sub)
            t.SetApartmentState(ApartmentState.STA)
            t.IsBackground = True
            t.Start()
            Assert.True(Ui.WaitFor(Function() frmServer IsNot Nothing AndAlso frmServer.IsHandleCreated AndAlso Listening(), 30))
            LoadedPorts = {IncomingPort, OutGoingPort, FilePort, DeskTopPort}
            LoadedList = Items(frmServer.lstAllClients)

            ' The client shares the file port with the server on one machine: its own file server
            ' can't start, which it says, and its sends reach the server's.
            Environment.SetEnvironmentVariable("PATH", Path.Combine(Root(), "stubs", "shutdown") & ":" & Environment.GetEnvironmentVariable("PATH"))
            Environment.SetEnvironmentVariable("NETWATCH_SHUTDOWN_LOG", ShutdownLog)
            If clientOnServerThread Then
                OnUi(Sub() Call New NetWatchClient.Splash().Show())
            Else
                Dim c As New Thread(Sub() Application.Run(New NetWatchClient.Splash))
                c.SetApartmentState(ApartmentState.STA)
                c.IsBackground = True
                c.Start()
            End If
            Assert.True(Ui.WaitFor(Function() ClientGlobal("frmcleint") IsNot Nothing AndAlso CBool(ClientGlobal("listening")), 30))
            ClientForm = CType(ClientGlobal("frmcleint"), Form)
            EndWithoutFinalizing()
            ' The listener's thread would keep the run's process alive once the tests are done.
            CType(GetType(Server).GetField("tr", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frmServer), Thread).IsBackground = True
            Assert.True(Ui.WaitFor(Function() ServerApp.UI.Said().Contains("File Transfer Port is Already in Use!"), 10))
        End If
        ' Other tests of this run may have pointed the shared state at their own windows.
        IncomingPort = IPort : OutGoingPort = OPort : FilePort = FPort : DeskTopPort = DPort
        SetClientGlobal("IncomingPort", IPort)
        SetClientGlobal("OutGoingPort", OPort)
        SetClientGlobal("FilePort", FPort)
        SetClientGlobal("frmcleint", ClientForm)
        Connect()
        ServerApp.UI.OnDialog = Nothing
        ServerApp.UI.Answer = DialogResult.OK
        SyncLock ServerApp.UI.Messages
            ServerApp.UI.Messages.Clear()
        End SyncLock
    End Sub

    ''' <summary>The client's shared state (its module Globals).</summary>
    Public Function ClientGlobal(ByVal name As String) As Object
        Return GetType(NetWatchClient.Splash).Assembly.GetType("NetWatchClient.Globals").GetField(name).GetValue(Nothing)
    End Function

    Public Sub SetClientGlobal(ByVal name As String, ByVal value As Object)
        GetType(NetWatchClient.Splash).Assembly.GetType("NetWatchClient.Globals").GetField(name).SetValue(Nothing, value)
    End Sub

    ''' <summary>The domain's computers, as the server's Browse lists them.</summary>
    Public Function Computers() As IEnumerable
        Dim b As New frmBrowse
        b.DrComputer.Path = "WinNT://" & m_local_domain_name
        b.DrComputer.Children.SchemaFilter.Add("computer")
        Return b.DrComputer.Children
    End Function

    ''' <summary>
    ''' Ends the run's process once the runner is done, without finalizing the windows: Mono would
    ''' dispose the closed dialogs after their owner windows, which throws on the finalizer thread.
    ''' </summary>
    Private ending As Boolean

    Public Sub EndWithoutFinalizing()
        If ending Then Return
        ending = True
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() _exit(Environment.ExitCode)
    End Sub

    <Runtime.InteropServices.DllImport("libc")>
    Private Sub _exit(ByVal status As Integer)
    End Sub

    Public Function Listening() As Boolean
        Return CBool(GetType(Server).GetField("listening", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frmServer))
    End Function

    Public Function DataFile() As String
        Return Path.Combine(Path.GetDirectoryName(GetType(Server).Assembly.Location), "Netwatch.mdb")
    End Function

    ''' <summary>This machine's first address, where the server and the client listen.</summary>
    Public Function HostAddress() As IPAddress
        Return Dns.Resolve(Dns.GetHostName()).AddressList(0)
    End Function

    ''' <summary>
    ''' The computer list: this computer, the client named by its address (the name of another
    ''' computer that reaches it on this machine), and a computer of another domain.
    ''' </summary>
    Public Sub Seed()
        Dim domain As String = System.Management.ThisMachine.DomainName()
        Sql("delete from AllComp")
        Sql("insert into AllComp values(@d,@c,@i)", domain, Environment.MachineName, HostAddress().ToString())
        Sql("insert into AllComp values(@d,@c,@i)", domain, HostAddress().ToString(), HostAddress().ToString())
        Sql("insert into AllComp values(@d,@c,@i)", "OTHERDOMAIN", "faraway", "10.200.0.9")
    End Sub

    ''' <summary>Runs SQL on the database file directly, the values bound to @d, @c, @i.</summary>
    Public Function Sql(ByVal text As String, ByVal ParamArray values As String()) As DataTable
        Using c As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & DataFile())
            c.Open()
            Using cmd As New Mono.Data.Sqlite.SqliteCommand(text, c)
                Dim names() As String = {"@d", "@c", "@i"}
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue(names(i), values(i))
                Next
                Dim t As New DataTable()
                t.Load(cmd.ExecuteReader())
                Return t
            End Using
        End Using
    End Function

    Public Function OnUi(Of T)(ByVal f As Func(Of T)) As T
        Return CType(frmServer.Invoke(f), T)
    End Function

    Public Sub OnUi(ByVal a As Action)
        frmServer.Invoke(a)
    End Sub

    ''' <summary>Clicks from the server's message loop, so that a modal form it opens is answered by Ui.</summary>
    Public Sub Click(ByVal a As Action)
        frmServer.BeginInvoke(a)
    End Sub

    Public Function Ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Public Function Items(ByVal list As ListView) As List(Of String)
        Return OnUi(Function() list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToList())
    End Function

    ''' <summary>The Messages box's text.</summary>
    Public Function Output() As String
        Return OnUi(Function() frmServer.OutPutBox.Text)
    End Function

    Public Function ClientOutput() As String
        Return CStr(ClientForm.Invoke(Function() Ctl(Of RichTextBox)(ClientForm, "OutputBox").Text))
    End Function

    ''' <summary>Sends one line to the server's listener as a client does and returns its answer.</summary>
    Public Function Ask(ByVal line As String) As String
        Return Ask(line, OPort)
    End Function

    Public Function Ask(ByVal line As String, ByVal port As Integer) As String
        Using c As New TcpClient()
            c.Connect(HostAddress(), port)
            c.ReceiveTimeout = 10000
            Dim s As NetworkStream = c.GetStream()
            Dim w As New StreamWriter(s)
            w.WriteLine(line)
            w.Flush()
            Return New StreamReader(s).ReadLine()
        End Using
    End Function

    ''' <summary>
    ''' Runs the calling test alone in a test run of its own, with its own home (registry and
    ''' documents): True in that run, where the test goes on; False in this one, once that run has
    ''' passed. Splash and a closed main window end with Application.Exit, which closes every form of
    ''' their process.
    ''' </summary>
    Public Function Alone(ByVal test As String) As Boolean
        If Environment.GetEnvironmentVariable("NW_ALONE") = test Then
            EndWithoutFinalizing()
            Return True
        End If
        Dim home As String = Path.Combine(Path.GetTempPath(), "nw-alone-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(home)
        Dim runner As String = Environment.GetCommandLineArgs()(0)
        Dim dll As String = GetType(ServerApp).Assembly.Location
        Dim psi As New ProcessStartInfo("mono", """" & runner & """ """ & dll & """ -method ""ServerTests." & test & """ -parallel none -noshadow")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.EnvironmentVariables("NW_ALONE") = test
        psi.EnvironmentVariables("HOME") = home
        Using p As Process = Process.Start(psi)
            Dim out As String = p.StandardOutput.ReadToEnd()
            Assert.True(p.WaitForExit(180000), out)
            Assert.True(p.ExitCode = 0 AndAlso out.Contains("Total: 1, Errors: 0, Failed: 0"), out)
        End Using
        Return False
    End Function

    ''' <summary>A port that is free now.</summary>
    Public Function FreePort() As Integer
        Return FreePorts(1)(0)
    End Function

    ''' <summary>Ports that are free now, all different, for a run of its own.</summary>
    Public Function FreePorts(ByVal count As Integer) As Integer()
        Dim held As New List(Of TcpListener)
        For i As Integer = 1 To count
            held.Add(New TcpListener(HostAddress(), 0))
            held(held.Count - 1).Start()
        Next
        Dim ports As Integer() = held.Select(Function(l) CType(l.LocalEndpoint, IPEndPoint).Port).ToArray()
        held.ForEach(Sub(l) l.Stop())
        Return ports
    End Function
End Module
