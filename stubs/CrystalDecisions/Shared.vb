' Stand-in for CrystalDecisions.Shared (the report engine's shared types): only the export format,
' the export options and the request context that the server's report code names.
Namespace [Shared]

    ''' <summary>
    ''' The formats a report can be written in. This stand-in renders nothing, so it writes only the
    ''' plain-text ones; the others are named so callers compile and are refused on export.
    ''' </summary>
    Public Enum ExportFormatType
        NoFormat = 0
        CrystalReport = 1
        RichText = 2
        WordForWindows = 3
        Excel = 4
        PortableDocFormat = 5
        HTML32 = 6
        HTML40 = 7
        CharacterSeparatedValues = 9
        TabSeperatedText = 10
        Text = 13
    End Enum

    ''' <summary>
    ''' How a report is exported: its format and the file it goes to.
    ''' </summary>
    Public Class ExportOptions
        Public Property ExportFormatType As ExportFormatType = ExportFormatType.CharacterSeparatedValues
        Public Property DiskFileName As String
    End Class

    ''' <summary>
    ''' The request a cached report is asked for; the stand-in carries no more than its user name.
    ''' </summary>
    Public Class RequestContext
        Public Property UserName As String
    End Class

End Namespace
