' Stand-in for CrystalDecisions.CrystalReports.Engine (the report engine). It renders nothing: a
' report holds the data it is given, a viewer shows that data as a table, and an export writes the
' rows to a text file.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports CrystalDecisions.Shared

Namespace CrystalReports.Engine

    ''' <summary>
    ''' A report: its data (the tables given to SetDataSource) and its sections.
    ''' </summary>
    Public Class ReportDocument
        Inherits Component

        Private m_data As New DataSet
        Private ReadOnly m_definition As New ReportDefinition

        ''' <summary>The name of the report's layout resource, set by a generated report class.</summary>
        Public Overridable Property ResourceName As String

        Public ReadOnly Property ReportDefinition As ReportDefinition
            Get
                Return m_definition
            End Get
        End Property

        ''' <summary>The data the report holds (empty until SetDataSource).</summary>
        Public ReadOnly Property DataSet As DataSet
            Get
                Return m_data
            End Get
        End Property

        Public Sub SetDataSource(ByVal data As DataSet)
            m_data = data
        End Sub

        Public Sub SetDataSource(ByVal table As DataTable)
            Dim ds As New DataSet
            ds.Tables.Add(table.Copy())
            m_data = ds
        End Sub

        ''' <summary>
        ''' Writes every table's rows, a header line of column names first, to fileName in the
        ''' given text format.
        ''' </summary>
        Public Sub ExportToDisk(ByVal formatType As ExportFormatType, ByVal fileName As String)
            Dim sep As String
            Select Case formatType
                Case ExportFormatType.CharacterSeparatedValues : sep = ","
                Case ExportFormatType.TabSeperatedText, ExportFormatType.Text : sep = vbTab
                Case Else
                    Throw New NotSupportedException("This report stand-in writes text formats only, not " & formatType.ToString)
            End Select
            Dim sb As New StringBuilder
            For Each t As DataTable In m_data.Tables
                Dim names As New List(Of String)
                For Each c As DataColumn In t.Columns
                    names.Add(Field(c.ColumnName, sep))
                Next
                sb.AppendLine(String.Join(sep, names))
                For Each r As DataRow In t.Rows
                    Dim cells As New List(Of String)
                    For Each v As Object In r.ItemArray
                        cells.Add(Field(Convert.ToString(v), sep))
                    Next
                    sb.AppendLine(String.Join(sep, cells))
                Next
            Next
            File.WriteAllText(fileName, sb.ToString)
        End Sub

        Public Sub Export(ByVal options As ExportOptions)
            ExportToDisk(options.ExportFormatType, options.DiskFileName)
        End Sub

        ''' <summary>Quotes a comma-separated field holding a separator, quote or line break.</summary>
        Private Shared Function Field(ByVal s As String, ByVal sep As String) As String
            If sep = "," AndAlso (s.Contains(",") OrElse s.Contains("""") OrElse s.Contains(vbLf)) Then
                Return """" & s.Replace("""", """""") & """"
            End If
            Return s.Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ")
        End Function

        Public Sub Close()
            m_data = New DataSet
        End Sub
    End Class

    ''' <summary>Base of the report classes generated for a report layout.</summary>
    Public Class ReportClass
        Inherits ReportDocument
    End Class

    Public Class ReportDefinition
        Private ReadOnly m_sections As New Sections

        Public ReadOnly Property Sections As Sections
            Get
                Return m_sections
            End Get
        End Property
    End Class

    Public Class Sections
        Inherits Collections.ObjectModel.Collection(Of Section)
    End Class

    ''' <summary>A band of the report layout; the stand-in keeps only its name.</summary>
    Public Class Section
        Public Property Name As String
    End Class

End Namespace
