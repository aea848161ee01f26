' Stand-in for CrystalDecisions.Windows.Forms.CrystalReportViewer (the report viewer control). It
' renders nothing: it shows the data of its report as a read-only table.
Imports System.Drawing
Imports CrystalDecisions.CrystalReports.Engine

Namespace Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly m_grid As New DataGridView
        Private m_source As Object

        Public Sub New()
            m_grid.Dock = DockStyle.Fill
            m_grid.ReadOnly = True
            m_grid.AllowUserToAddRows = False
            m_grid.AllowUserToDeleteRows = False
            m_grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            m_grid.BackgroundColor = Color.White
            m_grid.Name = "ReportTable"
            Controls.Add(m_grid)
        End Sub

        ''' <summary>The table the report's data is shown in.</summary>
        Public ReadOnly Property Table As DataGridView
            Get
                Return m_grid
            End Get
        End Property

        ''' <summary>
        ''' The report to show (a ReportDocument); its first table fills the grid.
        ''' </summary>
        Public Property ReportSource As Object
            Get
                Return m_source
            End Get
            Set(ByVal value As Object)
                m_source = value
                RefreshReport()
            End Set
        End Property

        Public Sub RefreshReport()
            Dim doc As ReportDocument = TryCast(m_source, ReportDocument)
            If doc Is Nothing OrElse doc.DataSet.Tables.Count = 0 Then
                m_grid.DataSource = Nothing
            Else
                m_grid.DataSource = doc.DataSet.Tables(0)
            End If
        End Sub
    End Class

End Namespace
