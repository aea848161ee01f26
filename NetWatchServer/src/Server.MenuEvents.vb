''' <summary>
''' The main window's menu, toolbar, timer and message box events. Commands to a client go through
''' SendMessage on trSendMessage, as the Log Off, Restart and Shut Down handlers do; each handler
''' also serves the copy of its item on the other strip (the names ending in 1).
''' </summary>
Partial Public Class Server
    Inherits System.Windows.Forms.Form

    '----------------------------- Network -----------------------------

    ''' <summary>
    ''' SearchComputer rebuilds AllComp and closes itself; the computer list is then read again.
    ''' </summary>
    Private Sub BrowseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseToolStripMenuItem.Click
        Using s As New SearchComputer
            s.ShowDialog()
        End Using
        FillComputerList()
    End Sub

    Private Sub ConfigureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigureToolStripMenuItem.Click, tbl_btn_Config.Click
        Using s As New Settings
            s.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Server_FormClosing stops the listener and ends the application.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    '----------------------------- Client ------------------------------

    ''' <summary>
    ''' Sends CONNECT to the computer selected in the computer list; SendMessage adds it to the
    ''' active list when it answers "###OK###". The licence allows no more than Noc active clients.
    ''' </summary>
    Private Sub ConnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectToolStripMenuItem.Click, ConnectToolStripMenuItem1.Click
        If Me.lstAllClients.SelectedItems.Count > 0 Then
            If activeList.Count >= Noc Then
                MessageBox.Show("Sorry! You Can Connect Only " & Noc & " Clients", "ObtaZo Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Client = lstAllClients.SelectedItems(0).Text
            Action = "CONNECT"
            trSendMessage = New Threading.Thread(AddressOf SendMessage)
            trSendMessage.Start()
        End If
    End Sub

    Private Sub DisconnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisconnectToolStripMenuItem.Click, TstDisconnect.Click
        If Me.lstActive.SelectedItems.Count > 0 Then
            activeList.Remove(lstActive.SelectedItems(0).Text)
            FillActiveList()
        End If
    End Sub

    ''' <summary>
    ''' Sends one of SendMessage's Actions to the client selected in the active list.
    ''' </summary>
    Private Sub SendToSelected(ByVal command As String)
        If Me.lstActive.SelectedItems.Count > 0 Then
            Client = lstActive.SelectedItems(0).Text
            Action = command
            trSendMessage = New Threading.Thread(AddressOf SendMessage)
            trSendMessage.Start()
        End If
    End Sub

    ''' <summary>
    ''' An empty text, or Cancel, sends nothing.
    ''' </summary>
    Private Sub tsmSendMsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSendMsg.Click, tblMessage.Click
        If Me.lstActive.SelectedItems.Count > 0 Then
            Dim text As String = InputBox("Enter Message", "ObtaZo Netwatch")
            If text = "" Then Exit Sub
            MESS = text
            SendToSelected("MESSAGE")
        End If
    End Sub

    ''' <summary>
    ''' Sends the message to each active client in turn on one thread; SendingToAll holds back the
    ''' confirmation box for each.
    ''' </summary>
    Private Sub tbl_btn_Send_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbl_btn_Send_All.Click
        Dim text As String = InputBox("Enter Message", "ObtaZo Netwatch")
        If text = "" Then Exit Sub
        MESS = text
        trSendMessage = New Threading.Thread(AddressOf SendMessageToAll)
        trSendMessage.Start()
    End Sub

    Private Sub SendMessageToAll()
        SendingToAll = True
        For Each host As String In activeList.ToArray()
            Client = host
            Action = "MESSAGE"
            SendMessage()
        Next
        SendingToAll = False
    End Sub

    ''' <summary>
    ''' The file goes on a thread of its own, as the commands do, so the window goes on answering
    ''' while it is sent; the Messages box then says so.
    ''' </summary>
    Private Sub tsmSendFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSendFile.Click, tblFile.Click
        If Me.lstActive.SelectedItems.Count > 0 Then
            Dim host As String = lstActive.SelectedItems(0).Text
            Using dlg As New OpenFileDialog
                dlg.Filter = "All files (*.*)|*.*"
                If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim AllFiles(0) As String
                    AllFiles(0) = dlg.FileName
                    Dim send As New Threading.Thread(Sub()
                                                         Try
                                                             UnoClient.SendFiles(host, FilePort, AllFiles)
                                                             OutPutBox.Invoke(New ShowMessageCallback_Uno(AddressOf Me.ShowMessage_Uno), New Object() {"File " & AllFiles(0) & " Sent To " & host})
                                                         Catch ex As Exception
                                                             MsgBox(ex.Message)
                                                         End Try
                                                     End Sub)
                    send.Start()
                End If
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Opens InvenTory for the selected active client; with software True it shows that client's
    ''' installed software, where Lock, Unlock and Start are.
    ''' </summary>
    Private Sub ShowInventory(ByVal software As Boolean)
        If Me.lstActive.SelectedItems.Count > 0 Then
            InventoryCompName = lstActive.SelectedItems(0).Text
            Using inv As New InvenTory
                If software Then
                    AddHandler inv.Shown, Sub() inv.Button4.PerformClick()
                End If
                inv.ShowDialog()
            End Using
        End If
    End Sub

    Private Sub mnuInventory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInventory.Click, tbl_InvenTory.Click
        ShowInventory(False)
    End Sub

    Private Sub SoftwareControlMNU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SoftwareControlMNU.Click, TbsSoft.Click
        ShowInventory(True)
    End Sub

    Private Sub EnableTaskManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableTaskManagerToolStripMenuItem.Click, EnableTaskManagerToolStripMenuItem1.Click
        SendToSelected("ENABLETASK")
    End Sub

    Private Sub DisableTaskManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisableTaskManagerToolStripMenuItem.Click, DisableTaskManagerToolStripMenuItem1.Click
        SendToSelected("DISTASK")
    End Sub

    Private Sub LockCommandPromptToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LockCommandPromptToolStripMenuItem.Click, LockCommandPromptToolStripMenuItem1.Click
        SendToSelected("LOCKCMD")
    End Sub

    Private Sub UnlockCommandPromptToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnlockCommandPromptToolStripMenuItem.Click, UnlockCommandPromptToolStripMenuItem1.Click
        SendToSelected("UNLOCKCMD")
    End Sub

    ''' <summary>
    ''' A telnet session to the selected client's telnet service, in a console window of its own
    ''' (on Unix, the system's terminal emulator).
    ''' </summary>
    Private Sub ManageCommandPromptToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManageCommandPromptToolStripMenuItem.Click, ManageRemoteCommandPromptToolStripMenuItem.Click
        If Me.lstActive.SelectedItems.Count > 0 Then
            Dim host As String = lstActive.SelectedItems(0).Text
            Dim info As ProcessStartInfo
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                info = New ProcessStartInfo("x-terminal-emulator", "-e telnet " & host)
            Else
                info = New ProcessStartInfo("telnet", host)
            End If
            info.UseShellExecute = False
            Try
                Process.Start(info)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A VNC viewer on the selected client's DeskTopPort. ListDesktop holds the clients whose
    ''' viewer is open, so a desktop is opened once; a client leaves it when its viewer ends.
    ''' </summary>
    Private Sub DesktopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DesktopToolStripMenuItem.Click, tblDeskView.Click
        If Me.lstActive.SelectedItems.Count > 0 Then
            Dim host As String = lstActive.SelectedItems(0).Text
            SyncLock ListDesktop
                If ListDesktop.Contains(host) Then Exit Sub
                ListDesktop.Add(host)
            End SyncLock
            Dim viewer As New Process
            viewer.StartInfo = New ProcessStartInfo("vncviewer", host & "::" & DeskTopPort)
            viewer.StartInfo.UseShellExecute = False
            viewer.EnableRaisingEvents = True
            AddHandler viewer.Exited, Sub()
                                          SyncLock ListDesktop
                                              ListDesktop.Remove(host)
                                          End SyncLock
                                      End Sub
            Try
                viewer.Start()
            Catch ex As Exception
                SyncLock ListDesktop
                    ListDesktop.Remove(host)
                End SyncLock
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    '------------------------ The computer list's View -----------------

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        lstAllClients.View = View.LargeIcon
    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        lstAllClients.View = View.SmallIcon
    End Sub

    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        lstAllClients.View = View.Details
    End Sub

    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        lstAllClients.View = View.Tile
    End Sub

    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        lstAllClients.View = View.List
    End Sub

    '--------------------------- Help, About Us -------------------------

    Private Sub ShowTotalAllowedClientNOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowTotalAllowedClientNOToolStripMenuItem.Click
        MessageBox.Show("Total Allowed Client: " & Noc, "ObtaZo Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem.Click
        Using r As New Registration
            r.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' The product's name, version and maker, as the server's assembly states them.
    ''' </summary>
    Private Sub AboutUsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutUsToolStripMenuItem.Click, AboutUsToolStripMenuItem1.Click
        Dim info As New ApplicationServices.AssemblyInfo(GetType(Server).Assembly)
        MessageBox.Show(info.ProductName & vbNewLine & "Version " & info.Version.ToString & vbNewLine & info.CompanyName, "About Us", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Opens the maker's page, the address that the status bar shows after ":-", in the browser
    ''' (on Unix through xdg-open, which Mono's shell execute does not reach).
    ''' </summary>
    Private Sub BuyNowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuyNowToolStripMenuItem.Click
        Dim url As String = ToolStripStatusLabel1.Text.Substring(ToolStripStatusLabel1.Text.IndexOf(":-") + 2)
        Try
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                Dim info As New ProcessStartInfo("xdg-open", url)
                info.UseShellExecute = False
                Process.Start(info)
            Else
                Process.Start(url)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '------------------------- Timers, Messages box ---------------------

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        lblDt_time.Text = DateTime.Now
    End Sub

    ''' <summary>
    ''' The active list's commands are shown and enabled only while a client is selected there,
    ''' and Connect on the computer list only while a computer is selected there.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Dim active As Boolean = lstActive.SelectedItems.Count > 0
        For Each item As ToolStripItem In New ToolStripItem() {TstDisconnect, tsmSendMsg, tsmSendFile, mnuInventory, SoftwareControlMNU, LogOffToolStripMenuItem, RestartToolStripMenuItem, ShutDownToolStripMenuItem, TaskManagerToolStripMenuItem, CommandPromptToolStripMenuItem, DesktopToolStripMenuItem}
            item.Visible = active
        Next
        For Each item As ToolStripItem In New ToolStripItem() {tblFile, tblMessage, tbl_btn_Send_All, tbl_CMD, tbnTask, tblDeskView, TbsSoft}
            item.Enabled = active
        Next
        ConnectToolStripMenuItem1.Visible = lstAllClients.SelectedItems.Count > 0
    End Sub

    ''' <summary>
    ''' Keeps the newest message in view.
    ''' </summary>
    Private Sub OutPutBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutPutBox.TextChanged
        OutPutBox.SelectionStart = OutPutBox.TextLength
        OutPutBox.ScrollToCaret()
    End Sub

End Class
