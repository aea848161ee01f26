' Records the chosen language code under the current user's registry key, but only when none is
' stored yet, and signals the installer through the shared validated2 flag.
Imports System.Configuration.Install
Imports Microsoft.Win32


Public Class LanguageSetting

    Private Sub CmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOk.Click

        Dim lang As String

        ' The first checked button wins; with none checked, the dialog stays open for another
        ' choice.
        If RadioButton1.Checked Then

            lang = "En"

        ElseIf RadioButton2.Checked Then

            lang = "Fr"

        ElseIf RadioButton3.Checked Then

            lang = "Sp"

        ElseIf RadioButton4.Checked Then

            lang = "Ja"

        ElseIf RadioButton5.Checked Then

            lang = "Ge"

        Else

            MessageBox.Show("Please Select Language")

            Exit Sub

        End If

        Dim obtazoKey As Microsoft.Win32.RegistryKey

        Try

            obtazoKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\ObtaZo", True)

            ' A missing value comes back as Nothing, which VB compares equal to "", so the code is
            ' written in that case too.
            If obtazoKey.GetValue("Language") = "" Then

                obtazoKey.SetValue("Language", lang)

            End If

            obtazoKey.Close()

        Catch ex As Exception

            MsgBox(ex.Message)

        Finally

            ' This runs in Finally, so Install still proceeds after a registry error here.
            validated2 = True

        End Try

        Me.Close()

    End Sub

    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancel.Click

        validated2 = False

        Me.Close()

    End Sub
End Class
