''' <summary>
''' Issue 5: the main window's menu, toolbar, timer and Messages box events, clicked on the window
''' that ServerApp starts as Splash does, with the client's own main window on the other end.
''' </summary>
Public Class ServerEventsTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so Start runs before every test. The
    ''' first call starts both windows, with the client's Splash on the server's thread. Later calls
    ''' only point the ports and client globals back, clear OnDialog and empty the answered
    ''' messages.
    ''' </summary>
    Public Sub New()
        ServerApp.Start(clientOnServerThread:=True)
    End Sub

    ''' <summary>
    ''' The client's computer, this machine under its own name (the address its listener takes),
    ''' put in the computer list when missing, as Browse would.
    ''' </summary>
    Private Shared Function ClientItem() As ListViewItem
        ' The client listens on this machine, so the server reaches it under the host name. The
        ' list item is matched on that exact text.
        Dim name As String = Dns.GetHostName()
        ' The ListView is read and changed through frmServer.Invoke, on its own thread.
        ' Items.Add(name, 0) returns the new item with image index 0, so the caller gets an item
        ' either way.
        Return OnUi(Function()
                        Dim item As ListViewItem = frmServer.lstAllClients.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(i) i.Text = name)
                        Return If(item, frmServer.lstAllClients.Items.Add(name, 0))
                    End Function)
    End Function

    ''' <summary>The client made active (connected when not yet) and selected in the active list.</summary>
    Private Shared Function SelectActive() As String
        Dim item As ListViewItem = ClientItem()
        Dim name As String = item.Text
        ' The windows are shared by every test of the run, so the connect is skipped when an
        ' earlier test already made this client active.
        If Not Items(frmServer.lstActive).Contains(name) Then
            OnUi(Sub() item.Selected = True)
            ' Click posts PerformClick with BeginInvoke, so the box the connect opens can be
            ' answered by Ui while this thread waits.
            Click(Sub() frmServer.ConnectToolStripMenuItem.PerformClick())
            ' The client first has to appear in lstActive. Then the one answered box has to read
            ' exactly the success text; Said() is given as the failure message.
            Assert.True(Ui.WaitFor(Function() Items(frmServer.lstActive).Contains(name), 20), ServerApp.UI.Said())
            Assert.True(Ui.WaitFor(Function() ServerApp.UI.Said() = "Operation Performed!!!", 10))
            ' Clearing here keeps the connect's box out of the running counts and Said() checks
            ' that callers make afterwards.
            ServerApp.UI.Messages.Clear()
        End If
        ' The name is in lstActive by now, so First finds it. The selection is made in the active
        ' list, not in the computer list.
        OnUi(Sub() frmServer.lstActive.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = name).Selected = True)
        ' Timer2 shows and enables the commands that need an active client.
        Assert.True(Ui.WaitFor(Function() OnUi(Function() frmServer.tblFile.Enabled AndAlso frmServer.TstDisconnect.Available)))
        Return name
    End Function

    ''' <summary>
    ''' Both lists are cleared, then this waits until the timer has disabled tblFile. The next click
    ''' then meets the commands in their state with no client selected.
    ''' </summary>
    Private Shared Sub Unselect()
        OnUi(Sub()
                 frmServer.lstActive.SelectedItems.Clear()
                 frmServer.lstAllClients.SelectedItems.Clear()
             End Sub)
        Assert.True(Ui.WaitFor(Function() OnUi(Function() Not frmServer.tblFile.Enabled)))
    End Sub

    ''' <summary>Clicks an item and waits for the answered boxes to number count.</summary>
    Private Shared Sub ClickAndWait(ByVal item As ToolStripItem, ByVal count As Integer)
        ' count is compared with the whole Messages list, which only Start and SelectActive empty.
        ' Callers in one test therefore pass running totals such as 1, 2, 3.
        Click(Sub() item.PerformClick())
        Assert.True(Ui.WaitFor(Function() ServerApp.UI.Messages.Count >= count, 20), item.Name & ": " & ServerApp.UI.Said())
    End Sub

    ''' <summary>Waits a moment in which nothing must happen.</summary>
    Private Shared Sub Idle()
        ' The condition is never true, so WaitFor just sleeps its 1.5 seconds and its result is
        ' ignored. Callers then assert that nothing changed.
        Ui.WaitFor(Function() False, 1.5)
    End Sub

    ''' <summary>Answers an InputBox (a modal form with a text box and OK) with text.</summary>
    Private Shared Function Typing(ByVal text As String) As Func(Of Form, Boolean)
        ' The handler returns False when the form has no text box or no OK button, leaving it
        ' unanswered, and True once it has queued the answer.
        Return Function(f As Form)
                   Dim box As TextBox = f.Controls.OfType(Of TextBox)().FirstOrDefault()
                   Dim ok As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "OK")
                   If box Is Nothing OrElse ok Is Nothing Then Return False
                   ' BeginInvoke queues the typing and the click on the form's own thread, so they
                   ' run after the handler has returned.
                   f.BeginInvoke(New MethodInvoker(Sub()
                                                       box.Text = text
                                                       ok.PerformClick()
                                                   End Sub))
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' The client runs in this process under the same user, so its lock and unlock commands show up
    ''' in these HKEY_CURRENT_USER values. A missing key gives Nothing.
    ''' </summary>
    Private Shared Function Policy(ByVal key As String, ByVal name As String) As Object
        Using k As RegistryKey = Registry.CurrentUser.OpenSubKey(key)
            Return If(k Is Nothing, Nothing, k.GetValue(name))
        End Using
    End Function

    ''' <summary>A listener on the client's port, standing for its telnet or VNC service.</summary>
    Private Shared Function Service(ByVal port As Integer) As TcpListener
        ' Binding to IPAddress.Any takes the connection on whichever local address the server
        ' dials. Start throws when the port is already taken.
        Dim l As New TcpListener(IPAddress.Any, port)
        l.Start()
        Return l
    End Function

    <Fact>
    Public Sub ConnectAndDisconnect_ToTheSelectedComputer_WithinTheLicencesClientNumber()
        ' Disconnect on the toolbar has to take the name out of both the visible list and
        ' activeList.
        Dim name As String = SelectActive()
        Click(Sub() frmServer.TstDisconnect.PerformClick())
        Assert.True(Ui.WaitFor(Function() Not Items(frmServer.lstActive).Contains(name)))
        Assert.DoesNotContain(name, activeList)
        ' Disconnect on the Client menu, for the clients that other tests made active.
        While Items(frmServer.lstActive).Count > 0
            ' Each pass records the count before clicking and waits for it to drop. A disconnect
            ' that does nothing fails the WaitFor instead of looping forever.
            Dim n As Integer = Items(frmServer.lstActive).Count
            OnUi(Sub() frmServer.lstActive.Items(0).Selected = True)
            Click(Sub() frmServer.DisconnectToolStripMenuItem.PerformClick())
            Assert.True(Ui.WaitFor(Function() Items(frmServer.lstActive).Count < n))
        End While
        ' No computer selected: nothing is sent.
        Unselect()
        ' With nothing selected, Connect must add no client and show no box. Idle leaves time for
        ' either to happen.
        Click(Sub() frmServer.ConnectToolStripMenuItem.PerformClick())
        Idle()
        Assert.Empty(Items(frmServer.lstActive))
        Assert.Equal("", ServerApp.UI.Said())
        ' Connect on the computer list shows while a computer is selected there.
        Assert.False(OnUi(Function() frmServer.ConnectToolStripMenuItem1.Available))
        Dim item As ListViewItem = ClientItem()
        OnUi(Sub() item.Selected = True)
        Assert.True(Ui.WaitFor(Function() OnUi(Function() frmServer.ConnectToolStripMenuItem1.Available)))
        ' Said() was just asserted empty, so the first answered box is this connect's.
        ClickAndWait(frmServer.ConnectToolStripMenuItem1, 1)
        Assert.Equal("Operation Performed!!!", ServerApp.UI.Said())
        Assert.Equal({name}, Items(frmServer.lstActive))
        ' The licence's number of clients reached: the next Connect is refused.
        Noc = 1
        Try
            ClickAndWait(frmServer.ConnectToolStripMenuItem, 2)
            Idle()
            ' Said() joins the answered texts with " | ", and Idle makes sure no third box follows
            ' the refusal.
            Assert.Equal("Operation Performed!!! | Sorry! You Can Connect Only 1 Clients", ServerApp.UI.Said())
        Finally
            Noc = 5
        End Try
    End Sub

    <Fact>
    Public Sub Timers_KeepTheClock_AndTheActiveCommandsShowOnlyWhileAClientIsSelected_MessagesBoxShowsTheNewest()
        SelectActive()
        ' Menu entries are checked by Available, because they are hidden. Toolbar buttons are
        ' checked by Enabled, because they are greyed.
        Dim items As ToolStripItem() = {frmServer.TstDisconnect, frmServer.tsmSendMsg, frmServer.tsmSendFile, frmServer.mnuInventory, frmServer.SoftwareControlMNU, frmServer.LogOffToolStripMenuItem, frmServer.RestartToolStripMenuItem, frmServer.ShutDownToolStripMenuItem, frmServer.TaskManagerToolStripMenuItem, frmServer.CommandPromptToolStripMenuItem, frmServer.DesktopToolStripMenuItem}
        Dim buttons As ToolStripItem() = {frmServer.tblFile, frmServer.tblMessage, frmServer.tbl_btn_Send_All, frmServer.tbl_CMD, frmServer.tbnTask, frmServer.tblDeskView, frmServer.TbsSoft}
        Assert.True(OnUi(Function() items.All(Function(i) i.Available) AndAlso buttons.All(Function(b) b.Enabled)))
        Unselect()
        Assert.True(OnUi(Function() items.All(Function(i) Not i.Available) AndAlso buttons.All(Function(b) Not b.Enabled)))

        ' Timer1's interval of 20000 ms is checked, then cut to 50 ms so a tick falls inside the
        ' wait. The label is blanked first, so any text seen comes from a tick, and Finally
        ' restores the interval.
        Dim interval As Integer = OnUi(Function() frmServer.Timer1.Interval)
        Assert.Equal(20000, interval)
        OnUi(Sub()
                 frmServer.lblDt_time.Text = ""
                 frmServer.Timer1.Interval = 50
             End Sub)
        Try
            Assert.True(Ui.WaitFor(Function() OnUi(Function() frmServer.lblDt_time.Text) <> ""))
            ' Only the date part is compared, so the time of the tick does not matter, as long as
            ' CDate can parse the label.
            Assert.Equal(Date.Now.ToShortDateString(), CDate(OnUi(Function() frmServer.lblDt_time.Text)).ToShortDateString())
        Finally
            OnUi(Sub() frmServer.Timer1.Interval = interval)
        End Try

        OnUi(Sub()
                 ' The caret is put at the start before text is added. The assertion shows the
                 ' window moves it to the end, so the newest line stays in view.
                 frmServer.OutPutBox.SelectionStart = 0
                 frmServer.OutPutBox.Text = frmServer.OutPutBox.Text & vbNewLine & "the newest"
             End Sub)
        Assert.True(OnUi(Function() frmServer.OutPutBox.SelectionStart = frmServer.OutPutBox.TextLength))
    End Sub

    <Fact>
    Public Sub TaskManagerAndCommandPrompt_LockAndUnlockOnTheSelectedClient()
        ' These are the two policy keys the client's commands write. DisableCmd starts at 0, so a
        ' lock shows up as a change to 1.
        Const cmd As String = "Software\Policies\Microsoft\Windows\System"
        Const task As String = "Software\Microsoft\Windows\CurrentVersion\Policies\System"
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(cmd)
            k.SetValue("DisableCmd", 0, RegistryValueKind.DWord)
        End Using
        ' No client selected: nothing is sent.
        Unselect()
        ' A lock with no client selected must leave DisableCmd at 0 and show no box.
        Click(Sub() frmServer.LockCommandPromptToolStripMenuItem.PerformClick())
        Idle()
        Assert.Equal(0, Policy(cmd, "DisableCmd"))
        Assert.Equal("", ServerApp.UI.Said())

        SelectActive()
        ' Each item and its copy on the toolbar, each step changing the client's policy.
        Dim steps As New List(Of Tuple(Of ToolStripItem, String, String, Integer)) From {
            Tuple.Create(CType(frmServer.LockCommandPromptToolStripMenuItem, ToolStripItem), cmd, "DisableCmd", 1),
            Tuple.Create(CType(frmServer.UnlockCommandPromptToolStripMenuItem1, ToolStripItem), cmd, "DisableCmd", 0),
            Tuple.Create(CType(frmServer.LockCommandPromptToolStripMenuItem1, ToolStripItem), cmd, "DisableCmd", 1),
            Tuple.Create(CType(frmServer.UnlockCommandPromptToolStripMenuItem, ToolStripItem), cmd, "DisableCmd", 0),
            Tuple.Create(CType(frmServer.DisableTaskManagerToolStripMenuItem, ToolStripItem), task, "DisableTaskMgr", 1),
            Tuple.Create(CType(frmServer.EnableTaskManagerToolStripMenuItem1, ToolStripItem), task, "DisableTaskMgr", 0),
            Tuple.Create(CType(frmServer.DisableTaskManagerToolStripMenuItem1, ToolStripItem), task, "DisableTaskMgr", 1),
            Tuple.Create(CType(frmServer.EnableTaskManagerToolStripMenuItem, ToolStripItem), task, "DisableTaskMgr", 0)}
        ' Each step adds one answered box, so the nth click waits for n messages. The policy value
        ' is read right after. Lock and unlock alternate, so every step changes the value.
        Dim n As Integer = 0
        For Each s In steps
            n += 1
            ClickAndWait(s.Item1, n)
            Assert.Equal(s.Item4, Policy(s.Item2, s.Item3))
        Next
        ' Every box must be the success box; an error box at any step fails here.
        Assert.True(ServerApp.UI.Messages.All(Function(m) m = "Operation Performed!!!"))
    End Sub

    <Fact>
    Public Sub Messages_ToTheSelectedClient_AndToAll_AnEmptyOneSendsNothing()
        SelectActive()
        ' OnDialog answers the InputBox that tsmSendMsg opens. The client's output shows the text
        ' after "Server: ".
        ServerApp.UI.OnDialog = Typing("Hello client")
        ClickAndWait(frmServer.tsmSendMsg, 1)
        Assert.True(Ui.WaitFor(Function() ClientOutput().Contains("Server: Hello client")), ClientOutput())
        Assert.Equal("Operation Performed!!!", ServerApp.UI.Said())

        Dim before As String = ClientOutput()
        ' An empty message is typed and confirmed with OK. After Idle the client's output must be
        ' exactly what it was before.
        ServerApp.UI.OnDialog = Typing("")
        Click(Sub() frmServer.tblMessage.PerformClick())
        Idle()
        Assert.Equal(before, ClientOutput())

        ' To all: no confirmation box for each client.
        ServerApp.UI.OnDialog = Typing("Hello all")
        Click(Sub() frmServer.tbl_btn_Send_All.PerformClick())
        Assert.True(Ui.WaitFor(Function() ClientOutput().Contains("Server: Hello all")), ClientOutput())
        Idle()
        ' Said() still holds only the first send's box. Neither the empty message nor the send to
        ' all added a box of its own.
        Assert.Equal("Operation Performed!!!", ServerApp.UI.Said())
        ' SendingToAll is back to False once the send to all has finished.
        Assert.False(SendingToAll)
    End Sub

    <Fact>
    Public Sub SendFile_GoesToTheSelectedClientOnTheFilePort_AndTheMessagesBoxSaysSo()
        Dim name As String = SelectActive()
        ' A GUID in the name keeps this file apart from other runs.
        Dim file As String = Path.Combine(Path.GetTempPath(), "nw-events-" & Guid.NewGuid().ToString("N") & ".txt")
        IO.File.WriteAllText(file, "for the client")
        ' The open-file dialog, answered once its folder has been read.
        Dim seen As Date = Date.MaxValue
        ServerApp.UI.OnDialog = Function(f As Form)
                          Dim open As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Open")
                          If open Is Nothing Then Return False
                          If seen = Date.MaxValue Then seen = Date.Now
                          If Date.Now < seen.AddSeconds(2) Then Return False
                          ' The name box is the editable plain ComboBox; derived combo types and
                          ' drop-down-only lists are skipped.
                          Dim box As ComboBox = f.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle <> ComboBoxStyle.DropDownList)
                          f.BeginInvoke(New MethodInvoker(Sub()
                                                              box.Text = file
                                                              open.PerformClick()
                                                          End Sub))
                          Return True
                      End Function
        Click(Sub() frmServer.tsmSendFile.PerformClick())
        ' The client saves what it receives under its documents folder, in "Netwatch Received
        ' Files", keeping the file's name.
        Dim received As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Netwatch Received Files", Path.GetFileName(file))
        ' The server's Messages box reports the full path and the client's name. After that, the
        ' client's copy must hold the same text.
        Assert.True(Ui.WaitFor(Function() Output().Contains("File " & file & " Sent To " & name), 20), Output() & ServerApp.UI.Said())
        Assert.Equal("for the client", IO.File.ReadAllText(received))
    End Sub

    <Fact>
    Public Sub InventoryAndSoftwareControl_OpenInvenToryForTheSelectedClient()
        Unselect()
        ' The handler takes only InvenTory forms. It adds them under a lock, because the test
        ' thread reads the list while Ui calls the handler.
        Dim shown As New List(Of InvenTory)
        ServerApp.UI.OnDialog = Function(f As Form)
                          If Not TypeOf f Is InvenTory Then Return False
                          SyncLock shown
                              shown.Add(CType(f, InvenTory))
                          End SyncLock
                          Return True
                      End Function
        ' With no client selected, the toolbar's inventory button must open no InvenTory.
        Click(Sub() frmServer.tbl_InvenTory.PerformClick())
        Idle()
        Assert.Empty(shown)

        Dim name As String = SelectActive()
        ' mnuInventory opens the info grid and TbsSoft the installed-software grid. software
        ' decides which of the two must be visible.
        For Each item As ToolStripItem In {frmServer.mnuInventory, frmServer.TbsSoft}
            Dim count As Integer = shown.Count
            Click(Sub() item.PerformClick())
            ' The new form is the one beyond the count taken before the click.
            Assert.True(Ui.WaitFor(Function() shown.Count > count, 60), item.Name)
            Dim inv As InvenTory = shown.Last()
            Dim software As Boolean = item Is frmServer.TbsSoft
            ' Loaded (its title set), showing the view asked for.
            Assert.True(Ui.WaitFor(Function() CBool(inv.Invoke(Function() inv.Text = "Inventory of : " & name AndAlso inv.dtGInstalledSoft.Visible = software AndAlso inv.dtgInfo.Visible = Not software)), 60), item.Name)
            ' InventoryCompName has to be set to the selected client's name.
            Assert.Equal(name, InventoryCompName)
            inv.Invoke(New MethodInvoker(Sub() inv.Close()))
        Next
    End Sub

    <Fact>
    Public Sub RemoteCommandPromptAndDesktop_StartTelnetAndAVncViewerOnTheSelectedClient()
        Dim name As String = SelectActive()
        ' Telnet's port on the client, where its telnet service would be.
        Dim telnet As TcpListener = Service(23)
        Try
            For Each item As ToolStripItem In {frmServer.ManageCommandPromptToolStripMenuItem, frmServer.ManageRemoteCommandPromptToolStripMenuItem}
                Click(Sub() item.PerformClick())
                Assert.True(Ui.WaitFor(Function() telnet.Pending(), 20), item.Name & " " & ServerApp.UI.Said())
                telnet.AcceptTcpClient().Close()
            Next
        Finally
            ' Stop in Finally frees port 23 even when an assertion fails.
            telnet.Stop()
        End Try

        ' The client's desktop port, where its VNC server would be.
        Dim vnc As TcpListener = Service(DPort)
        Try
            Click(Sub() frmServer.tblDeskView.PerformClick())
            Assert.True(Ui.WaitFor(Function() vnc.Pending(), 20), ServerApp.UI.Said())
            Dim viewer As TcpClient = vnc.AcceptTcpClient()
            ' ListDesktop holds the names of the clients whose viewer is open.
            Assert.Equal({name}, ListDesktop)
            ' Open already: not opened twice.
            Click(Sub() frmServer.DesktopToolStripMenuItem.PerformClick())
            Idle()
            ' A second click while the viewer is open must not open another connection.
            Assert.False(vnc.Pending())
            ' The viewer ends with its connection, and its client leaves ListDesktop.
            viewer.Close()
            ' Closing the accepted connection ends the viewer, and the wait covers the time before
            ' the name leaves ListDesktop.
            Assert.True(Ui.WaitFor(Function() ListDesktop.Count = 0, 20))
        Finally
            vnc.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub ComputerListViewItems_SetItsView()
        ' Each menu item maps to the View it must set. OnUi runs the click synchronously, since no
        ' box opens, so the view can be read at once.
        Dim views As New Dictionary(Of ToolStripMenuItem, View) From {
            {frmServer.ToolStripMenuItem8, View.Tile}, {frmServer.ToolStripMenuItem3, View.LargeIcon},
            {frmServer.ToolStripMenuItem6, View.SmallIcon}, {frmServer.ToolStripMenuItem9, View.List},
            {frmServer.ToolStripMenuItem7, View.Details}}
        For Each v In views
            OnUi(Sub() v.Key.PerformClick())
            Assert.Equal(v.Value, OnUi(Function() frmServer.lstAllClients.View))
        Next
    End Sub

    <Fact>
    Public Sub HelpAndAboutUs_ClientNumber_AboutBox_Registration_AndTheMakersPage()
        ' The counts 1, 2, 3 are running totals. The first box shows the client number, 5, as Noc
        ' holds it.
        ClickAndWait(frmServer.ShowTotalAllowedClientNOToolStripMenuItem, 1)
        Dim a As Reflection.Assembly = GetType(Server).Assembly
        Dim product As Reflection.AssemblyProductAttribute = Attribute.GetCustomAttribute(a, GetType(Reflection.AssemblyProductAttribute))
        Dim company As Reflection.AssemblyCompanyAttribute = Attribute.GetCustomAttribute(a, GetType(Reflection.AssemblyCompanyAttribute))
        ' The About box text is the product, "Version" with the assembly version, and the company,
        ' each on its own line. Both About items must show it.
        Dim about As String = product.Product & vbNewLine & "Version " & a.GetName().Version.ToString() & vbNewLine & company.Company
        ClickAndWait(frmServer.AboutUsToolStripMenuItem1, 2)
        ClickAndWait(frmServer.AboutUsToolStripMenuItem, 3)
        Assert.Equal("Total Allowed Client: 5 | " & about & " | " & about, ServerApp.UI.Said())

        Dim registration As Boolean
        ' The Registration form is closed through BeginInvoke on its own thread, and the flag
        ' records that it opened.
        ServerApp.UI.OnDialog = Function(f As Form)
                          If Not TypeOf f Is Registration Then Return False
                          registration = True
                          f.BeginInvoke(New MethodInvoker(Sub() f.Close()))
                          Return True
                      End Function
        Click(Sub() frmServer.RegisterToolStripMenuItem.PerformClick())
        Assert.True(Ui.WaitFor(Function() registration))

        ' The browser that xdg-open starts records the address it is given.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "nw-events-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim browser As String = Path.Combine(dir, "browser"), opened As String = Path.Combine(dir, "opened")
        ' The script writes its first argument into the opened file, and chmod makes it runnable.
        ' Trim later removes the newline that echo adds.
        IO.File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$1"" > " & opened & vbLf)
        Process.Start("chmod", "+x " & browser).WaitForExit()
        ' Setting BROWSER in this process's environment passes it on to the processes this process
        ' starts.
        Environment.SetEnvironmentVariable("BROWSER", browser)
        Click(Sub() frmServer.BuyNowToolStripMenuItem.PerformClick())
        Assert.True(Ui.WaitFor(Function() IO.File.Exists(opened), 20), ServerApp.UI.Said())
        Assert.Equal("http://www.vendor.example", IO.File.ReadAllText(opened).Trim())
    End Sub
End Class

''' <summary>
''' This class has no constructor calling ServerApp.Start, so the shared windows are never started
''' for this test.
''' </summary>
Public Class ServerExitTests

    ''' <summary>In a run of its own: Exit closes the main window, whose closing ends the program.</summary>
    <Fact>
    Public Sub Exit_ClosesTheMainWindow_AndEndsTheProgram()
        ' In the parent run, Alone runs this test in a separate process and returns False once
        ' that run has passed. The body goes on only in that child run, where ending the program
        ' harms no other test.
        If Not ServerApp.Alone("ServerExitTests.Exit_ClosesTheMainWindow_AndEndsTheProgram") Then Return
        ' Ports fresh in this home's registry keep this window's listeners apart from any other
        ' run.
        SetPorts(FreePort(), FreePort(), FreePort(), FreePort())
        ' The program's main form, hidden once the main window is shown, as Splash is.
        Dim splash As Form = Nothing
        ' splash is the form Application.Run waits on, so the loop ends when it closes. Using
        ' disposes the Ui once the loop has returned.
        Dim t As New Thread(Sub()
                                Using u As New Ui()
                                    splash = New Form
                                    frmServer = New Server
                                    frmServer.Show()
                                    Application.Run(splash)
                                End Using
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        ' The thread is not a background thread, so Join really waits for its message loop to end.
        t.Start()
        Assert.True(Ui.WaitFor(Function() frmServer IsNot Nothing AndAlso frmServer.IsHandleCreated AndAlso frmServer.Visible, 30))
        ' The Exit click is posted to the window's own thread.
        frmServer.BeginInvoke(New MethodInvoker(Sub() frmServer.ExitToolStripMenuItem.PerformClick()))
        ' Application.Exit closed the main form too, which ends the program's message loop.
        Assert.True(t.Join(30000))
        ' Both forms disposed shows that Exit closed the main window and the hidden main form
        ' together.
        Assert.True(frmServer.IsDisposed AndAlso splash.IsDisposed)
    End Sub
End Class
