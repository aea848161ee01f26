' Password dialog gating uninstall. It compares the entered text with the hash stored as pwval, or
' with the hash of "admin" when the key or value is missing, and sets the shared ValidateUninstall
' flag.
Imports Microsoft.Win32
Public Class UnForm

    ''' <summary>
    ''' Counts OK clicks over the dialog's lifetime; the third wrong entry closes it.
    ''' </summary>
    Dim attempts As Integer

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        attempts += 1

        ' Cleared first, so any early exit from this handler leaves the uninstall refused.
        ValidateUninstall = False

        Dim storedHash As String
        Dim netwatchKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\ObtaZo\Netwatch", True)

        If netwatchKey Is Nothing Then

            storedHash = HashPassword("admin")

        Else

            Dim storedValue As Object = netwatchKey.GetValue("pwval")

            If storedValue Is Nothing Then

                storedHash = HashPassword("admin")
            Else

                storedHash = storedValue.ToString

            End If

            netwatchKey.Close()

        End If

        If Not PasswordMatches(txtPassword.Text, storedHash) Then

            MessageBox.Show("Plase Enter Valid Password")


            ValidateUninstall = False

            If attempts >= 3 Then

                Me.Close()

            End If

        Else

            ValidateUninstall = True

            Me.Close()

        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ValidateUninstall = False

        Me.Close()

    End Sub

End Class
