Imports System.Net.Sockets
Imports System.Net
Imports Microsoft.Win32
''' <summary>
''' Validates and stores the four TCP ports the server uses. cmdSave_Click runs its checks in a
''' fixed order: every box must be filled, no two boxes may hold the same port, none may be above
''' 65535, and each port must be free on this machine according to CheckPort. It stops at the first
''' failure and shows a message. Only when every check passes are the four values written as
''' strings under a key in HKEY_CURRENT_USER, after which the user may restart the application.
''' The KeyPress handlers keep the boxes to digits, and Button1 opens a separate window that shows
''' the current ports.
''' </summary>
Public Class Settings

    Private Sub Settings_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Each branch of the If chain shows at most one message, so the user fixes one problem per
    ''' click; nothing is saved unless the final Else path is reached.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim oRegistry As RegistryKey
        Dim portInUse As Boolean

        If txtIport.Text = "" Then
            MessageBox.Show("Please Enter Incoming Port")

        ElseIf txtOutP.Text = "" Then
            MessageBox.Show("Please Enter Outgoing Port")

        ElseIf txtFport.Text = "" Then
            MessageBox.Show("Please Enter File Port")
        ElseIf txtDport.Text = "" Then
            MessageBox.Show("Please Enter Desktop Port")

        ElseIf Val(txtIport.Text) = Val(txtOutP.Text) Or Val(txtIport.Text) = Val(txtFport.Text) Or Val(txtIport.Text) = Val(txtDport.Text) Then
            MessageBox.Show("Please provide Unique Port")

        ElseIf Val(txtOutP.Text) = Val(txtIport.Text) Or Val(txtOutP.Text) = Val(txtFport.Text) Or Val(txtOutP.Text) = Val(txtDport.Text) Then
            MessageBox.Show("Please provide Unique Port")

        ElseIf Val(txtFport.Text) = Val(txtIport.Text) Or Val(txtFport.Text) = Val(txtOutP.Text) Or Val(txtFport.Text) = Val(txtDport.Text) Then
            MessageBox.Show("Please provide Unique Port")

        ElseIf Val(txtDport.Text) = Val(txtIport.Text) Or Val(txtDport.Text) = Val(txtOutP.Text) Or Val(txtDport.Text) = Val(txtFport.Text) Then
            MessageBox.Show("Please provide Unique Port")

        ElseIf Val(txtIport.Text) > IPEndPoint.MaxPort Or Val(txtOutP.Text) > IPEndPoint.MaxPort Or Val(txtFport.Text) > IPEndPoint.MaxPort Or Val(txtDport.Text) > IPEndPoint.MaxPort Then
            MessageBox.Show("Please provide Valid Port")
        Else
            ' Val turns the digits into a number, and the KeyPress handlers and a MaxLength of 5
            ' keep each box to at most five digits. A True result means the port could not be
            ' bound, and the ports after it are not checked.
            portInUse = CheckPort(CInt(Val(txtIport.Text)))

            If portInUse = True Then
                MessageBox.Show("This Tcp Incoming Port Is already Using By Program!Please Specify Another")
            Else
                portInUse = CheckPort(CInt(Val(txtOutP.Text)))

                If portInUse = True Then
                    MessageBox.Show("This Tcp Outgoing Port Is already Using By Program!Please Specify Another")
                Else
                    portInUse = CheckPort(CInt(Val(txtFport.Text)))

                    If portInUse = True Then
                        MessageBox.Show("This Tcp File Transfer Port Is already Using By Program!Please Specify Another")
                    Else
                        portInUse = CheckPort(CInt(Val(txtDport.Text)))

                        If portInUse = True Then
                            MessageBox.Show("This Tcp Desktop Transfer  Port Is already Using By Program!Please Specify Another")
                        Else
                            Dim ans As DialogResult
                            Try
                                ' The key is opened writable. If it does not exist the call
                                ' returns Nothing, so the key is created and then opened again,
                                ' leaving oRegistry set for the writes below.
                                oRegistry = Registry.CurrentUser.OpenSubKey("Software\ObtaZo\Netwatch", True)
                                If oRegistry Is Nothing Then
                                    Registry.CurrentUser.CreateSubKey("Software\ObtaZo\Netwatch").Close()
                                Else
                                    oRegistry.Close()
                                End If
                                oRegistry = Registry.CurrentUser.OpenSubKey("Software\ObtaZo\Netwatch", True)
                                ' All four values are stored as strings under the names IPort,
                                ' OPort, file and desk; whatever reads them back must use the same
                                ' names.
                                oRegistry.SetValue("IPort", txtIport.Text, RegistryValueKind.String)
                                oRegistry.SetValue("OPort", txtOutP.Text, RegistryValueKind.String)
                                oRegistry.SetValue("file", txtFport.Text, RegistryValueKind.String)
                                oRegistry.SetValue("desk", txtDport.Text, RegistryValueKind.String)

                                MessageBox.Show("Successfully Settings Saved", "ObtaZo NetWatch", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                ans = MessageBox.Show("This Program Needs To Restart to Implement The Port!Restart Now", "ObtaZo Netwatch", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

                                If ans = DialogResult.Yes Then
                                    ' The flag is set before Application.Restart, which closes
                                    ' this instance's forms and starts a new one, so it is already
                                    ' in place while the forms close.
                                    Connection.Shut = True
                                    Application.Restart()
                                Else
                                    Me.Close()

                                End If
                            Catch ex As Exception
                                ' Any failure while opening or writing the key ends here, and by
                                ' then some of the values may already have been written.
                                MsgBox("Sorry Error Occured")
                            Finally
                                ' This runs on success, on error and on either restart choice; the
                                ' key is closed only when it was actually opened.
                                If oRegistry Is Nothing Then
                                Else
                                    oRegistry.Close()
                                End If
                            End Try

                        End If
                    End If
                End If


            End If

        End If

    End Sub
    ''' <summary>
    ''' Tests a port by trying to listen on it, using only the first address that the host name
    ''' resolves to. If Start raises a SocketException, the port is taken and True is returned; the
    ''' Finally block still stops the listener. Otherwise the listener is stopped at once and False
    ''' means the port is free.
    ''' </summary>
    Private Function CheckPort(ByVal p As Integer) As Boolean
        Dim listener As New TcpListener(Dns.Resolve(Dns.GetHostName).AddressList(0), p)
        Try
            listener.Start()
        Catch ex As SocketException
            Return True

        Finally
            listener.Stop()
        End Try
        Return False

    End Function

    ''' <summary>
    ''' Only digits (codes 48 to 57), backspace and Enter get through. Enter moves focus to
    ''' the outgoing port box instead of being typed, and setting Handled drops every other key.
    ''' </summary>
    Private Sub txtIport_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIport.KeyPress
        If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Then

        ElseIf e.KeyChar = ControlChars.Back Then
        ElseIf e.KeyChar = ControlChars.Cr Then
            txtOutP.Focus()
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtIport_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIport.TextChanged

    End Sub

    ''' <summary>
    ''' Uses the same filter as the incoming box, but Enter moves focus to the Save button.
    ''' </summary>
    Private Sub txtOutP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOutP.KeyPress
        If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Then

        ElseIf e.KeyChar = ControlChars.Back Then
        ElseIf e.KeyChar = ControlChars.Cr Then
            cmdSave.Focus()
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtOutP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOutP.TextChanged

    End Sub

    ''' <summary>
    ''' Uses the same digit filter, and Enter moves focus to the outgoing port box.
    ''' </summary>
    Private Sub txtFport_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFport.KeyPress
        If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Then

        ElseIf e.KeyChar = ControlChars.Back Then
        ElseIf e.KeyChar = ControlChars.Cr Then
            txtOutP.Focus()
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtFport_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFport.TextChanged

    End Sub

    ''' <summary>
    ''' Uses the same digit filter, and Enter moves focus to the outgoing port box.
    ''' </summary>
    Private Sub txtDport_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDport.KeyPress
        If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Then

        ElseIf e.KeyChar = ControlChars.Back Then
        ElseIf e.KeyChar = ControlChars.Cr Then
            txtOutP.Focus()
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtDport_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDport.TextChanged

    End Sub

    ''' <summary>
    ''' Opens the port display window modally, so this form waits until that window closes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim port As New FrmPortDisplay
        port.ShowDialog()

    End Sub
End Class
