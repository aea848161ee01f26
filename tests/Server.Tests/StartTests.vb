''' <summary>
''' Jobs 1 and 2: the start behind the licence check (and its refusal while a client runs on this
''' computer), and Registration's checks and the licence service's refusal. No test writes a licence.
''' </summary>
Public Class StartTests

    Private Shared Function LicenceKey() As RegistryKey
        Return Registry.CurrentUser.OpenSubKey("SOFTWARE\" & New Crypt().Encrypt("SQLicence"))
    End Function

    <Fact>
    Public Sub Start_WithNoLicence_SaysItExpired_OpensRegistration_AndExitEndsTheProgram()
        If Not ServerApp.Alone("StartTests.Start_WithNoLicence_SaysItExpired_OpensRegistration_AndExitEndsTheProgram") Then Return
        Assert.Null(LicenceKey())
        Dim registration As Boolean
        Dim said As String = Nothing
        Dim t As New Thread(Sub()
                                Using ui As New Ui(Function(f As Form)
                                                       If Not TypeOf f Is Registration Then Return False
                                                       registration = True
                                                       f.BeginInvoke(New MethodInvoker(Sub() CType(f, Registration).btnExit.PerformClick()))
                                                       Return True
                                                   End Function)
                                    Application.Run(New Splash)
                                    said = ui.Said()
                                End Using
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ' Exit closes Registration, and the program ends: its message loop returns.
        Assert.True(t.Join(60000))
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
            Dim said As String = Nothing
            Dim t As New Thread(Sub()
                                    Using ui As New Ui()
                                        Application.Run(New Splash)
                                        said = ui.Said()
                                    End Using
                                End Sub)
            t.SetApartmentState(ApartmentState.STA)
            t.Start()
            Assert.True(t.Join(60000))
            Assert.Equal("Netwatch Client is running on this System!Please Close it,then run Server", said)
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
            Dim service As HttpListener = Nothing
            Try
                service = LicenceService.Program.Start(LicenceService.Program.DefaultPrefix)
            Catch ex As Exception When TypeOf ex Is HttpListenerException OrElse TypeOf ex Is SocketException
                ' Already started on its own.
            End Try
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
End Class
