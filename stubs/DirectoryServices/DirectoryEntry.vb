' Stand-in for System.DirectoryServices' WinNT provider, which Mono lacks (it takes LDAP paths
' only). A "WinNT://<domain>" entry lists as its computer children the host names of this
' machine's hosts file (its IPv4 lines, localhost aside), each child's Name being the host name.
Imports System.Collections
Imports System.ComponentModel
Imports System.Collections.Generic

Namespace Global.System.DirectoryServices

    ''' <summary>A directory entry: a domain given by Path, or one of its computers.</summary>
    Public Class DirectoryEntry
        Inherits Component

        Private m_path As String = ""
        Private m_name As String = ""
        Private ReadOnly m_children As DirectoryEntries

        Public Sub New()
            m_children = New DirectoryEntries(Me)
        End Sub

        Public Sub New(ByVal path As String)
            Me.New()
            Me.Path = path
        End Sub

        Friend Sub New(ByVal path As String, ByVal name As String)
            Me.New(path)
            m_name = name
        End Sub

        ''' <summary>The entry's path, "WinNT://domain" or "WinNT://domain/computer".</summary>
        Public Property Path() As String
            Get
                Return m_path
            End Get
            Set(ByVal value As String)
                m_path = If(value, "")
                m_name = Rest().Substring(Rest().LastIndexOf("/") + 1)
            End Set
        End Property

        ''' <summary>The path without "WinNT://" and outer slashes: "domain" or "domain/computer".</summary>
        Private Function Rest() As String
            Dim r As String = m_path
            If r.StartsWith("WinNT://", StringComparison.OrdinalIgnoreCase) Then r = r.Substring(8)
            Return r.Trim("/"c)
        End Function

        ''' <summary>The last part of the path: the domain, or the computer's host name.</summary>
        Public ReadOnly Property Name() As String
            Get
                Return m_name
            End Get
        End Property

        Public ReadOnly Property SchemaClassName() As String
            Get
                Return If(Rest().Contains("/"), "Computer", "Domain")
            End Get
        End Property

        Public ReadOnly Property Children() As DirectoryEntries
            Get
                Return m_children
            End Get
        End Property
    End Class

    ''' <summary>The children of a domain entry: this machine's known hosts, as computers.</summary>
    Public Class DirectoryEntries
        Implements IEnumerable

        Private ReadOnly parent As DirectoryEntry
        Private ReadOnly m_filter As New SchemaNameCollection

        Friend Sub New(ByVal parent As DirectoryEntry)
            Me.parent = parent
        End Sub

        ''' <summary>The schema classes to list; empty lists every class.</summary>
        Public ReadOnly Property SchemaFilter() As SchemaNameCollection
            Get
                Return m_filter
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim list As New ArrayList
            If parent.SchemaClassName = "Domain" AndAlso (m_filter.Count = 0 OrElse m_filter.Contains("computer")) Then
                For Each host As String In HostNames()
                    list.Add(New DirectoryEntry(parent.Path.TrimEnd("/"c) & "/" & host, host))
                Next
            End If
            Return list.GetEnumerator()
        End Function

        ''' <summary>The host names of the hosts file's IPv4 lines, in order, each once.</summary>
        Private Shared Function HostNames() As List(Of String)
            Dim file As String
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                file = "/etc/hosts"
            Else
                file = Environment.SystemDirectory & "\drivers\etc\hosts"
            End If
            Dim names As New List(Of String)
            If Not IO.File.Exists(file) Then Return names
            For Each line As String In IO.File.ReadAllLines(file)
                If line.Contains("#") Then line = line.Substring(0, line.IndexOf("#"))
                Dim parts() As String = line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                Dim ip As Net.IPAddress = Nothing
                If parts.Length < 2 OrElse Not Net.IPAddress.TryParse(parts(0), ip) Then Continue For
                If ip.AddressFamily <> Net.Sockets.AddressFamily.InterNetwork Then Continue For
                For i As Integer = 1 To parts.Length - 1
                    Dim host As String = parts(i)
                    If String.Equals(host, "localhost", StringComparison.OrdinalIgnoreCase) Then Continue For
                    If Not names.Exists(Function(n) String.Equals(n, host, StringComparison.OrdinalIgnoreCase)) Then names.Add(host)
                Next
            Next
            Return names
        End Function
    End Class

    ''' <summary>The schema class names a DirectoryEntries lists, compared without case.</summary>
    Public Class SchemaNameCollection
        Private ReadOnly names As New List(Of String)

        Public Function Add(ByVal value As String) As Integer
            If Not Contains(value) Then names.Add(value)
            Return names.Count - 1
        End Function

        Public Function Contains(ByVal value As String) As Boolean
            Return names.Exists(Function(n) String.Equals(n, value, StringComparison.OrdinalIgnoreCase))
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return names.Count
            End Get
        End Property
    End Class

End Namespace
