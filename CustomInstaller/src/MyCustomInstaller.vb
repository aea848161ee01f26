' Installer custom action run by the setup host. Install writes default port values to the
' registry, then shows the language dialog and fails unless both shared flags are still set.
' Commit and Rollback end any process named "ObtaZo Installer", and Commit then starts the client
' found beside this assembly. Uninstall needs the password dialog's approval before it stops the
' client.
Imports System.ComponentModel
Imports System.Configuration.Install
Imports Microsoft.Win32
Imports System.IO


<RunInstaller(True)> Public Class MyCustomInstaller
    Inherits System.Configuration.Install.Installer

    Private components As System.ComponentModel.IContainer

    'Overrides Dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()

    End Sub


    Public Sub New()
        MyBase.New()

        'This call is required by the Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Overrides Sub Install(ByVal savedState As IDictionary)

        MyBase.Install(savedState)

        ' Both flags are set first, so only a Cancel click in the language dialog, which clears
        ' validated2, can fail the install.
        Validated1 = True
        validated2 = True

        PortSettings()

        Dim languageForm As New LanguageSetting

        languageForm.ShowDialog()

        If Validated1 And validated2 Then

            Exit Sub

        End If

        ' Throwing InstallException makes the installer framework abort and roll back.
        Throw New InstallException

    End Sub

    ''' <summary>
    ''' Ensures the Netwatch key exists, overwrites the four port values and removes the stored
    ''' uninstall password hash, so UnForm falls back to the default one.
    ''' </summary>
    Private Sub PortSettings()

        '#63001
        '#63002
        '#5900
        '#5901

        Dim netwatchKey As RegistryKey = Nothing

        Try

            netwatchKey = Registry.CurrentUser.OpenSubKey("Software\ObtaZo\Netwatch", True)

            If netwatchKey Is Nothing Then

                ' CreateSubKey also creates any missing parent keys. The returned handle is
                ' closed, and the key is reopened below with write access.
                Registry.CurrentUser.CreateSubKey("Software\ObtaZo\Netwatch").Close()

            Else

                netwatchKey.Close()

            End If

            netwatchKey = Registry.CurrentUser.OpenSubKey("Software\ObtaZo\Netwatch", True)

            netwatchKey.SetValue("IPort", "63001", RegistryValueKind.String)
            netwatchKey.SetValue("OPort", "63002", RegistryValueKind.String)
            netwatchKey.SetValue("file", "5900", RegistryValueKind.String)
            netwatchKey.SetValue("desk", "5901", RegistryValueKind.String)

            Try

                ' DeleteValue throws when pwval is absent, and that case is ignored.
                netwatchKey.DeleteValue("pwval")

            Catch ex As Exception

            End Try

        Catch ex As Exception

            ' Any registry failure is rethrown as an InstallException, which fails the install or
            ' uninstall.
            Throw New InstallException(ex.Message, ex)

        Finally

            If netwatchKey Is Nothing Then

            Else

                netwatchKey.Close()

            End If

        End Try


    End Sub

    Public Overrides Sub Rollback(ByVal mySavedState As System.Collections.IDictionary)

        MyBase.Rollback(mySavedState)

        Try

            Dim processes() As Process
            Dim proc As Process

            ' Errors such as denied access to a process are swallowed, so rollback continues.
            processes = Process.GetProcessesByName("ObtaZo Installer")

            For Each proc In processes

                proc.Kill()

            Next

        Catch ex As Exception

        End Try

    End Sub

    Protected Overrides Sub OnAfterInstall(ByVal savedState As System.Collections.IDictionary)

        MyBase.OnAfterInstall(savedState)

    End Sub

    Public Overrides Sub Commit(ByVal savedState As System.Collections.IDictionary)

        MyBase.Commit(savedState)

        Try

            Dim processes() As Process
            Dim proc As Process

            processes = Process.GetProcessesByName("ObtaZo Installer")

            For Each proc In processes

                proc.Kill()

            Next

        Catch ex As Exception

        End Try

        ' The client is installed in the folder of this library, wherever the user put it.
        Dim clientExe As String = IO.Path.Combine(IO.Path.GetDirectoryName(Me.GetType.Assembly.Location), "NetWatchClient.exe")
        ' The client is started only if the file is present; a missing client is skipped silently.
        If IO.File.Exists(clientExe) Then

            Process.Start(clientExe)

        End If

    End Sub

    Public Overrides Sub Uninstall(ByVal savedState As IDictionary)

        Dim uninstallForm As New UnForm

        uninstallForm.ShowDialog()

        ' UnForm sets ValidateUninstall only on a correct password. A Cancel click or three wrong
        ' attempts leave it False and abort the uninstall.
        If ValidateUninstall = True Then

            Dim processes() As Process
            Dim proc As Process

            processes = Process.GetProcessesByName("NetWatchClient")

            For Each proc In processes

                proc.Kill()

            Next

        Else

            Throw New InstallException

        End If

        ' Rewrites the port values and clears the password hash after the client has been stopped.
        PortSettings()

    End Sub

End Class
