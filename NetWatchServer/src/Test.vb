Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

'***************************************************************************
' Implementation of a new report class:  Test
' Add this code to your reports project
' If you move this file, remember to update the namespace
'***************************************************************************
Public Class Test
    Inherits ReportClass
#Region " Constructor "
    Public Sub New()
    End Sub
#End Region

#Region " Report Resource Property "
    Public Overrides Property ResourceName() As String
        Get
            Return "Test.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property
#End Region

#Region " Sections "
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property
#End Region

End Class

'***************************************************************************
' Cached report source class: CachedTest
' Add this code to your reports project.
' If you move this file, remember to update the namespace
'***************************************************************************
<ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedTest
    Inherits Component
    Implements ICachedReport

#Region " ICachedReport Implementation "
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)
            ' do nothing, cached class is always cacheable
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
            ' do nothing
        End Set
    End Property

    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As TimeSpan)
            ' do nothing
        End Set
    End Property

    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As Test = New Test
        rpt.Site = Me.Site
        Return rpt
    End Function

    Public Overridable Function GetCustomizedCacheKey( _
    ByVal request As RequestContext) As String _
                   Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String
        key = Nothing

        ' The logic for the key is as follows:
        ' - GetCustomizedCacheKey gets called by the ReportManager when it is attempting
        ' to retrieve a report request from its internal cache.  
        ' - ReportManager will first ask the ICachedReport instance (ie, *this* instance)
        ' to provide the key for the report in the request parameter.
        ' - If the user does not override this method (ie, if this code does not exist
        ' as in the default template), then the ICachedReport default implementation is 
        ' called (see CachedReportBase.GetCustomizedCacheKey).  
        ' - The default implementation returns a key that is
        ' generated based on the current user's identity, prompting information, and 
        ' export format.  This is usually desired behavior.
        ' - However, some reports rely on other information that should be used to 
        ' distinguish one report from another.  A common example is a session ID that
        ' is passed to a report via the URL.  In these cases, the user should override 
        ' this method such that it utilizes this extra info and generates an
        ' approriate key for this report.

        Return key
    End Function
#End Region

End Class
