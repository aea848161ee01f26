Public Class Splash

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False

        Dim p() As Process = Process.GetProcessesByName("NetWatchClient")
        If p.Length > 0 Then
            MessageBox.Show("Netwatch Client is running on this System!Please Close it,then run Server", "ObtaZo Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
            Exit Sub
        End If

        ValidateDemo()
       
    End Sub
    Private Function ValidateDemo() As Integer
        Dim entkey As String
        Dim demo As String
        Dim Exp As String
        Dim Nc As String
        Dim instDate As Date

        Dim cm As New Crypt
        entkey = cm.Encrypt("SQLicence")
        Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\" & entkey, False)
        If reg Is Nothing Then
            MessageBox.Show("This Software is Expired!Please Register")
            Dim frmregistration As New Registration
            frmregistration.ShowDialog()
            Timer2.Enabled = True
            Return 0
        End If
        reg = Nothing
        reg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\" & entkey, True)
        demo = cm.Encrypt("demo")
        If reg.GetValue(demo) Is Nothing Then
            MessageBox.Show("This Software is Expired!Please Register")
            Dim frmregistration As New Registration
            frmregistration.ShowDialog()
            Timer2.Enabled = True
            Exit Function
        End If
        demo = cm.Encrypt("demo")
        Connection.demo = cm.Decrypt(reg.GetValue(demo))
        If cm.Decrypt(reg.GetValue(cm.Encrypt("demo"))) = "Y" Then
            Exp = cm.Encrypt("exp")
            If reg.GetValue(Exp) Is Nothing Then
                MessageBox.Show("This Software is Expired!Please Register")
                Dim frmregistration As New Registration
                frmregistration.ShowDialog()
                Timer2.Enabled = True
                Exit Function
            End If
            If cm.Decrypt(reg.GetValue(Exp)) = "Y" Then
                MessageBox.Show("This Software is Expired!Please Register")
                Dim frmregistration As New Registration
                frmregistration.ShowDialog()
                Timer2.Enabled = True
                Exit Function
            End If

            'Check for expiry of service
            Dim ss As Date = DateTime.Now.Date
            Dim s1 As Date

            instDate = CDate(cm.Decrypt(reg.GetValue(cm.Encrypt("insdate"))))

            s1 = instDate.AddDays(45)

            If ss.Date > s1.Date Then
                Exp = cm.Encrypt("exp")
                reg.SetValue(Exp, cm.Encrypt("Y"))
                MessageBox.Show("This Software is Expired!Please Register")
                Dim frmregistration As New Registration
                frmregistration.ShowDialog()
                Timer2.Enabled = True
                Exit Function
            End If
            s1 = CDate(cm.Decrypt(reg.GetValue(cm.Encrypt("insdate"))))
            If s1.Date > DateTime.Now.Date Then
                Exp = cm.Encrypt("exp")
                reg.SetValue(Exp, cm.Encrypt("Y"))
                MessageBox.Show("This Software is Expired!Please Register")
                Dim frmregistration As New Registration
                frmregistration.ShowDialog()
                Timer2.Enabled = True
                Exit Function
            End If

            Timer1.Enabled = False
            Timer2.Enabled = False
            Noc = 5
            frmServer = New Server
            Me.Hide()
            frmServer.Show()
        Else
            demo = cm.Encrypt("demo")
            Connection.demo = cm.Decrypt(reg.GetValue(demo))
            If cm.Decrypt(reg.GetValue(cm.Encrypt("demo"))) = "N" Then
                Nc = cm.Encrypt("nc")
                If reg.GetValue(Nc) Is Nothing Then
                    reg.SetValue(Nc, cm.Encrypt("5"))
                End If
                Connection.Noc = cm.Decrypt(reg.GetValue(Nc))

                frmServer = New Server
                Me.Hide()
                frmServer.Show()
            Else
                MessageBox.Show("Expired")
                Timer2.Enabled = True
            End If
        End If
    End Function

    Private Sub Splash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Timer2.Enabled = False
        Application.Exit()
    End Sub
End Class
