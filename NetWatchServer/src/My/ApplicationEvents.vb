Namespace My

    ''' <summary>
    ''' Application.Restart (Registration, Settings) under Mono: the program ends and starts again, as
    ''' on Windows. Mono's Application.Exit posts one quit message, which a modal form's loop takes, so
    ''' the main loop would run on with no form; and the new process starts before this one has ended,
    ''' so its single-instance start would hand over to this one and exit.
    ''' </summary>
    Partial Friend Class MyApplication

        ''' <summary>The server process that started this one, passed on in the environment.</summary>
        Private Const StartedBy As String = "NETWATCH_SERVER_PID"

        ''' <summary>Before the single-instance start: a restarted program waits for the old one to end.</summary>
        Shared Sub New()
            Dim previous As String = Environment.GetEnvironmentVariable(StartedBy)
            If previous = "" Then Return
            Try
                ' Mono's WaitForExit doesn't wait for a process that this one did not start.
                Dim old As Process = Process.GetProcessById(CInt(previous))
                While Not old.HasExited
                    Threading.Thread.Sleep(50)
                End While
            Catch ex As ArgumentException
                ' It has ended already.
            End Try
        End Sub

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Environment.SetEnvironmentVariable(StartedBy, Process.GetCurrentProcess().Id.ToString())
            AddHandler System.Windows.Forms.Application.Idle, AddressOf EndWithNoForm
        End Sub

        ''' <summary>
        ''' Once every form has been closed, the program's main loop ends too. Mono posts the quit
        ''' message to the main form's window, gone by then, unless there is no main form.
        ''' </summary>
        Private Sub EndWithNoForm(ByVal sender As Object, ByVal e As EventArgs)
            If System.Windows.Forms.Application.OpenForms.Count > 0 Then Return
            ApplicationContext.MainForm = Nothing
            System.Windows.Forms.Application.ExitThread()
        End Sub
    End Class
End Namespace
