''' <summary>
''' Jobs 3 to 9 on the main window started as Splash starts it (ServerApp), with the client's own
''' main window as the client.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' Builds a path in the user's Documents folder under "Netwatch Received Files". The file
    ''' server test reads a received file from here, and the load test uses it only to get the
    ''' folder's path.
    ''' </summary>
    Private Shared Function Received(ByVal name As String) As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Netwatch Received Files", name)
    End Function

    <Fact>
    Public Sub Load_ReadsThePorts_ThisComputer_AndTheComputerList_AndStartsBothServers()
        ' ServerApp.Start brings up the shared main window. Every test in this class begins with
        ' it, so each test can rely on the server being loaded.
        ServerApp.Start()
        ' The loaded ports must match the four constants in the order incoming, outgoing, file,
        ' desktop.
        Assert.Equal({IPort, OPort, FPort, DPort}, LoadedPorts)
        Assert.Equal(Environment.MachineName, m_local_computer_name)
        Assert.Equal(System.Management.ThisMachine.DomainName(), m_local_domain_name)
        ' This computer and the other domain's computer are left out.
        Assert.Equal({HostAddress().ToString()}, LoadedList)
        ' Listening reports whether the server's listener is up.
        Assert.True(Listening())
        ' Connecting to the file port proves the file server accepts connections. The Using block
        ' closes the client at once, without sending anything.
        Using c As New TcpClient()
            c.Connect(HostAddress(), FPort)
        End Using
        ' The name "x" is only used to get the folder's path. The test checks that loading created
        ' the received-files folder, not the file.
        Assert.True(Directory.Exists(Path.GetDirectoryName(Received("x"))))
    End Sub

    <Fact>
    Public Sub Listener_AnswersItsServerQuestion_AndShowsTheClientsMessage()
        ServerApp.Start()
        ' A client that connects and leaves without a line doesn't stop the listener.
        Using c As New TcpClient()
            ' This client connects to the outgoing port and closes without a line. The questions
            ' below are then asked over the same listener.
            c.Connect(HostAddress(), OPort)
        End Using
        ' Only this exact question gets ###YES###. Any other line, as on the next line, gets
        ' ###NO###.
        Assert.Equal("###YES###", Ask("###Are You My Server###"))
        Assert.Equal("###NO###", Ask("###WHAT###"))
        ' The client's Send finds the server by that question, then sends its message.
        SetClientGlobal("ConnectedToServer", False)
        ' Invoke runs synchronously, so the text is set before the click is queued. BeginInvoke on
        ' the next line keeps the test thread free while the client's thread runs the Send.
        ClientForm.Invoke(New MethodInvoker(Sub() Ctl(Of TextBox)(ClientForm, "txtMessage").Text = "hello from the client"))
        ClientForm.BeginInvoke(New MethodInvoker(Sub() Ctl(Of Button)(ClientForm, "btnSend").PerformClick()))
        ' The server shows the message as the sender's machine name, a colon and the text. The
        ' server's output is passed as the failure message.
        Assert.True(Ui.WaitFor(Function() Output().Contains(Environment.MachineName & ": hello from the client"), 20), Output())
        ' No message box may be shown on the server side.
        Assert.Equal("", ServerApp.UI.Said())
    End Sub

    <Fact>
    Public Sub FileServer_ShowsTheClientsMessageAndFile_AndTellsItTheTransferCompleted()
        ServerApp.Start()
        ' A Guid in the name keeps each run's file apart. The same name is looked up in the
        ' received folder afterwards.
        Dim file As String = Path.Combine(Path.GetTempPath(), "nw-send-" & Guid.NewGuid().ToString("N") & ".txt")
        IO.File.WriteAllText(file, "inventory notes")
        ' The client's Send File window, as its menu opens it.
        ServerApp.UI.OnDialog = Function(f As Form)
                          ' Forms other than the client's Send File window are left to Ui.
                          If f.Name <> "FrmSendFile" Then Return False
                          ' The name is filled in and Send clicked after this callback returns,
                          ' once the window's modal loop runs.
                          f.BeginInvoke(New MethodInvoker(Sub()
                                                              Ctl(Of TextBox)(f, "txtFileName").Text = file
                                                              Ctl(Of Button)(f, "btnsend").PerformClick()
                                                          End Sub))
                          Return True
                      End Function
        Dim menu As MenuStrip = Ctl(Of MenuStrip)(ClientForm, "MenuStrip1")
        ' ToolStrip items are not controls, so Controls.Find cannot reach mnuSendFile. It is
        ' searched for among the drop-down items of each top-level menu instead.
        Dim item As ToolStripItem = menu.Items.OfType(Of ToolStripMenuItem)().SelectMany(Function(m) m.DropDownItems.Cast(Of ToolStripItem)()).First(Function(i) i.Name = "mnuSendFile")
        ClientForm.BeginInvoke(New MethodInvoker(Sub() item.PerformClick()))
        Dim name As String = Path.GetFileName(file)
        ' The failure message joins the server's output, its said messages and the client's output
        ' with "|".
        Assert.True(Ui.WaitFor(Function() Output().Contains("File transfer session terminated OK"), 20), Output() & "|" & ServerApp.UI.Said() & "|" & ClientOutput())
        Assert.True(Ui.WaitFor(Function() Output().Contains(" :  is Sending File"), 10), Output())
        ' The received copy carries the sent file's name and its exact content.
        Assert.Equal("inventory notes", IO.File.ReadAllText(Received(name)))
        Assert.True(Ui.WaitFor(Function() ClientOutput().Contains("Server: File Transfer Completed"), 20), ClientOutput())
    End Sub

    <Fact>
    Public Sub SideButtons_AndBrowse_ListTheAnsweringComputers_AndAddTheTickedOnes()
        ServerApp.Start()
        ' The all-active side button shows the active panel and hides the list of all clients.
        OnUi(Sub() frmServer.tbl_btn_All_Active_Side.PerformClick())
        Assert.True(OnUi(Function() frmServer.activePanel.Visible AndAlso Not frmServer.lstAllClients.Visible))
        ' The domain's computers but this one that answer: the hosts file's names of this machine
        ' resolve to loopback, where the client listens, or else a listener that answers as it does.
        Dim expected As New List(Of String)
        For Each d As Object In Computers()
            ' The names are late bound because the entries are Objects. A computer is expected
            ' only when its first resolved address is loopback.
            If d.Name <> m_local_computer_name AndAlso IPAddress.IsLoopback(Dns.Resolve(d.Name).AddressList(0)) Then expected.Add(d.Name)
        Next
        ' A non-empty expectation keeps the count and name checks below from passing with nothing
        ' found.
        Assert.NotEmpty(expected)
        Dim answering As New TcpListener(IPAddress.Loopback, IPort)
        ' If the host address is loopback, the client itself answers there. Otherwise this
        ' listener takes the loopback incoming port and answers in its place.
        If Not IPAddress.IsLoopback(HostAddress()) Then
            answering.Start()
            Dim t As New Thread(Sub()
                                    Try
                                        While True
                                            Using c As TcpClient = answering.AcceptTcpClient()
                                                Dim line As String = New StreamReader(c.GetStream()).ReadLine()
                                                Dim w As New StreamWriter(c.GetStream())
                                                ' Only ###CONNECT### gets ###OK###. Any other line
                                                ' gets ###NO###.
                                                w.WriteLine(If(line = "###CONNECT###", "###OK###", "###NO###"))
                                                w.Flush()
                                            End Using
                                        End While
                                    Catch ex As SocketException
                                    End Try
                                End Sub)
            ' As a background thread, it cannot keep the test process alive. answering.Stop ends
            ' its loop through the SocketException that Accept throws.
            t.IsBackground = True
            t.Start()
        End If
        ' A connection that the computers' listener holds for two seconds keeps the probes waiting:
        ' the search is completed once they have been answered.
        Dim hold As New TcpClient()
        ' This connection is opened before the browse window exists. The two-second release starts
        ' only when that window opens.
        hold.Connect(IPAddress.Loopback, IPort)
        Dim release As New Thread(Sub()
                                      Thread.Sleep(2000)
                                      hold.Close()
                                  End Sub)
        Dim browse As frmBrowse = Nothing
        ServerApp.UI.OnDialog = Function(f As Form)
                          If Not TypeOf f Is frmBrowse Then Return False
                          ' Starting the release here makes the two-second hold overlap the search
                          ' the window starts.
                          release.Start()
                          browse = CType(f, frmBrowse)
                          f.BeginInvoke(New MethodInvoker(Sub() browse.btnSearch.PerformClick()))
                          Return True
                      End Function
        Click(Sub() frmServer.tbl_btn_All_Brose_Side.PerformClick())
        ' The grid belongs to the dialog's thread, so its second column is read through
        ' browse.Invoke.
        Dim found As Func(Of List(Of String)) = Function() CType(browse.Invoke(Function() browse.dtgClient.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)).ToList()), List(Of String))
        ' The wait is for exactly one message, "Search Completed", within 30 seconds.
        Assert.True(Ui.WaitFor(Function() ServerApp.UI.Said() = "Search Completed", 30), ServerApp.UI.Said())
        ' The box is answered on the search's own thread; the grid is used once it has closed.
        Assert.True(Ui.WaitFor(Function() OnUi(Function() Not Application.OpenForms.Cast(Of Form)().Any(Function(f) Ui.MessageText(f) IsNot Nothing)), 10))
        Assert.Equal(expected.Count, found().Count)
        answering.Stop()
        Assert.Equal(expected.OrderBy(Function(x) x), found().OrderBy(Function(x) x))
        ' Tick the first and add it.
        browse.Invoke(New MethodInvoker(Sub()
                                            ' Ticking the checkbox column and selecting the row
                                            ' marks the first computer for Button1 to add.
                                            browse.dtgClient.Rows(0).Cells(0).Value = True
                                            browse.dtgClient.Rows(0).Selected = True
                                        End Sub))
        ' The name is captured before the click, since adding may change the grid.
        Dim added As String = found()(0)
        browse.BeginInvoke(New MethodInvoker(Sub() browse.Button1.PerformClick()))
        Assert.True(Ui.WaitFor(Function() Items(frmServer.lstAllClients).Contains(added), 10))
        ' Exactly one AllComp row must hold the domain, the name and the first address the name
        ' resolves to.
        Assert.Equal(1, Sql("select * from AllComp where DomainName=@d and ComputerName=@c and IPAddress=@i", m_local_domain_name, added, Dns.Resolve(added).AddressList(0).ToString()).Rows.Count)
        Assert.True(OnUi(Function() frmServer.lstAllClients.Visible AndAlso Not frmServer.activePanel.Visible))
        ' Timer2 enables the active list's commands again while a client is selected there.
        OnUi(Sub() frmServer.lstActive.SelectedItems.Clear())
        OnUi(Sub() frmServer.tbl_btn_All_Comp_Side.PerformClick())
        ' With nothing selected in the active list, showing all computers leaves tblFile disabled.
        Assert.True(OnUi(Function() frmServer.lstAllClients.Visible AndAlso Not frmServer.tblFile.Enabled))
    End Sub

    <Fact>
    Public Sub SearchComputer_RebuildsTheComputerTable_WithEachComputersAddress()
        ServerApp.Start()
        Dim names As New List(Of String)
        For Each d As Object In Computers()
            ' The names are read late bound, and this computer's own name is included.
            names.Add(d.Name)
        Next
        Click(Sub() frmServer.BrowseToolStripMenuItem.PerformClick())
        ' The list shown leaves this computer out. The AllComp table, checked below, keeps it.
        Dim others As List(Of String) = names.Where(Function(n) n <> m_local_computer_name).OrderBy(Function(n) n).ToList()
        Assert.True(Ui.WaitFor(Function() Items(frmServer.lstAllClients).OrderBy(Function(n) n).SequenceEqual(others), 30))
        Dim rows As DataTable = Sql("select * from AllComp")
        Assert.Equal(names.OrderBy(Function(x) x), rows.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(1))).OrderBy(Function(x) x))
        For Each r As DataRow In rows.Rows
            Assert.Equal(m_local_domain_name, CStr(r(0)))
            ' Each row's address column must equal the first address Dns.GetHostEntry gives for
            ' its name.
            Assert.Equal(Dns.GetHostEntry(CStr(r(1))).AddressList(0).ToString(), CStr(r(2)))
        Next
        ' The list the other tests use.
        Seed()
        ' FillComputerList is a private instance method, reached by reflection on the UI thread.
        ' It reloads the list from the seeded table so later tests see it.
        OnUi(Sub() GetType(Server).GetMethod("FillComputerList", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmServer, Nothing))
    End Sub

    <Fact>
    Public Sub ActiveList_ViewItems_AndLogOffRestartShutDown_ReachTheSelectedClient()
        ServerApp.Start()
        ' Connect the first computer of the list; the client answers and it becomes active.
        OnUi(Sub() frmServer.lstAllClients.Items(0).Selected = True)
        Dim name As String = OnUi(Function() frmServer.lstAllClients.Items(0).Text)
        ' Connect asks the selected computer's client. The name appears in the active list once
        ' the client answers.
        Click(Sub() frmServer.ConnectToolStripMenuItem.PerformClick())
        Assert.True(Ui.WaitFor(Function() Items(frmServer.lstActive).Contains(name), 20), ServerApp.UI.Said())
        Dim views As New Dictionary(Of ToolStripMenuItem, View) From {
            {frmServer.TileToolStripMenuItem, View.Tile}, {frmServer.LargeIconToolStripMenuItem, View.LargeIcon},
            {frmServer.SmallIconToolStripMenuItem, View.SmallIcon}, {frmServer.DetailsToolStripMenuItem, View.Details},
            {frmServer.ListToolStripMenuItem, View.List}}
        For Each v In views
            ' Each view item must set lstActive.View to the matching View value.
            OnUi(Sub() v.Key.PerformClick())
            Assert.Equal(v.Value, OnUi(Function() frmServer.lstActive.View))
        Next
        OnUi(Sub() frmServer.lstActive.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = name).Selected = True)
        Dim commands As New Dictionary(Of ToolStripMenuItem, String) From {
            {frmServer.LogOffToolStripMenuItem, "-l"}, {frmServer.RestartToolStripMenuItem, "-r"}, {frmServer.ShutDownToolStripMenuItem, "-s"}}
        ' Connecting leads to one message. That is the first "Operation Performed!!!" of the four
        ' expected at the end.
        Assert.True(Ui.WaitFor(Function() ServerApp.UI.Messages.Count = 1, 10))
        For Each c In commands
            Dim before As Integer = ServerApp.UI.Messages.Count
            ' Each command must write "shutdown" with its flag (-l, -r or -s) to ShutdownLog and
            ' add exactly one message.
            OnUi(Sub() c.Key.PerformClick())
            Assert.True(Ui.WaitFor(Function() File.Exists(ShutdownLog) AndAlso File.ReadAllText(ShutdownLog).Contains("shutdown " & c.Value), 20), c.Value)
            Assert.True(Ui.WaitFor(Function() ServerApp.UI.Messages.Count = before + 1, 10))
        Next
        Assert.Equal("Operation Performed!!! | Operation Performed!!! | Operation Performed!!! | Operation Performed!!!", ServerApp.UI.Said())
    End Sub

    <Fact>
    Public Sub Settings_ChecksThePorts_SavesThem_AsksToRestart_AndDisplaysTheCurrentOnes()
        ServerApp.Start()
        Dim settings As Settings = Nothing
        Dim shown As String = Nothing
        ServerApp.UI.OnDialog = Function(f As Form)
                          If TypeOf f Is Settings Then
                              settings = CType(f, Settings)
                          ElseIf TypeOf f Is FrmPortDisplay Then
                              Dim p As FrmPortDisplay = CType(f, FrmPortDisplay)
                              ' The four labels are read in the order 2, 3, 5, 4, which gives
                              ' incoming, outgoing, file and desktop. They are joined with single
                              ' spaces.
                              shown = String.Join(" ", p.Label2.Text, p.Label3.Text, p.Label5.Text, p.Label4.Text)
                              ' The close is queued so the window closes after the callback
                              ' returns.
                              f.BeginInvoke(New MethodInvoker(Sub() f.Close()))
                          Else
                              Return False
                          End If
                          Return True
                      End Function
        Click(Sub() frmServer.ConfigureToolStripMenuItem.PerformClick())
        Assert.True(Ui.WaitFor(Function() settings IsNot Nothing, 10))
        ' Button1 opens the port display, which the callback above reads.
        settings.BeginInvoke(New MethodInvoker(Sub() settings.Button1.PerformClick()))
        Assert.True(Ui.WaitFor(Function() shown IsNot Nothing, 10))
        ' The double space before "Port" in the desktop entry is part of the expected text.
        Assert.Equal(String.Format("Tcp Incoming Port: {0} Tcp Outgoing Port: {1} Tcp File Transfer Port: {2} Tcp Desktop Transfer  Port: {3}", IPort, OPort, FPort, DPort), shown)

        Dim free As Integer() = FreePorts(4)
        ' The four boxes are filled on the window's thread with Invoke, then Save is queued with
        ' BeginInvoke. The test then waits until exactly "answers" new messages have come.
        Dim save = Sub(i As Object, o As Object, f As Object, d As Object, answers As Integer)
                       Dim before As Integer = ServerApp.UI.Messages.Count
                       settings.Invoke(New MethodInvoker(Sub()
                                                             settings.txtIport.Text = CStr(i)
                                                             settings.txtOutP.Text = CStr(o)
                                                             settings.txtFport.Text = CStr(f)
                                                             settings.txtDport.Text = CStr(d)
                                                         End Sub))
                       settings.BeginInvoke(New MethodInvoker(Sub() settings.cmdSave.PerformClick()))
                       Assert.True(Ui.WaitFor(Function() ServerApp.UI.Messages.Count = before + answers, 10), ServerApp.UI.Said())
                   End Sub
        ' An empty incoming port is refused with one message.
        save("", free(1), free(2), free(3), 1)
        ' A duplicate port, here the outgoing port repeated as the file port, is refused.
        save(free(0), free(1), free(1), free(3), 1)
        ' 70000 is above 65535, the highest TCP port, so it is refused as invalid.
        save(70000, free(1), free(2), free(3), 1)
        ' The server's own listener holds its outgoing port.
        save(free(0), OPort, free(2), free(3), 1)
        ' No declines the restart question, so the program goes on running after the save.
        ServerApp.UI.Answer = DialogResult.No
        ' A valid set gives two messages: the save notice and the restart question.
        save(free(0), free(1), free(2), free(3), 2)
        Try
            Assert.Equal("Please Enter Incoming Port | Please provide Unique Port | Please provide Valid Port | This Tcp Outgoing Port Is already Using By Program!Please Specify Another | Successfully Settings Saved | This Program Needs To Restart to Implement The Port!Restart Now", ServerApp.UI.Said())
            Assert.True(Ui.WaitFor(Function() settings.IsDisposed OrElse Not settings.Visible, 10))
            Using k As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\ObtaZo\Netwatch")
                ' The registry must hold the four free ports under IPort, OPort, file and desk, in
                ' that order.
                Assert.Equal(free.Select(Function(p) CStr(p)), {"IPort", "OPort", "file", "desk"}.Select(Function(n) CStr(k.GetValue(n))))
            End Using
        Finally
            ' Restoring the constant ports in Finally keeps later tests on the ports they expect,
            ' even when an assertion fails.
            SetPorts(IPort, OPort, FPort, DPort)
        End Try
    End Sub
