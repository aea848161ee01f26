' Lets the user replace the password value stored as pwval under the current user's registry key
' Software\ObtaZo\Netwatch. The save handler reads the stored value, falling back to
' HashPassword("admin") when the key or value is absent. It then checks the form fields, verifies
' the current entry with PasswordMatches and writes HashPassword of the new entry back. The key
' handle is closed in Finally on every exit path.
Imports Microsoft.Win32

Public Class ChangePass

    Private Sub ChangePass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim objRegistryKey As RegistryKey = Nothing
        Dim storedHash As String
        Try
            ' The True argument opens the key writable; Nothing here means the key does not exist
            ' yet.
            objRegistryKey = Registry.CurrentUser.OpenSubKey("Software\ObtaZo\Netwatch", True)
            If objRegistryKey Is Nothing Then
                storedHash = HashPassword("admin")
            Else
                Dim storedValue As Object
                storedValue = objRegistryKey.GetValue("pwval")
                If storedValue Is Nothing Then
                    storedHash = HashPassword("admin")
                Else
                    storedHash = storedValue.ToString
                End If
            End If

            ' These checks run before anything is written, so each early Exit Sub leaves the
            ' registry unchanged while Finally still closes the key.
            If txtCurrentPass.Text = "" Then
                MessageBox.Show("Please Enter Current Password")
                Exit Sub
            End If
            If txtNewPass.Text = "" Then
                MessageBox.Show("Please Enter New Password")
                Exit Sub
            End If
            If txtConPass.Text = "" Then
                MessageBox.Show("Please Enter New Password")
                Exit Sub
            End If
            If txtNewPass.Text <> txtConPass.Text Then
                MessageBox.Show("Current Password and Confirm Password is not Same")
                Exit Sub
            End If
            If Not PasswordMatches(txtCurrentPass.Text, storedHash) Then
                MessageBox.Show("Current Password is Wrong")
                Exit Sub
            End If

            ' A missing key is created and its handle closed at once; an existing handle is closed
            ' so the reopen below does not leave it open.
            If objRegistryKey Is Nothing Then
                Registry.CurrentUser.CreateSubKey("Software\ObtaZo\Netwatch").Close()
            Else
                objRegistryKey.Close()
            End If
            ' Reopened with write access so SetValue works whether the key was just created or
            ' already existed.
            objRegistryKey = Registry.CurrentUser.OpenSubKey("Software\ObtaZo\Netwatch", True)
            objRegistryKey.SetValue("pwval", HashPassword(txtNewPass.Text), RegistryValueKind.String)
            MessageBox.Show("Successfully Password Changed", "ObtaZo NetWatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNewPass.Text = ""
            txtConPass.Text = ""
            txtCurrentPass.Text = ""
            Me.Close()
        Catch ex As Exception
            MsgBox("Sorry Error Occured")
            Me.Close()
        Finally
            If objRegistryKey Is Nothing Then
            Else
                objRegistryKey.Close()
            End If
        End Try
    End Sub
End Class
