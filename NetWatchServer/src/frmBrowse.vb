Imports System.DirectoryServices
Imports System.Net.Sockets
Imports System.IO
''' <summary>
''' Finds the computers in the local domain that answer the monitoring agent's handshake, and saves
''' the ticked ones to the AllComp table. The Search button runs SearchComputers on its own thread.
''' That thread lists the domain and starts one SendMessage probe thread per computer, passing the
''' computer name through the thread's Name. A probe that gets the agent's reply calls UpdateList on
''' the UI thread to add a grid row. Add As a New Client then replaces each ticked computer's
''' AllComp row through ClearComputerList and InsertComputer.
''' </summary>
Public Class frmBrowse
    Delegate Sub ShowProgress()
    Delegate Sub DisableProgress()
    Delegate Sub UpdateActiveList(ByVal text As String)
    Private CancelSearch As Boolean = False
    Private trSearch As System.Threading.Thread
#Region "Progress Control"
    Private Sub ShowBar()
        Me.Cursor = Cursors.WaitCursor
        Panel2.Visible = True
        CancelSearch = True    'Stop Receiving Work
        ' Clearing here means every search starts from an empty list.
        dtgClient.Rows.Clear()
    End Sub
    Private Sub HideBar()
        Me.Cursor = Cursors.Default
        Panel2.Visible = False
    End Sub
#End Region
    Private Sub frmBrowse_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Configure Progress bar
        ProgressBar1.Style = ProgressBarStyle.Marquee
        ProgressBar1.Step = 10
        ProgressBar1.ForeColor = Color.Aqua
        Panel2.Visible = False
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
    End Sub
    Private Sub SearchComputers()
        ' This method runs off the UI thread, so the form is changed only through Invoke.
        Me.Invoke(New ShowProgress(AddressOf Me.ShowBar))
        probesStarted = 0
        probesEnded = 0
        DrComputer.Path = "WinNT://" & m_local_domain_name
        ' The WinNT provider lists every kind of domain object, so the filter keeps only computer
        ' entries.
        DrComputer.Children.SchemaFilter.Add("computer")
        Dim dr As DirectoryServices.DirectoryEntry
        Dim trComputer As System.Threading.Thread
        For Each dr In DrComputer.Children
            ' The server's own machine is never probed.
            If dr.Name = m_local_computer_name Then
            Else
                probesStarted += 1
                trComputer = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf SendMessage))
                trComputer.Name = dr.Name
                ' Background threads do not keep the process alive after the form and application
                ' close.
                trComputer.IsBackground = True
                trComputer.Start()
            End If
        Next

        ' Waits until every probe has ended, answered or not.
        Do While probesEnded < probesStarted
            Threading.Thread.Sleep(10)
        Loop
        Me.Invoke(New DisableProgress(AddressOf Me.HideBar))
        MessageBox.Show("Search Completed")
    End Sub
    Private probesStarted, probesEnded As Integer
    Public Sub SendMessage()
        Dim tcpClient As TcpClient = Nothing
        Try
            ' SearchComputers sets the thread name to the computer name before Start, so this is
            ' the host to probe.
            Dim strCName As String = Threading.Thread.CurrentThread.Name
            'Initiate a connection
            tcpClient = New TcpClient()
            ' Only the first resolved address is tried.
            tcpClient.Connect(New System.Net.IPEndPoint(System.Net.Dns.Resolve(strCName).AddressList(0), IncomingPort))
            'Open a NetworkStream for data transion
            Dim networkStream As NetworkStream = tcpClient.GetStream()
            Dim streamSend As New StreamWriter(networkStream)
            ' The agent protocol is one line each way: the server sends this token and expects the
            ' line back to be the OK token.
            streamSend.WriteLine("###CONNECT###")
            streamSend.Flush()
            Dim streamRead As New StreamReader(networkStream)
            If streamRead.ReadLine() = "###OK###" Then
                ' Grid rows may only be added on the UI thread, hence Invoke.
                dtgClient.Invoke(New UpdateActiveList(AddressOf UpdateList), strCName)
                Threading.Interlocked.Increment(probesEnded)
            Else
                Threading.Interlocked.Increment(probesEnded)
            End If
            streamRead.Close()
            streamSend.Close()
            networkStream.Close()

        Catch ex As Exception
            ' A computer that doesn't resolve, answer or reply still counts as probed.
            If tcpClient IsNot Nothing Then tcpClient.Close()
            Threading.Interlocked.Increment(probesEnded)
        End Try
    End Sub
    Private Sub UpdateList(ByVal host As String)
        Try
            ' The values follow the grid's column order: Select, Computer Name, IP Address. The
            ' address is looked up again here rather than passed in.
            Dim st() As String = {False, host, System.Net.Dns.GetHostEntry(host).AddressList(0).ToString}
            dtgClient.Rows.Add(st)
        Catch ex As Exception
        End Try

    End Sub
    Private Sub InsertComputer(ByVal Dname As String, ByVal Cname As String, ByVal ip As String)
        Application.DoEvents()
        ' Deleting the same computer and domain first means re-adding a computer replaces its row
        ' instead of duplicating it.
        ClearComputerList(Cname)    'clear the compter
        Dim cmd As New OleDb.OleDbCommand
        cmd.CommandType = CommandType.Text
        cmd.Connection = cn
        ' OLE DB placeholders are positional, so the three AddWithValue calls must follow
        ' AllComp's column order: domain, computer name, IP.
        cmd.CommandText = "Insert Into AllComp values(?,?,?)"
        cmd.Parameters.AddWithValue("?", If(Dname, String.Empty))
        cmd.Parameters.AddWithValue("?", If(Cname, String.Empty))
        cmd.Parameters.AddWithValue("?", If(ip, String.Empty))
        ' The connection is opened only when closed and is closed again afterwards, so it is idle
        ' between calls.
        If cn.State = ConnectionState.Closed Then cn.Open()
        cmd.ExecuteNonQuery()
        If cn.State = ConnectionState.Open Then cn.Close()
        cmd.Dispose()
    End Sub

    Private Sub ClearComputerList(ByVal CompName As String)
        Dim cmd As New OleDb.OleDbCommand
        cmd.CommandType = CommandType.Text
        cmd.Connection = cn
        cmd.CommandText = "delete from allComp where ComputerName=? and DomainName=?"
        cmd.Parameters.AddWithValue("?", If(CompName, String.Empty))
        cmd.Parameters.AddWithValue("?", If(m_local_domain_name, String.Empty))
        If cn.State = ConnectionState.Closed Then cn.Open()
        cmd.ExecuteNonQuery()
        If cn.State = ConnectionState.Open Then cn.Close()
        cmd.Dispose()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Me.dtgClient.SelectedRows.Count > 0 Then
            ' Every ticked row is inserted, not only the highlighted rows that the check above
            ' counts.
            For i As Integer = 0 To dtgClient.Rows.Count - 1
                If dtgClient.Rows(i).Cells(0).Value = True Then
                    InsertComputer(m_local_domain_name, dtgClient.Rows(i).Cells(1).Value, dtgClient.Rows(i).Cells(2).Value)
                End If
            Next
        End If
        Me.Close()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        trSearch = New Threading.Thread(AddressOf SearchComputers)
        trSearch.Start()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If trSearch Is Nothing Then Exit Sub
        ' Only the search thread is aborted; probe threads already started keep running.
        If trSearch.IsAlive Then trSearch.Abort()
        Call HideBar()
    End Sub

End Class
