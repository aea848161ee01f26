''' <summary>
''' Jobs 1 and 2: the start behind the licence check (and its refusal while a client runs on this
''' computer), and Registration's checks and the licence service's refusal. No test writes a licence.
''' </summary>
Public Class StartTests

    Private Shared Function LicenceKey() As RegistryKey
        Return Registry.CurrentUser.OpenSubKey("SOFTWARE\" & New Crypt().Encrypt("SQLicence"))
    End Function

    ''' <summary>
    ''' Runs the server's start (Splash) on a UI thread of its own until the program ends (its
    ''' message loop returns); the message boxes answered.
    ''' </summary>
    Private Shared Function RunSplash(ByVal onDialog As Func(Of Form, Boolean)) As String
        Dim said As String = Nothing
        Dim t As New Thread(Sub()
                                Using ui As New Ui(onDialog)
                                    Application.Run(New Splash)
                                    said = ui.Said()
                                End Using
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Assert.True(t.Join(60000))
        Return said
    End Function

    <Fact>
    Public Sub Start_WithNoLicence_SaysItExpired_OpensRegistration_AndExitEndsTheProgram()
        If Not ServerApp.Alone("StartTests.Start_WithNoLicence_SaysItExpired_OpensRegistration_AndExitEndsTheProgram") Then Return
        Assert.Null(LicenceKey())
        Dim registration As Boolean
        ' Exit closes Registration, and the program ends.
        Dim said As String = RunSplash(Function(f As Form)
                                           If Not TypeOf f Is Registration Then Return False
                                           registration = True
                                           f.BeginInvoke(New MethodInvoker(Sub() CType(f, Registration).btnExit.PerformClick()))
                                           Return True
                                       End Function)
        Assert.True(registration)
        Assert.Equal("This Software is Expired!Please Register", said)
        Assert.Null(frmServer)
        Assert.Null(LicenceKey())
    End Sub

    <Fact>
    Public Sub Start_WhileAClientRunsHere_SaysSo_AndEndsBeforeTheLicenceCheck()
        If Not ServerApp.Alone("StartTests.Start_WhileAClientRunsHere_SaysSo_AndEndsBeforeTheLicenceCheck") Then Return
        Dim client As Process = ClientProcess.Start()
        Try
            Assert.Equal("Netwatch Client is running on this System!Please Close it,then run Server", RunSplash(Nothing))
            Assert.Null(frmServer)
        Finally
            client.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub Register_ChecksEachField_AndTheLicenceServiceRefuses()
        ' One Ui answers the boxes of the whole run: the main window's, started here if not yet.
        ServerApp.Start()
        Dim ui As Ui = ServerApp.UI
        Using r As New Registration
            r.Show()
            Dim register = Sub(key As String, name As String, company As String, mail As String)
                               r.txtkey.Text = key
                               r.txtName.Text = name
                               r.txtCompany.Text = company
                               r.txtAddress.Text = mail
                               r.btnRegister.PerformClick()
                           End Sub
            register("", "Ann", "Acme", "ann@acme.com")
            register("K-1", "", "Acme", "ann@acme.com")
            register("K-1", "Ann", "", "ann@acme.com")
            register("K-1", "Ann", "Acme", "")
            register("K-1", "Ann", "Acme", "ann@acme")
            Assert.Equal("Please Enter Serial Key | Please Enter Name | Please Enter Company | Please Enter Address | Please Enter a valid Email-Address ", ui.Said())

            ' What Register sends, answered by the licence service stand-in of this machine.
            Dim service As HttpListener = StartLicenceService()
            Try
                Dim clients As Integer = 0
                Dim hd As String = r.GetHDSerial()
                Assert.Matches("^[0-9A-F]{8}$", hd)
                Assert.Equal(111, r.UpdateRegistration("K-1", r.GetProcessorId(), hd, "Ann", "Acme", "", "ann@acme.com", clients))
            Finally
                If service IsNot Nothing Then service.Stop()
            End Try
            Assert.Null(LicenceKey())
        End Using
    End Sub

    ''' <summary>The licence service stand-in of this machine; Nothing where it was started on its own.</summary>
    Private Shared Function StartLicenceService() As HttpListener
        Try
            Return LicenceService.Program.Start(LicenceService.Program.DefaultPrefix)
        Catch ex As Exception When TypeOf ex Is HttpListenerException OrElse TypeOf ex Is SocketException
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The refused registration restarts the program (Application.Restart): the old process ends,
    ''' and the new one starts from Splash, which says again that the software has expired. The
    ''' program runs in processes of its own (tests/RestartHost), with a home of their own.
    ''' </summary>
    <Fact>
    Public Sub RefusedRegistration_RestartsTheProgram_AndTheOldProcessEnds()
        Dim home As String = Path.Combine(Path.GetTempPath(), "nw-restart-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(home)
        Dim log As String = Path.Combine(home, "starts.log")
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(Here(), "RestartHost.exe") & """ """ & log & """")
        psi.UseShellExecute = False
        psi.EnvironmentVariables("HOME") = home
        psi.EnvironmentVariables("TMPDIR") = home
        Dim service As HttpListener = StartLicenceService()
        Try
            Using first As Process = Process.Start(psi)
                Assert.True(first.WaitForExit(60000), "the old process is still running")
                Assert.True(Ui.WaitFor(Function() File.Exists(log) AndAlso File.ReadAllLines(log).Length >= 2, 60), "the new process did not end")
                Dim lines() As String = File.ReadAllLines(log)
                Assert.Equal(first.Id & ": This Software is Expired!Please Register | Registeration not Successfull!Invalid Serial Key Or Email Address,Application Will Restart", lines(0))
                Assert.Matches("^[0-9]+: This Software is Expired!Please Register$", lines(1))
                Assert.Equal(2, lines.Length)
            End Using
        Finally
            If service IsNot Nothing Then service.Stop()
            Process.Start("pkill", "-f " & home).WaitForExit()
        End Try
    End Sub
End Class

