Imports Microsoft.Win32
Imports CustomInstaller

Public Class InstallerTests
    <Fact>
    Public Sub Placeholder()
        Dim i As New MyCustomInstaller()
        Assert.NotNull(i)
    End Sub
End Class
