Imports System.Data.OleDb

''' <summary>
''' InvenTory's Print: the Test report of one computer's stored inventory in a report viewer.
''' </summary>
Public Class FrmSHowReport
    Dim DomainName As String
    Dim ComputerName As String

    Public Sub New(ByVal domain As String, ByVal computer As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        DomainName = domain
        ComputerName = computer
    End Sub

    Private Sub FrmSHowReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Inventory Report of : " & ComputerName
        CrystalReportViewer1.ReportSource = InventoryReport(DomainName, ComputerName)
    End Sub

    ''' <summary>
    ''' Makes the Test report holding the Inventory rows of that domain and computer, ordered by
    ''' group; Print shows it and Export writes it.
    ''' </summary>
    Public Shared Function InventoryReport(ByVal domain As String, ByVal computer As String) As Test
        Dim cmd As New OleDbCommand
        cmd.CommandType = CommandType.Text
        cmd.Connection = Connection.cn
        cmd.CommandText = "select * from Inventory where DomainName=? and ComputerName=? order by GroupName"
        cmd.Parameters.AddWithValue("?", If(domain, ""))
        cmd.Parameters.AddWithValue("?", If(computer, ""))
        Dim da As New OleDbDataAdapter
        da.SelectCommand = cmd
        Dim ds As New DataSet
        da.Fill(ds, "Inventory")
        cmd.Dispose()
        Dim rpt As New Test
        rpt.SetDataSource(ds)
        Return rpt
    End Function
End Class
