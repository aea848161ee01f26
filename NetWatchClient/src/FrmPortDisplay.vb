''' <summary>
''' On load, appends ": " and each port value to its designer label text, so "Tcp Incoming Port"
''' becomes, for example, "Tcp Incoming Port: 8000".
''' </summary>
Public Class FrmPortDisplay

    Private Sub FrmPortDisplay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label2.Text = Label2.Text & ": " & IncomingPort.ToString()
        Label3.Text = Label3.Text & ": " & OutGoingPort.ToString()
        Label5.Text = Label5.Text & ": " & FilePort.ToString()
        Label4.Text = Label4.Text & ": " & DeskTopPort.ToString()
    End Sub
End Class
