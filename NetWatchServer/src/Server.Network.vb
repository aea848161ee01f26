' Runs the server side of the monitoring protocol. At load it reads its ports from the current
' user's registry, finds this computer's domain and name through WMI, fills the computer list from
' the allComp table and starts ListenToClients on a thread of its own. Clients reach that listener
' with one line per connection; a ###FILE### line passes the file name to ListenForFile through
' the shared FILENAME field and starts that method on another thread, which receives the bytes on
' FilePort. Commands go the other way through SendMessage, which reads the shared Client, Action
' and MESS fields and writes one marked line to the client's IncomingPort. In this file, every
' change that a worker thread makes to OutPutBox or lstActive goes through Invoke.
Imports System.Threading
Imports System.Net
Imports System.Net.Sockets
Imports System.IO

Imports UNOLibs.Net
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Threading.Thread
Imports System.Windows.Forms.Application
Imports CrystalDecisions.ReportSource
Imports System.Data.SqlClient
Imports System.Management

Partial Public Class Server
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order of steps matters: getPort must run before the listener thread and ServerClass are
    ''' created, because both use the ports it sets, and GetLocalComputerInfo must run before
    ''' FillComputerList, because the domain it finds filters the allComp query.
    ''' </summary>
    Private Sub Server_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'SHOWHTML HELP FILE!!!!!
        HelpProvider1.HelpNamespace = Application.StartupPath() & "\App_Help\Netwatch Server.chm"
        'All Received  Files
        If Not Directory.Exists(System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Netwatch Received Files") Then
            ' The received-files folder is created here, and ListenForFile checks for it again
            ' before it writes a file.
            Directory.CreateDirectory(System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Netwatch Received Files")
        End If

        'Fill Active List
        activeList = New List(Of String)
        lblDt_time.Text = DateTime.Now
        getPort()
        lstAllClients.Visible = True
        lstClientLook.Visible = False
        activePanel.Visible = False
        ' The desktop handler locks ListDesktop, so the list must exist before the first viewer is
        ' opened.
        ListDesktop = New List(Of String)
        GetLocalComputerInfo()
        Call Connect()
        FillComputerList()
        tr = New Threading.Thread(AddressOf ListenToClients)
        tr.Start()
        SplitContainer1.Panel2Collapsed = True
        Try
            ' Assigning the WithEvents field connects OnDiagnosticMessage and OnIncomingMessage
            ' through their Handles clauses; if the constructor throws, FileServer stays Nothing
            ' and those handlers never run.
            FileServer = New ServerClass(FilePort, True, "c:\") 'initializes the server object
            FileServer.IncomingPath = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Netwatch Received Files\" 'defines the folder to write incomming files

        Catch ex As System.Net.Sockets.SocketException
            ' A socket error other than the address already being in use is caught here and shows
            ' nothing.
            If ex.ErrorCode = SocketError.AddressAlreadyInUse Then
                MessageBox.Show("File Transfer Port is Already in Use!", "ObtaZo Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ObtaZo Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        'DEMO================
        If demo = "Y" Then
            Dim s As New frmDemoDisplay
            s.ShowDialog()
        End If
        ' UnoClient is created last and is used by the Send File handler; it exists even when the
        ' file server above failed to start.
        UnoClient = New ClientClass
    End Sub

    ''' <summary>
    ''' Invoke runs ShowMessage_Uno on the thread that owns OutPutBox, so this handler may be called
    ''' from any thread. Only the exact text compared below counts as a finished transfer.
    ''' </summary>
    Private Sub OnDiagnosticMessage(ByVal Args As String) Handles FileServer.DiagnosticMessage 'Fires when a diagnostic message is raised.

        OutPutBox.Invoke(New ShowMessageCallback_Uno(AddressOf Me.ShowMessage_Uno), New Object() {Args})
        If Args = "File transfer session terminated OK" Then
            ' The acknowledgement is sent on a new thread, so the handler returns to its caller
            ' without waiting on the network.
            Dim sendThread As New System.Threading.Thread(AddressOf Me.SendTransferCompleted)
            sendThread.Start()
        End If
    End Sub


    ''' <summary>
    ''' Tells the last sender recorded by OnIncomingMessage (fileTransferClient) that its file
    ''' arrived. It connects to the same IncomingPort that SendMessage uses for commands, writes one
    ''' ###MESSAGE### line and waits for a single reply line, which is read and discarded.
    ''' </summary>
    Public Sub SendTransferCompleted()
        Dim client As TcpClient = Nothing
        Try
            '--------------------------------
            'connect to remote server
            '--------------------------------
            client = New TcpClient()
            ' Dns.Resolve returns the host's addresses, and the first one is used; a name that
            ' does not resolve throws and ends in the message box below.
            client.Connect(New IPEndPoint(Dns.Resolve(fileTransferClient).AddressList(0), IncomingPort))
            '--------------------------------

            '--------------------------------
            'send a message protocol to remote server
            '--------------------------------
            Dim networkStream As NetworkStream
            networkStream = client.GetStream

            Dim writer As StreamWriter
            writer = New StreamWriter(networkStream)
            writer.WriteLine("###MESSAGE###" & "File Transfer Completed ")
            writer.Flush()
            '--------------------------------

            '--------------------------------
            'read any results from the server
            '--------------------------------
            Dim reader As StreamReader
            reader = New StreamReader(networkStream)
            ' ReadLine blocks until the client answers or closes the connection; in both cases the
            ' method then closes its streams.
            reader.ReadLine()

            reader.Close()
            writer.Close()
            networkStream.Close()
        Catch ex As Exception
            If client IsNot Nothing Then client.Close()
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Appends with a CRLF before the text, so the first message in an empty box starts on the
    ''' second line.
    ''' </summary>
    Private Sub ShowMessage_Uno(ByVal Text As String)
        OutPutBox.Text = OutPutBox.Text & vbCrLf & Text
    End Sub


    ''' <summary>
    ''' The sender's IP address is turned into a host name, and that name is stored in
    ''' fileTransferClient so SendTransferCompleted knows where to send its notice; with several
    ''' senders, the last message decides.
    ''' </summary>
    Private Sub OnIncomingMessage(ByVal Args As ServerClass.InMessEvArgs) Handles FileServer.IncomingMessage 'fires when a message is recived
        Dim strd As String
        strd = Dns.Resolve(Args.senderIP.ToString).HostName & " " & ":" & " " & Args.message
        fileTransferClient = Dns.Resolve(Args.senderIP.ToString).HostName
        OutPutBox.Invoke(New ShowMessageCallback_Uno(AddressOf Me.ShowMessage_Uno), New Object() {strd})
    End Sub

    ''' <summary>
    ''' Reads four ports from the registry and uses a default for each value that is missing or
    ''' empty: IPort gives IncomingPort (63001), OPort gives OutGoingPort (63002), file gives
    ''' FilePort (5900) and desk gives DeskTopPort (5901).
    ''' </summary>
    Private Sub getPort()
        Dim rkCurrentUser As RegistryKey
        Dim iPortNo, outPort, fileP, deskP As Object
        Try
            ' The key is opened for writing and created when it is missing; then it is opened
            ' again, so the code below always reads from a key that exists.
            rkCurrentUser = Registry.CurrentUser.OpenSubKey("Software\ObtaZo\Netwatch", True)

            If rkCurrentUser Is Nothing Then
                Registry.CurrentUser.CreateSubKey("Software\ObtaZo\Netwatch").Close()
            Else
                rkCurrentUser.Close()
            End If
            rkCurrentUser = Registry.CurrentUser.OpenSubKey("Software\ObtaZo\Netwatch", True)

            iPortNo = rkCurrentUser.GetValue("IPort")
            ' A missing value is Nothing, and converted to a string it compares equal to "", so
            ' both cases take the default. A value that is not a number makes CType throw, the
            ' message box appears, and the ports after it are not set by this call.
            If iPortNo Is Nothing Or CType(iPortNo, String) = "" Then
                IncomingPort = 63001
            Else
                IncomingPort = CType(iPortNo, Integer)
            End If

            outPort = rkCurrentUser.GetValue("OPort")
            If outPort Is Nothing Or CType(outPort, String) = "" Then
                OutGoingPort = 63002
            Else
                OutGoingPort = CType(outPort, Integer)
            End If

            fileP = rkCurrentUser.GetValue("file")
            If fileP Is Nothing Or CType(fileP, String) = "" Then
                FilePort = 5900
            Else
                FilePort = CType(fileP, Integer)
            End If

            deskP = rkCurrentUser.GetValue("desk")
            If deskP Is Nothing Or CType(deskP, String) = "" Then
                DeskTopPort = 5901
            Else
                DeskTopPort = CType(deskP, Integer)
            End If

            ' Exit Sub inside Try still runs the Finally block, so the key is closed on every
            ' path.
            Exit Sub
        Catch ex As Exception
            MsgBox("Sorry Error Occured")
        Finally
            If rkCurrentUser Is Nothing Then
            Else
                rkCurrentUser.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Lists the allComp rows of this computer's domain (column 1 is the name, column 2 the extra
    ''' detail) and leaves out this computer itself. A domain that WMI did not supply is queried as
    ''' "".
    ''' </summary>
    Private Sub FillComputerList()

        Dim cmd As New OleDbCommand

        cmd.CommandType = CommandType.Text
        cmd.Connection = cn
        cmd.CommandText = "select * from allComp where DomainName=?"
        cmd.Parameters.AddWithValue("@DomainName", If(m_local_domain_name, ""))

        Dim da As New OleDbDataAdapter
        da.SelectCommand = cmd
        Dim ds As New DataSet

        ' The data adapter opens cn if it is closed and closes it again after the read.
        da.Fill(ds)
        lstAllClients.Items.Clear()
        Dim i As Integer
        For i = 0 To ds.Tables(0).Rows.Count - 1
            If m_local_computer_name = ds.Tables(0).Rows(i).Item(1).ToString Then
                'nothing
            Else
                Dim itm As New ListViewItem(ds.Tables(0).Rows(i).Item(1).ToString, 0)
                itm.SubItems.Add(ds.Tables(0).Rows(i).Item(2).ToString)
                lstAllClients.Items.AddRange(New ListViewItem() {itm})
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds lstActive from activeList and looks up each host's IP address in allComp; a host
    ''' with no row gets an empty address column. The connection is opened and closed once for each
    ''' host.
    ''' </summary>
    Private Sub FillActiveList()
        lstActive.Items.Clear()
        Dim i As Integer
        For i = 0 To activeList.Count - 1
            Dim itm As New ListViewItem(activeList(i), 0)
            Dim cmd As OleDbCommand = New OleDbCommand
            cmd.CommandType = CommandType.Text
            cmd.Connection = cn
            cmd.CommandText = "select IPAddress from allComp where DomainName=? and ComputerName=?"
            cmd.Parameters.AddWithValue("@DomainName", If(m_local_domain_name, ""))
            cmd.Parameters.AddWithValue("@ComputerName", activeList(i))
            Dim ip As String
            If cn.State = ConnectionState.Closed Then
                cn.Open()
            End If
            ip = cmd.ExecuteScalar
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
            itm.SubItems.Add(ip)
            cmd.Dispose()

            lstActive.Items.AddRange(New ListViewItem() {itm})
        Next

    End Sub
    ''' <summary>
    ''' Reads Win32_ComputerSystem through WMI; if more than one instance comes back, the last one
    ''' sets the domain and the name. The result is always True.
    ''' </summary>
    Function GetLocalComputerInfo() As Boolean
        Dim Query As String = "SELECT * FROM Win32_ComputerSystem"
        Dim scope As New ManagementScope("root\cimv2")
        Dim managementQuery As New SelectQuery(Query)
        Dim searcher As New ManagementObjectSearcher(scope, managementQuery)
        Dim moc As ManagementObjectCollection = searcher.Get()
        For Each obj As ManagementObject In moc
            m_local_domain_name = obj("Domain")
            m_local_computer_name = obj("Name")

        Next

        Return True
    End Function
    'CODE UNO USE===========================================

    Private Sub tbl_btn_All_Comp_Side_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbl_btn_All_Comp_Side.Click
        ' Switches to the computer list and hides the commands for active clients; Timer2_Tick,
        ' when it runs, sets the same items again from the current selection.
        lstAllClients.Visible = True
        lstClientLook.Visible = False
        activePanel.Visible = False
        TstDisconnect.Visible = False
        tsmSendMsg.Visible = False
        tsmSendFile.Visible = False
        mnuInventory.Visible = False
        SoftwareControlMNU.Visible = False
        ViewToolStripMenuItem.Visible = True
        LogOffToolStripMenuItem.Visible = False
        RestartToolStripMenuItem.Visible = False
        ShutDownToolStripMenuItem.Visible = False
        TaskManagerToolStripMenuItem.Visible = False
        CommandPromptToolStripMenuItem.Visible = False
        DesktopToolStripMenuItem.Visible = False
        tblFile.Enabled = False
        tblMessage.Enabled = False
        tbl_btn_Send_All.Enabled = False
        tbl_CMD.Enabled = False
        tbnTask.Enabled = False
        tblDeskView.Enabled = False
        TbsSoft.Enabled = False
    End Sub

    ''' <summary>
    ''' lstClientLook is shown while the modal frmBrowse is open; after it closes, the computer list
    ''' is read again and the view returns to the computer list with the active-client commands
    ''' hidden.
    ''' </summary>
    Private Sub tbl_btn_All_Brose_Side_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbl_btn_All_Brose_Side.Click
        lstAllClients.Visible = False
        lstClientLook.Visible = True
        activePanel.Visible = False
        Dim b As New frmBrowse
        b.ShowDialog()
        FillComputerList()
        lstAllClients.Visible = True
        lstClientLook.Visible = False
        activePanel.Visible = False
        TstDisconnect.Visible = False
        tsmSendMsg.Visible = False
        tsmSendFile.Visible = False
        mnuInventory.Visible = False
        SoftwareControlMNU.Visible = False
        ViewToolStripMenuItem.Visible = True
        LogOffToolStripMenuItem.Visible = False
        RestartToolStripMenuItem.Visible = False
        ShutDownToolStripMenuItem.Visible = False
        TaskManagerToolStripMenuItem.Visible = False
        CommandPromptToolStripMenuItem.Visible = False
        DesktopToolStripMenuItem.Visible = False
        tblFile.Enabled = False
        tblMessage.Enabled = False
        tbl_btn_Send_All.Enabled = False
        tbl_CMD.Enabled = False
        tbnTask.Enabled = False
        tblDeskView.Enabled = False
        TbsSoft.Enabled = False
        TbsSoft.Enabled = False
    End Sub

    ''' <summary>
    ''' Only the panels are switched; the command items are left for Timer2_Tick to set.
    ''' </summary>
    Private Sub tbl_btn_All_Active_Side_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbl_btn_All_Active_Side.Click
        lstAllClients.Visible = False
        lstClientLook.Visible = False
        activePanel.Visible = True


    End Sub

    ''' <summary>
    ''' Serves one request line for each connection on OutGoingPort. The poll with a 10 ms sleep,
    ''' used instead of a blocking Accept, lets the loop see that the listening field has been
    ''' cleared and leave. Each connection is answered and closed before the next one is accepted.
    ''' </summary>
    Private Sub ListenToClients()

        'Listen for incomming connections
        Dim server As New TcpListener(Dns.Resolve(Dns.GetHostName()).AddressList(0), OutGoingPort)
        server.Start()
        listening = True
        While (listening)
            ' This runs on the listener's own thread, which has no windows to pump.
            While Not server.Pending() And listening
                Sleep(10)
            End While
            If Not listening Then Exit While
            'Accept the connection
            Dim client As TcpClient
            client = server.AcceptTcpClient()

            'The Accepttcpclient() method blocks on the listener until
            '     a client has made a connection.
            Dim networkStream As NetworkStream
            networkStream = client.GetStream

            Dim reader As StreamReader
            reader = New StreamReader(networkStream)

            Dim readStr, reqStr As String
            ' A connection that closes without sending a line gives Nothing, which becomes "" and
            ' gets ###NO###.
            readStr = reader.ReadLine
            reqStr = If(readStr, "").ToUpper
            Dim writer As StreamWriter
            writer = New StreamWriter(networkStream)
            Try
                If reqStr = "###ARE YOU MY SERVER###" Then
                    writer.WriteLine("###YES###")
                    writer.Flush()
                ElseIf reqStr.Contains("###MSG###") Then
                    ' The original line, not the upper-cased one, is passed on, so ShowMessage
                    ' keeps the client's own letter case.
                    OutPutBox.Invoke(New ShowMessageCallback(AddressOf Me.ShowMessage), New Object() {readStr})
                    writer.WriteLine("###OK###")
                    writer.Flush()
                ElseIf reqStr.Contains("###FILE###") Then
                    ' The 10-character ###FILE### marker at the front and 3 characters at the end
                    ' are cut off. Example: "###FILE###C:\a\b.txt###" is 23 long, so Substring(10,
                    ' 10) gives "C:\a\b.txt", and the lines below reduce it to "b.txt". A line
                    ' shorter than 13 characters throws, the Catch below absorbs it, and the
                    ' connection is closed with no reply.
                    FILENAME = readStr.Substring(10, (readStr.Length - 13))
                    If FILENAME.Contains("\") Then
                        FILENAME = FILENAME.Substring(FILENAME.LastIndexOf("\") + 1, (FILENAME.Length - FILENAME.LastIndexOf("\") - 1))
                    End If
                    ' A client on Unix names its folders with forward slashes.
                    FILENAME = Path.GetFileName(FILENAME)
                    ' ###OK### goes out before ListenForFile starts listening on FilePort, so a
                    ' client that connects at once may find nothing listening yet.
                    writer.WriteLine("###OK###")
                    writer.Flush()
                    ' FILENAME is a shared field: if a second announcement arrives before this
                    ' thread reads it, the first file is saved under the second name.
                    trFile = New Threading.Thread(AddressOf ListenForFile)
                    trFile.Start()
                Else
                    writer.WriteLine("###NO###")
                    writer.Flush()
                End If
            Catch ex As Exception
            Finally
                writer.Close()
                reader.Close()
                networkStream.Close()
                client.Close()
            End Try


        End While
        server.Stop()
    End Sub

    ''' <summary>
    ''' Accepts one connection on FilePort and stores what arrives as an 8-byte length
    ''' (BinaryReader's little-endian Int64) followed by that many bytes. The file goes to the
    ''' received-files folder under FILENAME, or under "1" when no name was given, and
    ''' FileMode.Create replaces any file of the same name.
    ''' </summary>
    Public Sub ListenForFile()
        Dim listening As Boolean
        'Listen for incomming connections
        Dim server As New TcpListener(Dns.Resolve(Dns.GetHostName()).AddressList(0), FilePort)
        Dim fileplace As String
        Dim client As TcpClient = Nothing
        Try
            server.Start()
            listening = True
            While Not server.Pending() And listening
                Sleep(10)
            End While
            If Not listening Then
            Else
                'Accept the connection
                client = server.AcceptTcpClient()


                'The Accepttcpclient() method blocks on the listener until
                '     a client has made a connection.
                Dim networkStream As NetworkStream
                networkStream = client.GetStream

                If Not FILENAME = "" Then
                    If Not Directory.Exists(System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Netwatch Received Files") Then
                        Directory.CreateDirectory(System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Netwatch Received Files")
                    End If
                    fileplace = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Netwatch Received Files\" & FILENAME
                Else
                    fileplace = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Netwatch Received Files\1"
                End If
                Using originalFileStream As FileStream = New FileStream(fileplace, FileMode.Create)
                    Using binWriter As New BinaryWriter(originalFileStream)
                        Using binReader As New BinaryReader(networkStream)
                            Dim numBytes As Long
                            Dim remaining As Long
                            ' The upper bound 81919 gives an 81920-byte buffer. Example: a length
                            ' of 200000 is read as 81920, 81920 and then 36160 bytes.
                            Dim buffer(81919) As Byte
                            Dim bytesRead As Integer
                            numBytes = binReader.ReadInt64
                            remaining = numBytes
                            ' A negative length is rejected before anything is read, and the Catch
                            ' below shows the message.
                            If remaining < 0 Then
                                Throw New ArgumentOutOfRangeException("numBytes")
                            End If
                            Do While remaining > 0
                                bytesRead = binReader.Read(buffer, 0, Math.Min(CLng(buffer.Length), remaining))
                                ' Read returns 0 when the sender closes early; the loop then stops
                                ' and keeps the bytes written so far.
                                If bytesRead = 0 Then Exit Do
                                binWriter.Write(buffer, 0, bytesRead)
                                remaining -= bytesRead
                            Loop
                        End Using
                    End Using
                End Using

                MESS = FILENAME & " is Recived" & vbNewLine & " And Saved In " & fileplace
                OutPutBox.Invoke(New ShowMessageCallback_Uno(AddressOf Me.ShowMessage_Uno), New Object() {MESS})

                client.Close()
            End If

            server.Stop()
        Catch ex As Exception
            ' The port and the connection are released, so the next announced file is received.
            server.Stop()
            If client IsNot Nothing Then client.Close()
            MsgBox(ex.Message)
            listening = False
        End Try
    End Sub

    ''' <summary>
    ''' Cuts off the 9-character ###MSG### marker and 3 characters at the end. Example:
    ''' "###MSG###PC1:hi###" is 18 long, so Substring(9, 6) gives "PC1:hi", and s becomes "PC1". A
    ''' payload with no colon makes the second Substring throw; through Invoke that reaches
    ''' ListenToClients' Catch, so the text is not shown and no ###OK### is sent.
    ''' </summary>
    Private Sub ShowMessage(ByVal text As String)

        Dim payload As String = text.Substring(9, (text.Length - 12))
        Dim alltext, s As String
        alltext = OutPutBox.Text & vbNewLine & payload
        s = payload.Substring(0, payload.IndexOf(":"))
        ' A minimized window is brought back maximized, so an incoming message is seen.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        OutPutBox.Text = alltext
    End Sub
'-----------------------------------------------------------------------

    Private Sub TileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileToolStripMenuItem.Click
        lstActive.View = View.Tile
    End Sub

    Private Sub LargeIconToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LargeIconToolStripMenuItem.Click
        lstActive.View = View.LargeIcon
    End Sub

    Private Sub SmallIconToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SmallIconToolStripMenuItem.Click
        lstActive.View = View.SmallIcon
    End Sub

    Private Sub DetailsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetailsToolStripMenuItem.Click
        lstActive.View = View.Details
    End Sub

    Private Sub ListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListToolStripMenuItem.Click
        lstActive.View = View.List
    End Sub

    ''' <summary>
    ''' Writes DisableCmd = 1 under the current user's policy key on the machine that runs this
    ''' code, not on a client; the key is created first if it is missing. UnlockCMD does the same
    ''' with 0.
    ''' </summary>
    Private Sub LockCmd()
        Dim rkCurrentUser As RegistryKey
        Try
            rkCurrentUser = Registry.CurrentUser.OpenSubKey("Software\Policies\Microsoft\Windows\System", True)

            If rkCurrentUser Is Nothing Then
                Registry.CurrentUser.CreateSubKey("Software\Policies\Microsoft\Windows\System").Close()
            Else
                rkCurrentUser.Close()
            End If
            rkCurrentUser = Registry.CurrentUser.OpenSubKey("Software\Policies\Microsoft\Windows\System", True)

            rkCurrentUser.SetValue("DisableCmd", 1, RegistryValueKind.DWord)

            MsgBox("Successfully Locked")
            Exit Sub
        Catch ex As Exception
            MsgBox("Sorry Error Occured")
        Finally
            If rkCurrentUser Is Nothing Then
            Else
                rkCurrentUser.Close()
            End If
        End Try

    End Sub
    Private Sub UnlockCMD()
        Dim rkCurrentUser As RegistryKey
        Try
            rkCurrentUser = Registry.CurrentUser.OpenSubKey("Software\Policies\Microsoft\Windows\System", True)

            If rkCurrentUser Is Nothing Then
                Registry.CurrentUser.CreateSubKey("Software\Policies\Microsoft\Windows\System").Close()
            Else
                rkCurrentUser.Close()
            End If
            rkCurrentUser = Registry.CurrentUser.OpenSubKey("Software\Policies\Microsoft\Windows\System", True)

            rkCurrentUser.SetValue("DisableCmd", 0, RegistryValueKind.DWord)

            MsgBox("Successfully Unlocked")
            Exit Sub
        Catch ex As Exception
            MsgBox("Sorry Error Occured")
        Finally
            If rkCurrentUser Is Nothing Then
            Else
                rkCurrentUser.Close()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Opens a connection to Client on IncomingPort and writes the marked line that matches Action.
    ''' MESSAGE carries MESS, so "Hi" becomes "###MESSAGE###Hi". An Action that matches no case
    ''' writes nothing, and the ReadLine below then waits for the client. Any failure is caught
    ''' here, so in SendMessageToAll one host that cannot be reached shows a message and the loop
    ''' goes on to the next.
    ''' </summary>
    Public Sub SendMessage()
        Dim tcpClient As TcpClient = Nothing
        Try
            Dim strServer As String
            ' The host is copied at the start, so UpdateList receives the host that was actually
            ' contacted; Action and MESS are still read from the shared fields later on.
            strServer = Client

            '--------------------------------
            'connect to remote server
            '--------------------------------
            tcpClient = New TcpClient()
            tcpClient.Connect(New IPEndPoint(Dns.Resolve(strServer).AddressList(0), IncomingPort))
            '--------------------------------

            '--------------------------------
            'send a message protocol to remote server
            '--------------------------------
            Dim networkStream As NetworkStream
            networkStream = tcpClient.GetStream

            Dim writer As StreamWriter
            writer = New StreamWriter(networkStream)
            If Action = "SHUTDOWN" Then
                writer.WriteLine("###SHUTDOWN###")
            End If
            If Action = "REBOOT" Then
                writer.WriteLine("###REBOOT###")
            End If
            If Action = "LOGOFF" Then
                writer.WriteLine("###LOGOFF###")
            End If
            If Action = "LOCKCMD" Then
                writer.WriteLine("###LOCKCMD###")
            End If
            If Action = "UNLOCKCMD" Then
                writer.WriteLine("###UNLOCKCMD###")
            End If
            If Action = "MESSAGE" Then
                writer.WriteLine("###MESSAGE###" & MESS)
            End If
            If Action = "DISTASK" Then
                writer.WriteLine("###DISTASK###")
            End If
            If Action = "ENABLETASK" Then
                writer.WriteLine("###ENABLETASK###")
            End If
            If Action = "CONNECT" Then
                writer.WriteLine("###CONNECT###")
            End If
            If Action = "to" Then
                writer.WriteLine("to")
            End If
            writer.Flush()
            '--------------------------------
            Dim reader As StreamReader
            reader = New StreamReader(networkStream)
            Dim res As String
            res = reader.ReadLine
            ' Only ###OK### counts as success. A CONNECT that succeeds adds the host through
            ' Invoke, because lstActive belongs to the UI thread; SendingToAll suppresses the
            ' confirmation box during a send to all clients.
            If res = "###OK###" Then
                If Action = "CONNECT" Then
                    lstActive.Invoke(New UpdateActiveList(AddressOf Me.UpdateList), New Object() {strServer})
                End If
                If SendingToAll Then
                    'active
                Else
                    MsgBox("Operation Performed!!!", MsgBoxStyle.Information, "Accepted by client")
                End If

            Else
                ' A reply other than ###OK###, including no reply at all, shows a failure box only
                ' for CONNECT; other commands fail without any message.
                If Action = "CONNECT" Then
                    MessageBox.Show("Sorry!Could Not Connected")
                End If
            End If
            reader.Close()
            writer.Close()
            networkStream.Close()
        Catch ex As Exception
            If tcpClient IsNot Nothing Then tcpClient.Close()
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Runs on the UI thread through Invoke from SendMessage. A host that is already in activeList
    ''' is ignored, so connecting twice makes no duplicate entry; a new host is added at the end and
    ''' the list view is rebuilt.
    ''' </summary>
    Private Sub UpdateList(ByVal host As String)
        Try
            If Not activeList.Contains(host) Then
                activeList.Insert(activeList.Count, host)
                FillActiveList()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LogOffToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogOffToolStripMenuItem.Click
        SendToSelected("LOGOFF")
    End Sub

    ''' <summary>
    ''' Restart is sent as the REBOOT Action, which SendMessage writes as ###REBOOT###.
    ''' </summary>
    Private Sub RestartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestartToolStripMenuItem.Click
        SendToSelected("REBOOT")
    End Sub

    Private Sub ShutDownToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShutDownToolStripMenuItem.Click
        SendToSelected("SHUTDOWN")
    End Sub


End Class
