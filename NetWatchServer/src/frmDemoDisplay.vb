''' <summary>
''' Notice shown by Server_Load when Connection.demo is "Y": this copy is the demo, which runs for
''' 45 days and serves up to 5 clients.
''' </summary>
Public Class frmDemoDisplay

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class
