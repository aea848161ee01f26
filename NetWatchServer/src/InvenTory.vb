Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Threading
Imports System.Net
Imports System.IO
Imports System.Net.Sockets
Imports System.Diagnostics


''' <summary>
''' Form that shows the stored inventory of the computer named by InventoryCompName in domain
''' m_local_domain_name. Four grids are stacked in one panel, and each view handler leaves only one
''' of them visible. An action on a selected row runs on this machine when InventoryCompName equals
''' m_local_computer_name; otherwise a background thread sends it as a one-line TCP command.
''' </summary>
Public Class InvenTory
    ''' <summary>
    ''' Command kind read by SendMessage: "KILL", "LOCKSOFT" or "UNLOCKSOFT"; any other value makes
    ''' SendMessage send a test line instead. It must be assigned before the thread starts, because
    ''' SendMessage takes no parameters.
    ''' </summary>
    Dim IAction As String
    ''' <summary>
    ''' Payload for the command in IAction: a process name for KILL, or a file name without its
    ''' folder for LOCKSOFT and UNLOCKSOFT. It is set together with IAction before the sending
    ''' thread starts.
    ''' </summary>
    Dim PRNAME As String
    ''' <summary>
    ''' Opens on the System Information group with image 0, the same view Button1 shows, and puts
    ''' the inspected computer's name in the title.
    ''' </summary>
    Private Sub InvenTory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        dtgInfo.Visible = True
        dtGInstalledSoft.Visible = False
        dtgProcess.Visible = False
        dtgRunningApplication.Visible = False

        Me.FillInventoryList("System Information")
        PictureBox1.Image = ImageList1.Images(0)


        Me.Text = "Inventory of : " & InventoryCompName


    End Sub
    ''' <summary>
    ''' Loads the name/value pairs of one inventory group into dtgInfo, replacing whatever rows it
    ''' held before.
    ''' </summary>
    Private Sub FillInventoryList(ByVal GrpName As String)
        Dim cmd As New OleDbCommand
        cmd.CommandType = CommandType.Text
        cmd.Connection = cn
        ' OLE DB binds the ? placeholders by position, not by name, so the three AddWithValue
        ' calls must stay in this order; the "@" names are only labels.
        cmd.CommandText = "select * from Inventory where DomainName=? and ComputerName=? and GroupName=?"
        ' If(x, "") turns a Nothing name into an empty string, so the query then matches only rows
        ' stored with empty names.
        cmd.Parameters.AddWithValue("@DomainName", If(m_local_domain_name, ""))
        cmd.Parameters.AddWithValue("@ComputerName", If(InventoryCompName, ""))
        cmd.Parameters.AddWithValue("@GroupName", If(GrpName, ""))
        Dim da As OleDbDataAdapter = New OleDbDataAdapter
        Dim ds As DataSet
        da.SelectCommand = cmd
        ds = New DataSet
        ' Fill opens the shared connection cn itself when it is closed and returns it to that
        ' state afterwards.
        da.Fill(ds)
        dtgInfo.Rows.Clear()
        Dim i As Integer
        For i = 0 To ds.Tables(0).Rows.Count - 1
            ' Columns 3 and 4 of the Inventory row become the Information Name and Information
            ' Value cells; earlier columns hold the domain, computer and group keys.
            Dim row As String() = New String() {ds.Tables(0).Rows(i).Item(3).ToString, ds.Tables(0).Rows(i).Item(4).ToString}
            dtgInfo.Rows.Add(row)
        Next
        ' An empty result opens the search dialog through the Refresh handler, which then reloads
        ' System Information by calling back into this method. The dialog therefore appears again
        ' each time that reload still finds no rows.
        If dtgInfo.RowCount = 0 Then
            ToolStripButton1_Click(Nothing, Nothing)
        End If


    End Sub
    ''' <summary>
    ''' Fills the installed-software grid for the current domain and computer. Columns 2 to 6 map in
    ''' order to Description, Company, the hidden Folder Name, Version and File Name. Lock, Unlock
    ''' and Start later read the file name from cell 4.
    ''' </summary>
    Private Sub FillInstalledSoftList()
        Dim cmd As New OleDbCommand
        cmd.CommandType = CommandType.Text
        cmd.Connection = cn
        cmd.CommandText = "select * from InstalledSoftware where DomainName=? and ComputerName=?"
        cmd.Parameters.AddWithValue("@DomainName", If(m_local_domain_name, ""))
        cmd.Parameters.AddWithValue("@ComputerName", If(InventoryCompName, ""))
        Dim da As OleDbDataAdapter = New OleDbDataAdapter
        Dim ds As DataSet
        da.SelectCommand = cmd
        ds = New DataSet
        da.Fill(ds)
        dtGInstalledSoft.Rows.Clear()
        Dim i As Integer
        For i = 0 To ds.Tables(0).Rows.Count - 1
            Dim row As String() = New String() {ds.Tables(0).Rows(i).Item(2).ToString, ds.Tables(0).Rows(i).Item(3).ToString, ds.Tables(0).Rows(i).Item(4).ToString, ds.Tables(0).Rows(i).Item(5).ToString, ds.Tables(0).Rows(i).Item(6).ToString}
            dtGInstalledSoft.Rows.Add(row)
        Next
    End Sub
    ''' <summary>
    ''' Fills the process grid with columns 2 to 4 as Process Name, Cpu Used and Memory Used. Kill
    ''' later reads cell 0 as the name to pass on.
    ''' </summary>
    Private Sub FillProcessList()
        Dim cmd As New OleDbCommand
        cmd.CommandType = CommandType.Text
        cmd.Connection = cn
        cmd.CommandText = "select * from Process where DomainName=? and ComputerName=?"
        cmd.Parameters.AddWithValue("@DomainName", If(m_local_domain_name, ""))
        cmd.Parameters.AddWithValue("@ComputerName", If(InventoryCompName, ""))
        Dim da As OleDbDataAdapter = New OleDbDataAdapter
        Dim ds As DataSet
        da.SelectCommand = cmd
        ds = New DataSet
        da.Fill(ds)
        dtgProcess.Rows.Clear()
        Dim i As Integer
        For i = 0 To ds.Tables(0).Rows.Count - 1
            Dim row As String() = New String() {ds.Tables(0).Rows(i).Item(2).ToString, ds.Tables(0).Rows(i).Item(3).ToString, ds.Tables(0).Rows(i).Item(4).ToString}
            dtgProcess.Rows.Add(row)
        Next
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    ''' <summary>
    ''' The Refresh button shows SearchInventory modally and, once it closes, always reloads the
    ''' System Information view whatever view was showing.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click

        Dim obj As New SearchInventory
        obj.ShowDialog()
        Button1_Click(sender, e)

    End Sub
    ''' <summary>
    ''' Button2, Button1 and Button3 share dtgInfo and differ only in the group name queried and the
    ''' ImageList1 index (1, 0 and 2).
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.FillInventoryList("Operating System")
        PictureBox1.Image = ImageList1.Images(1)
        dtgInfo.Visible = True
        dtGInstalledSoft.Visible = False
        dtgProcess.Visible = False
        dtgRunningApplication.Visible = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.FillInventoryList("System Information")
        PictureBox1.Image = ImageList1.Images(0)
        dtgInfo.Visible = True
        dtGInstalledSoft.Visible = False
        dtgProcess.Visible = False
        dtgRunningApplication.Visible = False
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.FillInventoryList("Processor Information")
        PictureBox1.Image = ImageList1.Images(2)
        dtgInfo.Visible = True
        dtGInstalledSoft.Visible = False
        dtgProcess.Visible = False
        dtgRunningApplication.Visible = False
    End Sub

    ''' <summary>
    ''' The grid is made visible before it is filled, so the old rows stay on screen until
    ''' FillInstalledSoftList clears them.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        dtgInfo.Visible = False

        dtGInstalledSoft.Visible = True
        dtgProcess.Visible = False
        dtgRunningApplication.Visible = False
        PictureBox1.Image = ImageList1.Images(3)
        Me.FillInstalledSoftList()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        dtgInfo.Visible = False
        dtGInstalledSoft.Visible = False
        dtgProcess.Visible = True
        dtgRunningApplication.Visible = False
        PictureBox1.Image = ImageList1.Images(4)
        Me.FillProcessList()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        dtgInfo.Visible = False
        dtGInstalledSoft.Visible = False
        dtgProcess.Visible = False
        dtgRunningApplication.Visible = True
        PictureBox1.Image = ImageList1.Images(4)
        Me.FillAppList()
    End Sub
    ''' <summary>
    ''' Builds the running-application view from the same Process table as FillProcessList. A row is
    ''' listed only when column 5 is non-empty; a database null also becomes "" through ToString and
    ''' is skipped. The shown state is always the literal "Running", and column 2 goes into the
    ''' Program cell that the Kill item reads.
    ''' </summary>
    Private Sub FillAppList()
        Dim cmd As New OleDbCommand
        cmd.CommandType = CommandType.Text
        cmd.Connection = cn
        cmd.CommandText = "select * from Process where DomainName=? and ComputerName=?"
        cmd.Parameters.AddWithValue("@DomainName", If(m_local_domain_name, ""))
        cmd.Parameters.AddWithValue("@ComputerName", If(InventoryCompName, ""))
        Dim da As OleDbDataAdapter = New OleDbDataAdapter
        Dim ds As DataSet
        da.SelectCommand = cmd
        ds = New DataSet
        da.Fill(ds)
        dtgRunningApplication.Rows.Clear()
        Dim i As Integer
        For i = 0 To ds.Tables(0).Rows.Count - 1
            If ds.Tables(0).Rows(i).Item(5).ToString = "" Then
                Continue For
            End If
            Dim row As String() = New String() {ds.Tables(0).Rows(i).Item(5).ToString, "Running", ds.Tables(0).Rows(i).Item(2).ToString}
            dtgRunningApplication.Rows.Add(row)
        Next

    End Sub

    ''' <summary>
    ''' Kill from the process grid acts on the first selected row only and does nothing when no row
    ''' is selected. For a remote computer, Client, IAction and PRNAME are set before the thread
    ''' starts because SendMessage reads them from shared state.
    ''' </summary>
    Private Sub KillToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KillToolStripMenuItem.Click
        If dtgProcess.SelectedRows.Count > 0 Then
            If MessageBox.Show("Are You Sure Want to Kill This Process", "Obtazo Netwatch", MessageBoxButtons.YesNo) = DialogResult.No Then
                Exit Sub
            End If
            If InventoryCompName = m_local_computer_name Then
                KillProcess(dtgProcess.SelectedRows(0).Cells(0).Value)
            Else
                Client = InventoryCompName
                IAction = "KILL"
                PRNAME = dtgProcess.SelectedRows(0).Cells(0).Value
                trSendMessage = New Thread(AddressOf SendMessage)
                trSendMessage.Start()
            End If

        End If
    End Sub

    ''' <summary>
    ''' GetProcessesByName matches every process with that name, so all instances are killed, not
    ''' just one. Any exception, such as access denied or a process already exited, ends the loop
    ''' and is shown, and the remaining processes are left running.
    ''' </summary>
    Public Sub KillProcess(ByVal appName As String)
        Try
            Dim myProcs() As Process = Process.GetProcessesByName(appName)
            Dim myProc As Process
            For Each myProc In myProcs
                myProc.Kill()
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ContextMenuStrip3_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip3.Opening

    End Sub

    ''' <summary>
    ''' Same flow as the process-grid Kill, but the name comes from cell 2, the Program column
    ''' filled from Process column 2.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        If dtgRunningApplication.SelectedRows.Count > 0 Then
            If MessageBox.Show("Are You Sure Want to Kill This Process", "Obtazo Netwatch", MessageBoxButtons.YesNo) = DialogResult.No Then
                Exit Sub
            End If
            If InventoryCompName = m_local_computer_name Then
                KillProcess(dtgRunningApplication.SelectedRows(0).Cells(2).Value)
            Else
                Client = InventoryCompName
                IAction = "KILL"
                PRNAME = dtgRunningApplication.SelectedRows(0).Cells(2).Value
                trSendMessage = New Thread(AddressOf SendMessage)
                trSendMessage.Start()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Starts the selected file name with Process.Start on this machine, even when the inventory
    ''' belongs to another computer. With no selected row, SelectedRows(0) throws, and the Catch
    ''' shows that error, as it does any start failure.
    ''' </summary>
    Private Sub StartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartToolStripMenuItem.Click
        If MessageBox.Show("Are You Sure Want to Start This Process", "Obtazo Netwatch", MessageBoxButtons.YesNo) = DialogResult.No Then
            Exit Sub
        End If
        Try
            Dim myproc As New Process
            myproc.StartInfo.FileName = dtGInstalledSoft.SelectedRows(0).Cells(4).Value
            myproc.Start()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub



    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Dim obj As New frmExport(m_local_domain_name, InventoryCompName)
        obj.ShowDialog()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim obj As New FrmSHowReport(m_local_domain_name, InventoryCompName)
        obj.ShowDialog()
    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub
    ''' <summary>
    ''' Runs on trSendMessage, sending one command line to the client machine and waiting for one
    ''' reply line. The host is taken from Connection.Client, while the handlers assign Client just
    ''' before starting the thread. The port comes from IncomingPort, and the first address DNS
    ''' returns is used.
    ''' </summary>
    Public Sub SendMessage()

        Dim client As TcpClient = Nothing
        Try


            client = New TcpClient
            client.Connect(New IPEndPoint(Dns.Resolve(Connection.Client).AddressList(0), IncomingPort))
            Dim netStream As System.Net.Sockets.NetworkStream = client.GetStream

            Dim streamWriter As New StreamWriter(netStream)
            If IAction = "KILL" Then
                ' Example: PRNAME "notepad" goes out as ###KILL###notepad###, with the name
                ' between ### markers for the receiver to split.
                streamWriter.WriteLine("###KILL###" & PRNAME & "###")
            ElseIf IAction = "LOCKSOFT" Then
                streamWriter.WriteLine("###LOCKSOFT###" & PRNAME & "###")
            ElseIf IAction = "UNLOCKSOFT" Then
                streamWriter.WriteLine("###UNLOCKSOFT###" & PRNAME & "###")
            Else
                streamWriter.WriteLine("###test###")
            End If

            ' Without Flush the command stays in the writer's buffer and ReadLine would wait for a
            ' reply to a request never sent.
            streamWriter.Flush()
            Dim streamReader As IO.StreamReader = New IO.StreamReader(netStream)

            ' Only the exact line ###OK### produces a confirmation; any other reply, or the stream
            ' closing, ends quietly.
            If streamReader.ReadLine = "###OK###" Then
                MsgBox("Operation Performed!!!", MsgBoxStyle.Information, "Accepted by client")
            End If
            streamReader.Close()
            streamWriter.Close()
            netStream.Close()

        Catch ex As Exception
            ' Connection, DNS and stream errors all end here, close the connection and appear as a
            ' message box raised from the worker thread.
            If client IsNot Nothing Then client.Close()
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Lock reads the full path from File Name, cell 4, and refuses rows where it is empty. The
    ''' path is cut after its last backslash before being applied locally or sent as LOCKSOFT.
    ''' </summary>
    Private Sub LockToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LockToolStripMenuItem.Click
        If dtGInstalledSoft.SelectedRows.Count > 0 Then
            If dtGInstalledSoft.SelectedRows(0).Cells(4).Value.ToString = "" Then
                MessageBox.Show("This Software Can't be Locked")
                Exit Sub
            End If
            Dim keyname As String = dtGInstalledSoft.SelectedRows(0).Cells(4).Value.ToString
            ' Example: "C:\Apps\tool.exe" has its last "\" at index 7 and length 16, so
            ' Substring(8, 16 - 7 - 1) gives "tool.exe". A path with no backslash gives
            ' LastIndexOf -1 and keeps the whole string.
            keyname = keyname.Substring(keyname.LastIndexOf("\") + 1, keyname.Length - keyname.LastIndexOf("\") - 1)
            If InventoryCompName = m_local_computer_name Then
                LockSoft(keyname, keyname)
            Else
                IAction = "LOCKSOFT"
                Client = InventoryCompName
                PRNAME = keyname
                trSendMessage = New Thread(AddressOf SendMessage)
                trSendMessage.Start()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the Explorer DisallowRun policy under HKEY_CURRENT_USER. It sets the DWORD flag
    ''' DisallowRun to 1 on the Explorer key, creates the DisallowRun subkey if it is absent, and
    ''' stores softname under the name keyname in that subkey. Both branches write the same values;
    ''' only the first shows "Saved".
    ''' </summary>
    Private Sub LockSoft(ByVal softname As String, ByVal keyname As String)
        keyname = keyname.Substring(0, keyname.LastIndexOf("."))

        Try
            ' OpenSubKey returns Nothing when the Policies\Explorer key does not exist. The
            ' GetValue call below then throws, and the Catch reports it.
            Dim Key As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\Explorer", True)

            If Key.GetValue("DisallowRun") Is Nothing Then
                Key.SetValue("DisallowRun", 1, RegistryValueKind.DWord)

                ' The subkey is opened read-only first only to test whether it exists. It is
                ' reopened writable after CreateSubKey, since the key returned by CreateSubKey is
                ' not kept.
                Dim objDisallowRun As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\Explorer\DisallowRun", False)

                If objDisallowRun Is Nothing Then
                    Key.CreateSubKey("DisallowRun").Close()
                Else
                    objDisallowRun.Close()
                End If

                Dim keyDisallowRun As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\Explorer\DisallowRun", True)

                If keyDisallowRun.GetValue(keyname) Is Nothing Then
                    keyDisallowRun.SetValue(keyname, softname, RegistryValueKind.String)
                Else
                    keyDisallowRun.SetValue(keyname, softname, RegistryValueKind.String)
                End If
                keyDisallowRun.Close()
                MessageBox.Show("Saved")


            Else
                Key.SetValue("DisallowRun", 1, RegistryValueKind.DWord)
                Dim objDisallowRun As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\Explorer\DisallowRun", False)
                If objDisallowRun Is Nothing Then
                    Key.CreateSubKey("DisallowRun").Close()
                Else
                    objDisallowRun.Close()
                End If

                Dim keyDisallowRun As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\Explorer\DisallowRun", True)

                If keyDisallowRun.GetValue(keyname) Is Nothing Then
                    keyDisallowRun.SetValue(keyname, softname, RegistryValueKind.String)

                Else
                    keyDisallowRun.SetValue(keyname, softname, RegistryValueKind.String)
                End If
                keyDisallowRun.Close()

            End If
            Key.Close()


        Catch f As Exception
            MsgBox(f.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Removes the entry named keyname from the DisallowRun subkey and leaves the DisallowRun flag
    ''' on the Explorer key untouched. It does nothing when the subkey or the value is absent.
    ''' </summary>
    Private Sub UnLockSoft(ByVal keyname As String)
        keyname = keyname.Substring(0, keyname.LastIndexOf("."))
        Try

            ' The read-only open checks that the subkey exists before it is reopened with write
            ' access for DeleteValue.
            Dim objKey As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\Explorer\DisallowRun", False)

            If objKey Is Nothing Then
                Exit Sub
            End If
            objKey.Close()

            ' Access reg key for write operation.
            Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\Explorer\DisallowRun", True)

            If key.GetValue(keyname) Is Nothing Then
                key.Close()
                Exit Sub
            Else
                key.DeleteValue(keyname)
            End If
            key.Close()
        Catch exp As Exception
            MsgBox(exp.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Mirror of the Lock handler: it takes the same file name without its folder and either calls
    ''' UnLockSoft directly or sends UNLOCKSOFT to the remote computer.
    ''' </summary>
    Private Sub UnlockToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnlockToolStripMenuItem.Click
        If dtGInstalledSoft.SelectedRows.Count > 0 Then
            If dtGInstalledSoft.SelectedRows(0).Cells(4).Value.ToString = "" Then
                MessageBox.Show("This Software Can't be UNLocked")
                Exit Sub
            End If
            Dim keyname As String = dtGInstalledSoft.SelectedRows(0).Cells(4).Value.ToString
            keyname = keyname.Substring(keyname.LastIndexOf("\") + 1, keyname.Length - keyname.LastIndexOf("\") - 1)
            If InventoryCompName = m_local_computer_name Then
                UnLockSoft(keyname)
            Else
                IAction = "UNLOCKSOFT"
                Client = InventoryCompName
                PRNAME = keyname
                trSendMessage = New Thread(AddressOf SendMessage)
                trSendMessage.Start()
            End If

        End If
    End Sub
End Class
