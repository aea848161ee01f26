''' <summary>
''' Read-only window that shows a chat transcript; the History constructor places the given text in
''' the blue-on-white rich text box filling the form.
''' </summary>
Public Class FrmChatHistory

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Sub New(ByVal History As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.OutputBox.Text = History
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub FrmChatHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
