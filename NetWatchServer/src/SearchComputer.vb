Imports System.Net
Imports System.Data.OleDb

''' <summary>
''' Splash form that rebuilds the AllComp table from the computers found in the local domain.
''' </summary>
Public Class SearchComputer

    ''' <summary>
    ''' Only styles the bar; the search itself is started by Timer1, so the form can appear first.
    ''' </summary>
    Private Sub SearchComputer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ProgressBar1.Style = ProgressBarStyle.Marquee
        ProgressBar1.Step = 10
        ProgressBar1.ForeColor = Color.Aqua
    End Sub
    Private Sub SearchComputers()

        ' The search runs on the UI thread, so DoEvents calls here and in the loop keep the
        ' marquee animating.
        Application.DoEvents()

        DrComputer.Path = "WinNT://" + Connection.m_local_domain_name

        ' Limits the enumerated children to computer objects.
        DrComputer.Children.SchemaFilter.Add("computer")

        ' Empties the table first, so after a run it holds only this run's computers.
        ClearComputerList()

        Dim computer As System.DirectoryServices.DirectoryEntry
        Dim strIP As String
        Dim hostEntry As System.Net.IPHostEntry

        For Each computer In DrComputer.Children
            Application.DoEvents()
            ' Uses the first resolved address; a computer whose name does not resolve is kept with none.
            Try
                hostEntry = System.Net.Dns.GetHostEntry(computer.Name)
                strIP = hostEntry.AddressList(0).ToString
            Catch ex As System.Net.Sockets.SocketException
                strIP = ""
            End Try
            InsertComputer(Connection.m_local_domain_name, computer.Name, strIP)
        Next

        Me.Close()

    End Sub

    Private Sub InsertComputer(ByVal Dname As String, ByVal Cname As String, ByVal ip As String)

        Application.DoEvents()

        Dim Cmd As New OleDbCommand
        Cmd.CommandType = CommandType.Text
        Cmd.Connection = Connection.cn

        ' OLE DB binds the ? markers by position, so the parameters must be added in AllComp's
        ' column order: domain, name, address.
        Cmd.CommandText = "Insert Into AllComp values(?,?,?)"
        Cmd.Parameters.AddWithValue("?", Dname)
        Cmd.Parameters.AddWithValue("?", Cname)
        Cmd.Parameters.AddWithValue("?", ip)

        ' Opens the shared connection only if it is closed, and closes it again after each
        ' statement.
        If Connection.cn.State = ConnectionState.Closed Then
            Connection.cn.Open()
        End If

        Cmd.ExecuteNonQuery()

        If Connection.cn.State = ConnectionState.Open Then
            Connection.cn.Close()
        End If
        Cmd.Dispose()
    End Sub

    Private Sub ClearComputerList()

        Dim Cmd As New OleDbCommand
        Cmd.CommandType = CommandType.Text
        Cmd.Connection = Connection.cn

        Cmd.CommandText = "delete from allComp"

        If Connection.cn.State = ConnectionState.Closed Then
            Connection.cn.Open()
        End If

        Cmd.ExecuteNonQuery()

        If Connection.cn.State = ConnectionState.Open Then
            Connection.cn.Close()
        End If
        Cmd.Dispose()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabled before searching so the DoEvents calls cannot let another Tick start a second
        ' search.
        Timer1.Enabled = False
        SearchComputers()
    End Sub
End Class
