Imports System.IO
Imports Microsoft.Win32
Imports NetWatchServer

''' <summary>
''' Job 10: InvenTory for a client, opened as Server.ShowInventory opens it (InventoryCompName set,
''' then the form shown), over the inventory database and the WMI stand-in of this machine. A
''' remote computer's side is the client's own main window, run on a UI thread of its own and
''' reached over this machine's address; ports 62011-62014. Each test runs alone in a test run of
''' its own (ServerApp.Alone), so that its message boxes and modal forms are answered by its own Ui
''' on this thread's modal loops, and no other test's.
''' </summary>
Public Class InventoryTests
    Implements IDisposable

    Private Const IPort As Integer = 62011
    Private Const Policy As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\Explorer"
    Private ReadOnly fakes As New List(Of Process)
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "nw-inv-" & Guid.NewGuid().ToString("N"))
    Private ui As Ui
    ''' <summary>Modal forms answered, disposed at the end (Mono fails finalizing a form whose owner went first).</summary>
    Private ReadOnly dialogs As New List(Of Form)

    ''' <summary>The state Server_Load leaves: the ports, the database, this computer's name and domain.</summary>
    Private Sub Prepare()
        ui = New Ui()
        Directory.CreateDirectory(dir)
        IncomingPort = IPort
        Connect()
        Using s As New NetWatchServer.Server
            s.GetLocalComputerInfo()
        End Using
        ' Windows keeps the Explorer policies key; LockSoft opens it and adds DisallowRun under it.
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(Policy)
            k.DeleteValue("DisallowRun", False)
            k.DeleteSubKeyTree("DisallowRun", False)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p As Process In fakes
            If Not p.HasExited Then p.Kill()
        Next
        For Each f As Form In dialogs
            f.Dispose()
        Next
        If ui IsNot Nothing Then ui.Dispose()
    End Sub

    ''' <summary>A running process with the given name: a copy of sleep.</summary>
    Private Function FakeProcess(ByVal name As String) As Process
        Dim exe As String = Path.Combine(dir, name)
        File.Copy("/bin/sleep", exe)
        Dim p As Process = Process.Start(New ProcessStartInfo(exe, "60") With {.UseShellExecute = False})
        fakes.Add(p)
        Assert.True(Ui.WaitFor(Function() Process.GetProcessesByName(name).Length > 0, 5))
        Return p
    End Function

    Private Shared Sub Sql(ByVal text As String, ByVal ParamArray values As String())
        ' Late bound: the server's OleDb stand-in shares its type names with System.Data.
        Dim cmd As Object = cn.CreateCommand()
        cmd.CommandText = text
        For Each v As String In values
            cmd.Parameters.AddWithValue("?", v)
        Next
        cn.Open()
        cmd.ExecuteNonQuery()
        cn.Close()
    End Sub

    ''' <summary>An installed program of the computer whose file is a script that leaves a mark when started.</summary>
    Private Function AddProgram(ByVal computer As String) As String
        Dim file As String = Path.Combine(dir, "nwtool.sh")
        IO.File.WriteAllText(file, "#!/bin/sh" & vbLf & "touch '" & Path.Combine(dir, "started") & "'" & vbLf)
        Process.Start("chmod", "+x " & file).WaitForExit()
        Sql("insert into InstalledSoftware values(?,?,?,?,?,?,?)", m_local_domain_name, computer, "nwtool", "Netwatch Tests", dir, "1.0", file)
        Return file
    End Function

    Private Shared Function Ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Cells(ByVal grid As DataGridView, ByVal col As Integer) As List(Of String)
        Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(col).Value)).ToList()
    End Function

    Private Shared Sub SelectRow(ByVal grid As DataGridView, ByVal col As Integer, ByVal value As String)
        grid.ClearSelection()
        grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(col).Value) = value).Selected = True
    End Sub

    Private Shared Sub Menu(ByVal grid As DataGridView, ByVal item As String)
        grid.ContextMenuStrip.Items(item).PerformClick()
    End Sub

    Private Shared Function Disallowed() As String()
        Using k As RegistryKey = Registry.CurrentUser.OpenSubKey(Policy & "\DisallowRun")
            Return If(k Is Nothing, New String() {}, k.GetValueNames())
        End Using
    End Function

    <Fact>
    Public Sub Inventory_OfThisComputer_RefreshesViewsActsOnItsRowsPrintsAndExports()
        If Not Alone("InventoryTests.Inventory_OfThisComputer_RefreshesViewsActsOnItsRowsPrintsAndExports") Then Return
        Prepare()
        Dim me1 As String = m_local_computer_name
        Sql("insert into Process values(?,?,?,?,?,?)", m_local_domain_name, me1, "nwstale", "", "", "")
        Dim victim As Process = FakeProcess("nwinvkill")
        InventoryCompName = me1
        Using inv As New InvenTory
            inv.Show()
            CType(inv.Controls.Find("ToolStrip1", True)(0), ToolStrip).Items("ToolStripButton1").PerformClick()
            Dim info As DataGridView = Ctl(Of DataGridView)(inv, "dtgInfo")
            Assert.Contains(me1, Cells(info, 1))
            Ctl(Of Button)(inv, "Button2").PerformClick()
            Assert.Contains("Caption", Cells(info, 0))
            Ctl(Of Button)(inv, "Button3").PerformClick()
            Assert.Contains("ProcessorId", Cells(info, 0))
            Dim soft As DataGridView = Ctl(Of DataGridView)(inv, "dtGInstalledSoft")
            Ctl(Of Button)(inv, "Button4").PerformClick()
            Assert.EndsWith("/bash", Cells(soft, 4)(Cells(soft, 0).IndexOf("bash")))
            Dim procs As DataGridView = Ctl(Of DataGridView)(inv, "dtgProcess")
            Ctl(Of Button)(inv, "Button5").PerformClick()
            Assert.DoesNotContain("nwstale", Cells(procs, 0))
            Dim apps As DataGridView = Ctl(Of DataGridView)(inv, "dtgRunningApplication")
            Ctl(Of Button)(inv, "Button6").PerformClick()
            Assert.Contains(Path.Combine(dir, "nwinvkill"), Cells(apps, 0))

            ' Kill from the process list, answered Yes.
            ui.Answer = DialogResult.Yes
            Ctl(Of Button)(inv, "Button5").PerformClick()
            SelectRow(procs, 0, "nwinvkill")
            Menu(procs, "KillToolStripMenuItem")
            Assert.True(Ui.WaitFor(Function() victim.HasExited, 5))

            ' Lock, Unlock and Start of an installed program.
            Dim file As String = AddProgram(me1)
            Ctl(Of Button)(inv, "Button4").PerformClick()
            SelectRow(soft, 0, "nwtool")
            Menu(soft, "LockToolStripMenuItem")
            Dim key As String = file.Substring(0, file.Length - 3)
            Assert.Contains(key, Disallowed())
            Menu(soft, "UnlockToolStripMenuItem")
            Assert.DoesNotContain(key, Disallowed())
            Menu(soft, "StartToolStripMenuItem")
            Assert.True(Ui.WaitFor(Function() IO.File.Exists(Path.Combine(dir, "started")), 5))

            ' Print shows the report's table; Export writes it to the chosen file.
            Dim shown As New List(Of String)
            Dim csv As String = Path.Combine(dir, "inv.csv")
            ui.OnDialog = Function(f As Form)
                              dialogs.Add(f)
                              If TypeOf f Is FrmSHowReport Then
                                  shown.AddRange(Cells(Ctl(Of DataGridView)(f, "ReportTable"), 2))
                                  f.Close()
                              ElseIf TypeOf f Is frmExport Then
                                  Ctl(Of TextBox)(f, "txtFile").Text = csv
                                  ' Clicked after this callback, so Ui can answer the box it opens.
                                  f.BeginInvoke(New MethodInvoker(Sub() Ctl(Of Button)(f, "cmdExport").PerformClick()))
                              End If
                              Return True
                          End Function
            Dim tools As ToolStrip = CType(inv.Controls.Find("ToolStrip1", True)(0), ToolStrip)
            tools.Items("ToolStripButton2").PerformClick()
            Assert.Contains("Processor Information", shown)
            tools.Items("ToolStripButton3").PerformClick()
            Dim lines As String() = IO.File.ReadAllLines(csv)
            Assert.Equal(shown.Count + 1, lines.Length)
            Assert.Contains(lines, Function(l) l.Contains(me1 & ",System Information,Name," & me1))
            Assert.Equal("Are You Sure Want to Kill This Process | Saved | Are You Sure Want to Start This Process | Report Exported", ui.Said())
        End Using
    End Sub

    ''' <summary>True once the client's listener answers a test line.</summary>
    Private Shared Function Answers(ByVal host As String) As Boolean
        Try
            Using c As New Net.Sockets.TcpClient(host, IPort)
                Dim s As Net.Sockets.NetworkStream = c.GetStream()
                Dim w As New StreamWriter(s)
                w.WriteLine("###test###")
                w.Flush()
                Return New StreamReader(s).ReadLine() = "###OK###"
            End Using
        Catch ex As Net.Sockets.SocketException
            Return False
        End Try
    End Function

    <Fact>
    Public Sub Inventory_OfAnotherComputer_IsActedOnByItsClient()
        If Not Alone("InventoryTests.Inventory_OfAnotherComputer_IsActedOnByItsClient") Then Return
        Prepare()
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\ObtaZo\Netwatch")
            k.SetValue("IPort", IPort.ToString())
            k.SetValue("OPort", "62012")
            k.SetValue("file", "62013")
            k.SetValue("desk", "62014")
        End Using
        Dim t As New Threading.Thread(Sub() Application.Run(New NetWatchClient.Splash))
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        ' The client listens on this machine's first address, which names it as a computer of
        ' the list would.
        Dim remote As String = Net.Dns.Resolve(Net.Dns.GetHostName()).AddressList(0).ToString()
        Assert.True(Ui.WaitFor(Function() Answers(remote), 20))
        Assert.NotEqual(m_local_computer_name, remote)
        Sql("delete from Inventory where ComputerName=?", remote)
        Dim victim As Process = FakeProcess("nwinvrkill")
        InventoryCompName = remote
        ui.Answer = DialogResult.Yes
        Using inv As New InvenTory
            ' No stored rows: loading opens the search, which reads the computer through WMI.
            inv.Show()
            Dim apps As DataGridView = Ctl(Of DataGridView)(inv, "dtgRunningApplication")
            Ctl(Of Button)(inv, "Button6").PerformClick()
            SelectRow(apps, 2, "nwinvrkill")
            Menu(apps, "ToolStripMenuItem1")
            ' The confirmation comes from the sending thread; the window takes clicks again once it
            ' is answered.
            Assert.True(Ui.WaitFor(Function() victim.HasExited AndAlso ui.Messages.Count = 2, 10))

            Dim file As String = AddProgram(remote)
            Dim soft As DataGridView = Ctl(Of DataGridView)(inv, "dtGInstalledSoft")
            Ctl(Of Button)(inv, "Button4").PerformClick()
            SelectRow(soft, 0, "nwtool")
            Menu(soft, "LockToolStripMenuItem")
            Dim key As String = file.Substring(0, file.Length - 3)
            Assert.True(Ui.WaitFor(Function() Disallowed().Contains(key) AndAlso ui.Messages.Count = 3, 10))
            Menu(soft, "UnlockToolStripMenuItem")
            Assert.True(Ui.WaitFor(Function() Not Disallowed().Contains(key) AndAlso ui.Messages.Count = 4, 10))
        End Using
        Assert.Equal("Are You Sure Want to Kill This Process | Operation Performed!!! | Operation Performed!!! | Operation Performed!!!", ui.Said())
    End Sub

    <Fact>
    Public Sub Refresh_OfAnotherComputer_ReadsItsWmiService()
        If Not Alone("InventoryTests.Refresh_OfAnotherComputer_ReadsItsWmiService") Then Return
        Prepare()
        ' Another computer: a loopback address that no interface here has, whose WMI service is the
        ' stand-in's program under a host name of its own.
        Dim other As String = "127.0.0.2"
        Dim port As Integer = FreePort()
        Environment.SetEnvironmentVariable("NETWATCH_WMI_PORT", port.ToString())
        Dim exe As String = Path.Combine(Root(), "stubs", "Management", "bin", "Release", "net48", "WmiService.exe")
        fakes.Add(Process.Start(New ProcessStartInfo("unshare", "--uts sh -c 'hostname nwremote; exec mono """ & exe & """ " & port & "'") With {.UseShellExecute = False}))
        Assert.True(Ui.WaitFor(Function() Reaches(other, port), 20))
        Sql("delete from Inventory where ComputerName=?", other)
        Sql("insert into Inventory values(?,?,?,?,?)", m_local_domain_name, other, "System Information", "Name", "stale")
        InventoryCompName = other
        Using inv As New InvenTory
            inv.Show()
            CType(inv.Controls.Find("ToolStrip1", True)(0), ToolStrip).Items("ToolStripButton1").PerformClick()
            Dim info As DataGridView = Ctl(Of DataGridView)(inv, "dtgInfo")
            Assert.Equal("nwremote", Cells(info, 1)(Cells(info, 0).IndexOf("Name")))
            Ctl(Of Button)(inv, "Button2").PerformClick()
            Assert.Equal("nwremote", Cells(info, 1)(Cells(info, 0).IndexOf("CSName")))
        End Using
        Assert.Equal("", ui.Said())
    End Sub

    Private Shared Function Reaches(ByVal host As String, ByVal port As Integer) As Boolean
        Try
            Using c As New Net.Sockets.TcpClient(host, port)
                Return True
            End Using
        Catch ex As Net.Sockets.SocketException
            Return False
        End Try
    End Function

    <Fact>
    Public Sub Refresh_OfAComputerThatDoesNotAnswer_KeepsItsInventory()
        If Not Alone("InventoryTests.Refresh_OfAComputerThatDoesNotAnswer_KeepsItsInventory") Then Return
        Prepare()
        ' The test address of the second computer (../shared/PLATFORM.md), not this machine's.
        Dim gone As String = "10.200.0.2"
        Sql("delete from Inventory where ComputerName=?", gone)
        Sql("insert into Inventory values(?,?,?,?,?)", m_local_domain_name, gone, "System Information", "Name", gone)
        InventoryCompName = gone
        Using inv As New InvenTory
            inv.Show()
            CType(inv.Controls.Find("ToolStrip1", True)(0), ToolStrip).Items("ToolStripButton1").PerformClick()
            Assert.Equal({gone}, Cells(Ctl(Of DataGridView)(inv, "dtgInfo"), 1))
        End Using
        Assert.StartsWith("Inventory of 10.200.0.2 could not be read: The RPC server is unavailable", ui.Said())
    End Sub
End Class
