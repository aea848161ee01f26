Imports System.Threading
Imports System.Net
Imports System.Net.Sockets
Imports System.IO
Imports System.DirectoryServices
''' <summary>
''' Lets the user choose a file and deliver it to the monitoring server, finding the server first
''' when the shared ConnectedToServer flag is still false. Discovery runs WhoIsServer on a worker
''' thread: it walks the computer entries under DirectoryEntry1 and asks each one over OutGoingPort
''' whether it is the server, storing the answer in the shared ServerName. btnsend_Click then hands
''' the file to CLIENT on FilePort. SendFileStart instead performs its own handshake over
''' OutGoingPort and, on an "###OK###" reply, starts SendFile on trFile. SendFile streams the file
''' with a length prefix and switches the form's controls back through Invoke.
''' </summary>
Public Class FrmSendFile
    Private trFile As Thread
    Public Delegate Sub ShowProgress()
    Public Delegate Sub FinishProgress()
    Private Sub btnBroswe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBroswe.Click

        OpenFileDialog1.InitialDirectory = "c:\"

        OpenFileDialog1.Filter = "txt files (*.txt)|*.txt|All files (*.*)|*.*"

        ' FilterIndex is 1-based, so 2 selects the second filter pair, "All files (*.*)".
        OpenFileDialog1.FilterIndex = 2

        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then


            txtFileName.Text = OpenFileDialog1.FileName


        End If

    End Sub

    Private Sub btnsend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsend.Click

        If txtFileName.Text = "" Then

            MessageBox.Show("Please Enter a Valid File Name")

            Return

        End If
        ' Empty and nonexistent paths get the same message, and both return before any network
        ' work.
        If IO.File.Exists(txtFileName.Text) = False Then

            MessageBox.Show("Please Enter a Valid File Name")

            Return

        End If
        ' ConnectedToServer is global, and the code only ever sets it to True, so once a
        ' server is found, later sends skip discovery.
        If ConnectedToServer = False Then

            Dim ConnectThread As New Threading.Thread(AddressOf WhoIsServer)

            ConnectThread.Start()
            ' Busy-polls on the UI thread until the worker ends or a name appears. VB compares
            ' Nothing equal to "", so an unset ServerName counts as empty here.
            While ConnectThread.IsAlive
                If ServerName <> "" Then
                    ConnectThread.Abort()
                    Exit While
                End If
            End While
            ' Reached when every machine was probed and none replied "###YES###".
            If ServerName = "" Then

                MessageBox.Show("Server Is not Connected")
                Return

            End If
        End If


        ' SendFiles takes an array, so the single path is wrapped in a one-element array.
        Dim AllFiles(0) As String
        AllFiles(0) = txtFileName.Text

        ' SendMessage receives the first resolved IP address, while SendFiles receives the host
        ' name; both use FilePort.
        CLIENT.SendMessage(Dns.GetHostByName(ServerName).AddressList(0).ToString, FilePort, " is Sending File")
        CLIENT.SendFiles(ServerName, FilePort, AllFiles)



        ' This path never runs DisableProgress, so only the start entry is logged before the form
        ' closes.
        frmcleint.OutputBox.Text = frmcleint.OutputBox.Text & vbNewLine & "File " & txtFileName.Text & " To Server Started"


        Me.Close()


    End Sub

    Public Sub SendFileStart()
        If ConnectedToServer = False Then

            Dim ConnectThread As New Threading.Thread(AddressOf WhoIsServer)

            ConnectThread.Start()
            While ConnectThread.IsAlive
                If ServerName <> "" Then
                    ConnectThread.Abort()
                    Exit While
                End If
            End While
            If ServerName = "" Then

                MessageBox.Show("Server Is not Connected")
                Return

            End If
        End If

        Dim client As TcpClient = Nothing
        Try
            client = New TcpClient(ServerName, OutGoingPort)
            Dim networkStream As NetworkStream = client.GetStream()
            Dim writer As StreamWriter = New StreamWriter(networkStream)
            Dim reader As StreamReader = New StreamReader(networkStream)
            ' Sends the full local path in the handshake line, so C:\a.txt becomes
            ' "###FILE###C:\a.txt###".
            writer.WriteLine("###FILE###" & txtFileName.Text & "###")
            writer.Flush()
            ' Blocks until the server sends a line. Any reply other than "###OK###", including
            ' Nothing when the connection closes, means no transfer starts.
            If reader.ReadLine() = "###OK###" Then
                trFile = New System.Threading.Thread(AddressOf SendFile)
                trFile.Start()

            End If
            ' The handshake connection is closed right after trFile starts, because SendFile opens
            ' its own connection on FilePort. An error closes it and is shown.
            reader.Close()
            writer.Close()
            networkStream.Close()
        Catch e As Exception
            If client IsNot Nothing Then client.Close()
            MsgBox(e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread started by the send paths and stops at the first machine that
    ''' answers "###YES###".
    ''' </summary>
    Public Sub WhoIsServer()
        DirectoryEntry1.Children.SchemaFilter.Add("computer")

        For Each Machine As DirectoryEntry In Me.DirectoryEntry1.Children
            ' Each machine has its own Try, so a computer that can't be resolved or refuses the
            ' connection only skips that machine.
            Dim tcpClient As TcpClient = Nothing
            Try

                tcpClient = New TcpClient()
                tcpClient.Connect(New IPEndPoint(Dns.Resolve(Machine.Name).AddressList(0), OutGoingPort))
                Dim networkStream As NetworkStream = tcpClient.GetStream()
                Dim writer As StreamWriter = New StreamWriter(networkStream)
                writer.WriteLine("###Are You My Server###")
                writer.Flush()

                Dim reader As StreamReader = New StreamReader(networkStream)
                Dim s As String = reader.ReadLine()
                ' ServerName is set before the flag, so the polling loop can stop as soon as the
                ' name is visible.
                If s = "###YES###" Then
                    ServerName = Machine.Name
                    ConnectedToServer = True
                End If
                reader.Close()
                writer.Flush()
                writer.Close()
                networkStream.Close()
                tcpClient.Close()
                If ConnectedToServer = True Then
                    Exit For
                End If
            Catch ex As Exception
                If tcpClient IsNot Nothing Then tcpClient.Close()
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Target of the ShowProgress delegate, so it runs on the UI thread through Invoke.
    ''' </summary>
    Private Sub ShowProgressBar()
        ' The form's designed height ends below the file name; it grows to show the progress.
        Me.ClientSize = New Size(Me.ClientSize.Width, ProgressBar1.Bottom + 8)
        ProgressBar1.Visible = True
        Label1.Visible = True
        btnBroswe.Enabled = False
        btnsend.Enabled = False
    End Sub
    ''' <summary>
    ''' Target of FinishProgress. It logs the completion, resets the controls and closes the form.
    ''' </summary>
    Private Sub DisableProgress()

        frmcleint.OutputBox.Text = frmcleint.OutputBox.Text & vbNewLine & " Sent To Server" & txtFileName.Text
        ProgressBar1.Visible = False
        Label1.Visible = False
        btnBroswe.Enabled = True
        btnsend.Enabled = True
        txtFileName.Text = ""
        Me.Close()
    End Sub
    Public Sub SendFile()

        Try
            ' SendFile normally runs on trFile, so InvokeRequired is true there. The Else branch
            ' repeats ShowProgressBar for direct calls.
            If Me.InvokeRequired Then
                Me.Invoke(New ShowProgress(AddressOf ShowProgressBar))
            Else
                Me.ClientSize = New Size(Me.ClientSize.Width, ProgressBar1.Bottom + 8)
                ProgressBar1.Visible = True
                Label1.Visible = True
                btnBroswe.Enabled = False
                btnsend.Enabled = False

            End If

            Dim sClient As TcpClient
            sClient = New TcpClient(ServerName, FilePort)
            ' The text box belongs to the form's thread.
            Dim filename As String = CStr(Me.Invoke(New Func(Of String)(Function() txtFileName.Text)))
            Using fcStream As NetworkStream = sClient.GetStream
                Using fs As New FileStream(filename, FileMode.Open)
                    Using br As New BinaryReader(fs)
                        Using bw As New BinaryWriter(fcStream)
                            ' fs.Length is a Long, so BinaryWriter writes an 8-byte little-endian
                            ' length and then the bytes. A 1,000-byte file sends 1,008 bytes. A
                            ' file over 2,147,483,647 bytes makes CInt throw an OverflowException,
                            ' which reaches the Catch.
                            bw.Write(fs.Length)
                            bw.Write(br.ReadBytes(CInt(fs.Length)))
                        End Using
                    End Using
                End Using

                fcStream.Flush()
                sClient.Close()
            End Using
            If Me.InvokeRequired Then
                Me.Invoke(New FinishProgress(AddressOf DisableProgress))
            Else
                ProgressBar1.Visible = False
                Label1.Visible = False
                btnBroswe.Enabled = True
                btnsend.Enabled = True

            End If

        Catch ex As Exception
            ' Any failure shows the message, and the controls disabled above are enabled again, so
            ' the user can retry.
            Me.Invoke(New MethodInvoker(Sub()
                                            ProgressBar1.Visible = False
                                            Label1.Visible = False
                                            btnBroswe.Enabled = True
                                            btnsend.Enabled = True
                                        End Sub))
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub FrmSendFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Sending File To : Server"
    End Sub
End Class
