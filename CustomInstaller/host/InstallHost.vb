''' <summary>
''' An installer host, as Mono's installutil does not run Uninstall: loads the library named on the
''' command line and, on each of its classes marked RunInstaller(True), runs Install then Commit
''' (Rollback when Install fails), or Uninstall with /u.
'''     mono InstallHost.exe [/u] Library.dll
''' </summary>
Module InstallHost

    Sub Main(ByVal args As String())
        Dim uninstall As Boolean = args.Contains("/u")
        Dim library As Assembly = Assembly.LoadFrom(args.Last(Function(a) a <> "/u"))
        For Each t As Type In library.GetTypes()
            Dim marks() As Object = t.GetCustomAttributes(GetType(RunInstallerAttribute), False)
            If marks.Length = 0 OrElse Not CType(marks(0), RunInstallerAttribute).RunInstaller Then Continue For
            Dim installer As Installer = CType(Activator.CreateInstance(t), Installer)
            installer.Context = New InstallContext(Nothing, args)
            Dim state As New Hashtable()
            If uninstall Then
                installer.Uninstall(state)
            Else
                Try
                    installer.Install(state)
                Catch
                    installer.Rollback(state)
                    Throw
                End Try
                installer.Commit(state)
            End If
        Next
    End Sub
End Module
