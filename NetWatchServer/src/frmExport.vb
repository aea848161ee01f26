' The form stores the domain and computer passed to its constructor, lets the user pick a target
' path, and on Export builds that computer's inventory report and writes it to the chosen file.
' Browse only fills the path box. Export uses whatever path the box holds, trimmed.
Imports CrystalDecisions.Shared

''' <summary>
''' InvenTory's Export: the Test report of one computer's inventory written to a file the user
''' chooses, as comma-separated values or tab-separated text by the file's extension.
''' </summary>
Public Class frmExport
    Dim DomainName As String
    Dim ComputerName As String

    ''' <summary>
    ''' Both values are only stored here. Later they set the title and choose whose inventory the
    ''' report holds.
    ''' </summary>
    Public Sub New(ByVal domain As String, ByVal computer As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        DomainName = domain
        ComputerName = computer
    End Sub

    Private Sub frmExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Export Inventory of : " & ComputerName
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        ' Suggests a .csv name, so accepting the default gives comma-separated output on Export.
        SaveFileDialog1.FileName = ComputerName & " Inventory.csv"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            txtFile.Text = SaveFileDialog1.FileName
        End If
    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        If txtFile.Text.Trim = "" Then
            MessageBox.Show("Please Choose a File", "Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim format As ExportFormatType = ExportFormatType.CharacterSeparatedValues
        ' The check ignores case and surrounding spaces: "Inv.CSV " gives comma-separated values,
        ' while "Inv.txt" or a name with no extension gives tab-separated text.
        If Not txtFile.Text.Trim.ToLower.EndsWith(".csv") Then
            format = ExportFormatType.TabSeperatedText
        End If
        Try
            Dim rpt As Test = FrmSHowReport.InventoryReport(DomainName, ComputerName)
            rpt.ExportToDisk(format, txtFile.Text.Trim)
            rpt.Close()
            MessageBox.Show("Report Exported", "Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
