' Checks the installer's custom actions by running the install host inside this test process, so
' that the language and password dialogs they open are answered by Ui handlers here. Every test
' starts and ends with the program's registry tree under HKCU deleted. Each process a test starts
' is added to started and killed on dispose. A test seeds registry values, runs Host for install
' or for uninstall with /u, then reads the values back and checks which processes ended and which
' boxes were answered.
Imports System.Configuration.Install
Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Runs the custom actions through the README's installer host, InstallHost (Install then Commit,
''' Rollback on failure; Uninstall with /u), on CustomInstaller.dll. The dialogs they open are
''' answered through Ui on this thread's modal loop.
''' </summary>
Public Class InstallerTests
    Implements IDisposable

    ''' <summary>
    ''' Key under HKCU where the ports and the password hash are read and written; the language
    ''' value sits one level above it.
    ''' </summary>
    Private Const KeyPath As String = "Software\ObtaZo\Netwatch"
    ''' <summary>
    ''' Processes started by a test; Dispose kills each one still running.
    ''' </summary>
    Private ReadOnly started As New List(Of Process)

    Public Sub New()
        ' Deletes the whole tree, not only KeyPath, so the language value starts absent too; False
        ' means a missing tree raises no error.
        Registry.CurrentUser.DeleteSubKeyTree("Software\ObtaZo", False)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p As Process In started
            If Not p.HasExited Then p.Kill()
        Next
        Registry.CurrentUser.DeleteSubKeyTree("Software\ObtaZo", False)
    End Sub

    ''' <summary>
    ''' Runs the host (InstallHost.exe, beside this assembly) on CustomInstaller.dll in this process,
    ''' so its dialogs open here; a failed step throws its InstallException.
    ''' </summary>
    Private Shared Sub Host(ByVal ParamArray options As String())
        ' CustomInstaller.dll is the assembly holding MyCustomInstaller, and the host is expected
        ' in the same folder.
        Dim dll As String = GetType(MyCustomInstaller).Assembly.Location
        Dim exe As String = Path.Combine(Path.GetDirectoryName(dll), "InstallHost.exe")
        Try
            ' Calls the host's entry point with the options followed by the dll path; Host("/u"),
            ' for example, passes {"/u", dll}.
            Reflection.Assembly.LoadFrom(exe).EntryPoint.Invoke(Nothing, New Object() {options.Concat({dll}).ToArray()})
        Catch ex As Reflection.TargetInvocationException
            ' Invoke wraps whatever the entry point throws, so the inner exception is rethrown to
            ' let tests assert on InstallException directly.
            Throw ex.InnerException
        End Try
    End Sub

    ''' <summary>A running process with the given name: a copy of sleep, as a stand-in.</summary>
    Private Function FakeProcess(ByVal name As String) As Process
        Dim dir As String = Path.Combine(Path.GetTempPath(), "nw-fake-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim exe As String = Path.Combine(dir, name)
        File.Copy("/bin/sleep", exe)
        ' Runs for 60 seconds unless ended; it is added to started so that Dispose ends it.
        Dim p As Process = Process.Start(New ProcessStartInfo(exe, "60") With {.UseShellExecute = False})
        started.Add(p)
        ' Returns once the name can be found, so the custom action looking for it by name will see
        ' it.
        Ui.WaitFor(Function() Process.GetProcessesByName(name).Length > 0, 5)
        Return p
    End Function

    ''' <summary>Answers LanguageSetting by ticking the named radio button (none when Nothing) and pressing the button.</summary>
    Private Shared Function Language(ByVal radio As String, ByVal button As String) As Func(Of Form, Boolean)
        Return Function(f As Form)
                   ' Returns False for any other modal form, so Ui offers that form again on later
                   ' ticks.
                   If f.Name <> "LanguageSetting" Then Return False
                   ' Controls.Find searches nested controls by name; the first match is used.
                   If radio IsNot Nothing Then CType(f.Controls.Find(radio, True)(0), RadioButton).Checked = True
                   CType(f.Controls.Find(button, True)(0), Button).PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' Answers UnForm with the tries in order, one per call, where Nothing presses Cancel. It
    ''' returns True only on Cancel or after the last try, so a form left open after a wrong
    ''' password is answered with the next try.
    ''' </summary>
    Private Shared Function Password(ByVal ParamArray tries As String()) As Func(Of Form, Boolean)
        ' Captured by the returned function, so it counts the tries used across calls.
        Dim n As Integer = 0
        Return Function(f As Form)
                   If f.Name <> "UnForm" Then Return False
                   ' Once the tries run out, the form is left unanswered.
                   If n >= tries.Length Then Return False
                   Dim t As String = tries(n)
                   n += 1
                   If t Is Nothing Then
                       CType(f.Controls.Find("btnCancel", True)(0), Button).PerformClick()
                       Return True
                   End If
                   CType(f.Controls.Find("txtPassword", True)(0), TextBox).Text = t
                   CType(f.Controls.Find("btnOk", True)(0), Button).PerformClick()
                   Return n >= tries.Length
               End Function
    End Function

    Private Shared Function Value(ByVal name As String) As Object
        Using k As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyPath)
            Return If(k Is Nothing, Nothing, k.GetValue(name))
        End Using
    End Function

    Private Shared Sub SetValue(ByVal name As String, ByVal v As String)
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(KeyPath)
            k.SetValue(name, v)
        End Using
    End Sub

    <Fact>
    Public Sub Install_writes_the_ports_the_programs_read_clears_the_password_and_stores_the_language()
        ' Seeded values that the install must clear or overwrite: a password and a wrong incoming
        ' port.
        SetValue("pwval", "secret")
        SetValue("IPort", "1")
        ' A process with the running installer's name, which Commit must end.
        Dim installerProc As Process = FakeProcess("ObtaZo Installer")
        Using ui As New Ui(Language("RadioButton4", "CmdOk"))
            Host()
        End Using
        ' Install writes the default ports: 63001 incoming, 63002 outgoing, 5900 for files and
        ' 5901 for desktop.
        Assert.Equal("63001", Value("IPort"))
        Assert.Equal("63002", Value("OPort"))
        Assert.Equal("5900", Value("file"))
        Assert.Equal("5901", Value("desk"))
        Assert.Null(Value("pwval"))
        ' RadioButton4 is stored as Ja, one level above KeyPath.
        Assert.Equal("Ja", Registry.CurrentUser.OpenSubKey("SOFTWARE\ObtaZo").GetValue("Language"))
        ' Commit ends the running installer process.
        Assert.True(Ui.WaitFor(Function() installerProc.HasExited, 5))
    End Sub

    <Fact>
    Public Sub Commit_starts_the_installed_client_where_it_exists()
        ' Installed in the library's folder, whatever the program folder's name.
        Dim exe As String = Path.Combine(Path.GetDirectoryName(GetType(MyCustomInstaller).Assembly.Location), "NetWatchClient.exe")
        Dim marker As String = Path.Combine(Path.GetTempPath(), "nw-client-started")
        File.Delete(marker)
        Try
            ' A shell script bearing the client's name that only touches the marker, so that its
            ' start can be seen.
            File.WriteAllText(exe, "#!/bin/sh" & vbLf & "touch '" & marker & "'" & vbLf)
            Process.Start("chmod", "+x """ & exe & """").WaitForExit()
            Using ui As New Ui(Language("RadioButton1", "CmdOk"))
                Host()
            End Using
            Assert.True(Ui.WaitFor(Function() File.Exists(marker), 5))
        Finally
            File.Delete(exe)
            File.Delete(marker)
        End Try
    End Sub

    <Fact>
    Public Sub Language_must_be_chosen_is_kept_once_stored_and_cancel_rolls_the_install_back()
        ' With a language already stored, the install must keep it.
        Registry.CurrentUser.CreateSubKey("SOFTWARE\ObtaZo").SetValue("Language", "Ge")
        Dim clicks As Integer = 0
        Using ui As New Ui(Function(f As Form)
                               If f.Name <> "LanguageSetting" Then Return False
                               clicks += 1
                               ' The first press with no button ticked must be refused with Please
                               ' Select Language and leave the form open; returning False lets the
                               ' next tick answer it again.
                               If clicks = 1 Then
                                   ' The first button may be ticked by taking the focus.
                                   For Each r As RadioButton In f.Controls.OfType(Of RadioButton)()
                                       r.Checked = False
                                   Next
                                   CType(f.Controls.Find("CmdOk", True)(0), Button).PerformClick()
                                   Return False
                               End If
                               ' The second pass ticks RadioButton2 and presses OK; the stored Ge
                               ' must still win.
                               Return Language("RadioButton2", "CmdOk")(f)
                           End Function)
            Host()
            Assert.Equal("Please Select Language", ui.Said())
        End Using
        Assert.Equal("Ge", Registry.CurrentUser.OpenSubKey("SOFTWARE\ObtaZo").GetValue("Language"))

        ' Second part: no language stored, and Cancel on the dialog must fail the install.
        Registry.CurrentUser.DeleteSubKeyTree("Software\ObtaZo", False)
        Dim installerProc As Process = FakeProcess("ObtaZo Installer")
        Using ui As New Ui(Language("RadioButton1", "CmdCancel"))
            Assert.Throws(Of InstallException)(Sub() Host())
        End Using
        ' Rollback leaves no language value behind.
        Assert.Null(Registry.CurrentUser.OpenSubKey("SOFTWARE\ObtaZo").GetValue("Language"))
        ' Rollback ends the running installer process.
        Assert.True(Ui.WaitFor(Function() installerProc.HasExited, 5))
    End Sub

    <Fact>
    Public Sub Uninstall_with_the_changed_password_ends_the_clients_and_resets_the_ports()
        ' As the client's Change Password stores it.
        SetValue("pwval", HashPassword("s3cret"))
        SetValue("IPort", "7000")
        SetValue("OPort", "7001")
        Dim client As Process = ClientProcess.Start()
        started.Add(client)
        ' admin is refused once the password has been changed, giving one box; the second try,
        ' s3cret, is accepted.
        Using ui As New Ui(Password("admin", "s3cret"))
            Host("/u")
            Assert.Equal("Plase Enter Valid Password", ui.Said())
        End Using
        ' A successful uninstall ends the running client, puts the ports back to the install
        ' defaults and clears the stored password.
        Assert.True(Ui.WaitFor(Function() client.HasExited, 5))
        Assert.Equal("63001", Value("IPort"))
        Assert.Equal("63002", Value("OPort"))
        Assert.Null(Value("pwval"))
    End Sub

    <Fact>
    Public Sub Uninstall_is_refused_on_cancel_and_after_three_wrong_passwords()
        SetValue("IPort", "7000")
        Dim client As Process = ClientProcess.Start()
        started.Add(client)
        ' Cancel at once, then three wrong passwords. Both must throw, with no box after Cancel
        ' and one box per wrong try.
        For Each tries As String() In {New String() {Nothing}, New String() {"a", "b", "c"}}
            Using ui As New Ui(Password(tries))
                Assert.Throws(Of InstallException)(Sub() Host("/u"))
                Assert.Equal(If(tries(0) Is Nothing, 0, 3), ui.Messages.Count)
            End Using
        Next
        ' The refused uninstalls leave the client running and the ports untouched.
        Assert.False(client.HasExited)
        Assert.Equal("7000", Value("IPort"))
        ' With no password stored, it is "admin".
        Using ui As New Ui(Password("admin"))
            Host("/u")
        End Using
        Assert.True(Ui.WaitFor(Function() client.HasExited, 5))
    End Sub
End Class
