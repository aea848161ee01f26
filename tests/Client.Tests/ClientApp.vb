Imports NetWatchClient

''' <summary>
''' Starts the client once per test run as the program does: Splash as the main form of a UI
''' thread of its own, which opens the main window. The ports come from the registry values the
''' client reads (61001-61004); "shutdown" resolves to the stand-in in stubs/shutdown, which
''' records into a file of the run. The tests play the server's part over the network and drive
''' the window through Invoke.
''' </summary>
Friend Module ClientApp
    Public Const IPort As Integer = 61001, OPort As Integer = 61002, FPort As Integer = 61003, DPort As Integer = 61004
    Public Boxes As Ui
    Public ReadOnly ShutdownLog As String = Path.Combine(Path.GetTempPath(), "nw-client-shutdown-" & Guid.NewGuid().ToString("N") & ".log")
    Private started As Boolean
    Private uiThread As Thread

    Public Function Root() As String
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        While Not Directory.Exists(Path.Combine(dir, "stubs"))
            dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
        End While
        Return dir
    End Function

    Public Sub Start()
        If started Then Return
        started = True
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\ObtaZo\Netwatch")
            k.SetValue("IPort", IPort.ToString())
            k.SetValue("OPort", OPort.ToString())
            k.SetValue("file", FPort.ToString())
            k.SetValue("desk", DPort.ToString())
        End Using
        Environment.SetEnvironmentVariable("PATH", Path.Combine(Root(), "stubs", "shutdown") & ":" & Environment.GetEnvironmentVariable("PATH"))
        Environment.SetEnvironmentVariable("NETWATCH_SHUTDOWN_LOG", ShutdownLog)
        uiThread = New Thread(Sub() Application.Run(New Splash))
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        Assert.True(Ui.WaitFor(Function() frmcleint IsNot Nothing AndAlso frmcleint.IsHandleCreated AndAlso listening, 20))
        Boxes = OnUi(Function() New Ui())
    End Sub

    ' Closes the main window as the user does, which ends the UI thread: a thread left waiting
    ' for X events would hold up the unloading of the tests' domain.
    Public Sub [Stop]()
        If uiThread Is Nothing Then Return
        Post(Sub() frmcleint.Close())
        uiThread.Join(10000)
    End Sub

    Public Function OnUi(Of T)(ByVal f As Func(Of T)) As T
        Return CType(frmcleint.Invoke(f), T)
    End Function

    Public Sub OnUi(ByVal a As Action)
        frmcleint.Invoke(a)
    End Sub

    ''' <summary>Runs a on the UI thread later: a message box shown from Invoke may go unanswered.</summary>
    Public Sub Post(ByVal a As Action)
        frmcleint.BeginInvoke(New MethodInvoker(Sub() a()))
    End Sub

    ''' <summary>This machine's first address, where the client and the server listen.</summary>
    Public Function HostAddress() As IPAddress
        Return Dns.Resolve(Dns.GetHostName()).AddressList(0)
    End Function

    ''' <summary>Sends one command line to the client as the server does and returns its answer.</summary>
    Public Function Command(ByVal line As String, Optional ByVal port As Integer = IPort) As String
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

    Public Function Output() As String
        Return OnUi(Function() frmcleint.OutputBox.Text)
    End Function

    ''' <summary>
    ''' Clicks a main-window menu item and hands the modal form it opens (of type T) to act, run
    ''' from that form's own message loop; returns the form once act has run.
    ''' </summary>
    Public Function OpenDialog(Of T As Form)(ByVal menuItem As Func(Of cleint, ToolStripMenuItem), Optional ByVal act As Action(Of T) = Nothing) As T
        Dim found As T = Nothing
        Boxes.OnDialog = Function(f As Form)
                          If Not TypeOf f Is T Then Return False
                          f.BeginInvoke(New MethodInvoker(Sub()
                                                              If act IsNot Nothing Then act(CType(f, T))
                                                              found = CType(f, T)
                                                          End Sub))
                          Return True
                      End Function
        Post(Sub() menuItem(frmcleint).PerformClick())
        Assert.True(Ui.WaitFor(Function() found IsNot Nothing, 20), "no " & GetType(T).Name)
        Return found
    End Function

    Public Sub CloseDialog(ByVal f As Form)
        OnUi(Sub() f.Close())
        Ui.WaitFor(Function() OnUi(Function() Not f.Visible), 5)
    End Sub

    ''' <summary>Waits until the message boxes answered so far include text.</summary>
    Public Function Said(ByVal text As String, Optional ByVal seconds As Double = 20) As Boolean
        Return Ui.WaitFor(Function() Boxes.Said().Contains(text), seconds)
    End Function
End Module
