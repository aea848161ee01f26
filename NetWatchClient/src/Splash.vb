''' <summary>
''' The client's start form: invisible, it opens the main window on its first timer tick and hides.
''' The client has no licence check, so nothing else runs before the main window.
''' </summary>
Public Class Splash

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Dim main As New cleint
        Me.Hide()
        main.Show()
    End Sub
End Class