End Class

Public Class LoadAloneTests

    ''' <summary>
    ''' Job 3's taken file port and demo notice, and job 4's announced file, in a run of their own:
    ''' the announced file comes on the file port, which the file server holds once it started.
    ''' </summary>
    <Fact>
    Public Sub Load_WithTheFilePortTaken_SaysSo_ShowsTheDemo_AndTheListenerReceivesAnAnnouncedFile()
        ' Outside its own run, Alone returns False and the test ends at once.
        If Not ServerApp.Alone("LoadAloneTests.Load_WithTheFilePortTaken_SaysSo_ShowsTheDemo_AndTheListenerReceivesAnAnnouncedFile") Then Return
        Dim ports As Integer() = FreePorts(4)
        Dim o As Integer = ports(1), f As Integer = ports(2)
        SetPorts(ports(0), o, f, ports(3))
        Dim host As IPAddress = HostAddress()
        ' The file port is bound before the server starts, so the file server cannot bind it when
        ' it loads.
        Dim taken As New TcpListener(host, f)
        taken.Start()
        ' Setting demo to "Y" makes loading show frmDemoDisplay, which the callback below answers
        ' with OK.
        demo = "Y"
        Dim demoShown As Boolean
        ' The server gets an STA thread with its own message loop. Its Ui is created on that
        ' thread so it answers the boxes shown there.
        Dim t As New Thread(Sub()
                                ServerApp.UI = New Ui(Function(d As Form)
                                                If Not TypeOf d Is frmDemoDisplay Then Return False
                                                demoShown = True
                                                d.BeginInvoke(New MethodInvoker(Sub() CType(d, frmDemoDisplay).cmdOK.PerformClick()))
                                                Return True
                                            End Function)
                                frmServer = New Server
                                frmServer.Show()
                                Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        Assert.True(Ui.WaitFor(Function() frmServer IsNot Nothing AndAlso frmServer.IsHandleCreated AndAlso Listening() AndAlso demoShown, 30), ServerApp.UI.Said())
        ' The taken port must be the only message.
        Assert.Equal("File Transfer Port is Already in Use!", ServerApp.UI.Said())
        ' Releasing the port lets the file server take it. The connect attempts below wait for
        ' that.
        taken.Stop()

        Dim c As TcpClient = Nothing
        ' Each attempt makes a new TcpClient and keeps the last one in c, so the caller can use
        ' the connection that succeeded.
        Dim connect As Func(Of Boolean) = Function()
                                              Try
                                                  c = New TcpClient()
                                                  c.Connect(host, f)
                                                  Return True
                                              Catch ex As SocketException
                                                  Return False
                                              End Try
                                          End Function
        ' A client that connects and leaves without sending: the error is said, and the port freed.
        Assert.Equal("###OK###", Ask("###FILE###lost.txt###", o))
        Assert.True(Ui.WaitFor(connect, 10), ServerApp.UI.Said())
        c.Close()
        ' Two messages are expected: the port-in-use notice and the error from the empty transfer.
        Assert.True(Ui.WaitFor(Function() ServerApp.UI.Messages.Count = 2, 10), ServerApp.UI.Said())

        ' The full path of a client on Unix.
        Assert.Equal("###OK###", Ask("###FILE###/home/user/report.txt###", o))
        Dim data As Byte() = Text.Encoding.ASCII.GetBytes("twelve bytes")
        Assert.True(Ui.WaitFor(connect, 10), ServerApp.UI.Said())
        Using w As New BinaryWriter(c.GetStream())
            ' The length is sent first as an 8-byte Long, here 12, and then the bytes themselves.
            w.Write(CLng(data.Length))
            w.Write(data)
        End Using
        Dim saved As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Netwatch Received Files", "report.txt")
        ' "Recived" is matched as the server writes it.
        Assert.True(Ui.WaitFor(Function() Output().Contains("report.txt is Recived"), 10), Output())
        Assert.Equal(data, File.ReadAllBytes(saved))
        Assert.Contains(" And Saved In ", Output())
        ' The server's private listening field is set to False through reflection. NonPublic Or
        ' Instance is needed to reach a private instance field.
        GetType(Server).GetField("listening", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(frmServer, False)
    End Sub
End Class
