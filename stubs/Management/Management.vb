' Stand-in for System.Management (WMI), which Mono does not implement; compiled into the server.
' A scope naming this machine ("root\cimv2", "\\.\root\cimv2", or "\\NAME\root\cimv2" where NAME
' resolves to one of its network interfaces' addresses) is answered from this machine; one naming
' another computer is answered by that computer's WMI service stand-in (WmiService.vb, on the port
' NETWATCH_WMI_PORT, default 63135), and fails as an unreachable computer does on Windows
' (COMException 0x800706BA, "The RPC server is unavailable") when no service answers. Queries: SELECT ... FROM class [WHERE prop = value [AND ...]] (every property is
' returned); object paths: Class.Key="value". Property names are case-insensitive, as in WMI.
' Classes and properties answered:
'   Win32_ComputerSystem  Name, Domain, Manufacturer, Model, SystemType, NumberOfProcessors,
'                         TotalPhysicalMemory, UserName
'   Win32_OperatingSystem Caption, Version, BuildNumber, OSArchitecture, CSName, RegisteredUser,
'                         WindowsDirectory, SystemDirectory, TotalVisibleMemorySize,
'                         FreePhysicalMemory, LastBootUpTime
'   Win32_Processor       DeviceID, Name, Manufacturer, Description, ProcessorId, MaxClockSpeed,
'                         CurrentClockSpeed, NumberOfCores, NumberOfLogicalProcessors, L2CacheSize
'   Win32_LogicalDisk     DeviceID ("C:" is the root file system), VolumeSerialNumber, VolumeName,
'                         FileSystem, Size, FreeSpace, DriveType, Description
'   Win32_Product         Name, Description, Vendor, Version, InstallLocation, InstallDate
'                         (the installed Debian packages)
'   Win32_Process         Name, Caption, ProcessId, ExecutablePath, CommandLine, WorkingSetSize,
'                         UserModeTime, KernelModeTime
Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Text.RegularExpressions

Namespace Global.System.Management

    Public Class ManagementException
        Inherits SystemException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class ManagementScope
        ''' <summary>
        ''' Path is a plain string here, whereas System.Management's ManagementScope.Path is a
        ''' ManagementPath object; callers that set or read it as a ManagementPath will not compile
        ''' against this stub.
        ''' </summary>
        Public Property Path As String
        ''' <summary>
        ''' IsConnected can be set by callers in this stub, while in System.Management it is
        ''' read-only and becomes True only through Connect.
        ''' </summary>
        Public Property IsConnected As Boolean

        Public Sub New()
            Me.New("root\cimv2")
        End Sub

        Public Sub New(ByVal path As String)
            Me.Path = path
        End Sub

        ''' <summary>The computer the scope names, "." for this one.</summary>
        Friend ReadOnly Property Server As String
            Get
                If Path IsNot Nothing AndAlso (Path.StartsWith("\\") OrElse Path.StartsWith("//")) Then
                    Dim rest As String = Path.Substring(2)
                    Dim i As Integer = rest.IndexOfAny(New Char() {"\"c, "/"c})
                    Return If(i < 0, rest, rest.Substring(0, i))
                End If
                Return "."
            End Get
        End Property

        Public Sub Connect()
            If Not ThisMachine.Names(Server) Then Service.Ask(Server, Nothing)
            IsConnected = True
        End Sub

        ''' <summary>A class's instances, from this machine or from the named computer's service.</summary>
        Friend Function Instances(ByVal className As String) As List(Of Dictionary(Of String, Object))
            If Not IsConnected Then Connect()
            If ThisMachine.Names(Server) Then Return ThisMachine.Instances(className)
            Return Service.Ask(Server, className)
        End Function
    End Class

    Public Class ObjectQuery
        Public Property QueryString As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal query As String)
            QueryString = query
        End Sub
    End Class

    Public Class SelectQuery
        Inherits ObjectQuery

        ''' <summary>A whole WQL query, or only a class name as WMI allows.</summary>
        Public Sub New(ByVal queryOrClassName As String)
            MyBase.New(If(queryOrClassName.TrimStart().StartsWith("select", StringComparison.OrdinalIgnoreCase), queryOrClassName, "SELECT * FROM " & queryOrClassName))
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Implements IDisposable

        Public Property Scope As ManagementScope
        Public Property Query As ObjectQuery

        Public Sub New(ByVal queryString As String)
            Me.New(New ManagementScope(), New ObjectQuery(queryString))
        End Sub

        Public Sub New(ByVal scope As ManagementScope, ByVal query As ObjectQuery)
            Me.Scope = scope
            Me.Query = query
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            ' Only SELECT ... FROM one class with an optional WHERE is understood here; other WQL
            ' forms such as ASSOCIATORS OF, REFERENCES OF or event queries, which WMI accepts,
            ' throw "Invalid query" in this stub.
            Dim m As Match = Regex.Match(Query.QueryString, "^\s*select\s+.+?\s+from\s+(\w+)(?:\s+where\s+(.+?))?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If Not m.Success Then Throw New ManagementException("Invalid query")
            Dim found As New List(Of ManagementObject)
            For Each props As Dictionary(Of String, Object) In Scope.Instances(m.Groups(1).Value)
                If Matches(props, m.Groups(2).Value) Then found.Add(New ManagementObject(props))
            Next
            Return New ManagementObjectCollection(found)
        End Function

        ' Each condition is prop = value; they are joined by AND.
        Private Shared Function Matches(ByVal props As Dictionary(Of String, Object), ByVal where As String) As Boolean
            If where = "" Then Return True
            ' Conditions using OR, LIKE, <, >, <> or IS NULL, all valid in WQL, fail this split or
            ' the pattern below and throw "Invalid query" here. Every match is a case-insensitive
            ' text comparison of the value's ToString form, so numbers match only when written
            ' exactly as they print, e.g. DriveType = 3.
            For Each cond As String In Regex.Split(where, "\s+and\s+", RegexOptions.IgnoreCase)
                Dim c As Match = Regex.Match(cond.Trim(), "^(\w+)\s*=\s*(?:'([^']*)'|""([^""]*)""|(\S+))$")
                If Not c.Success Then Throw New ManagementException("Invalid query")
                Dim wanted As String = c.Groups(2).Value & c.Groups(3).Value & c.Groups(4).Value
                Dim v As Object = Nothing
                If Not props.TryGetValue(c.Groups(1).Value, v) OrElse v Is Nothing Then Return False
                If Not String.Equals(v.ToString(), wanted, StringComparison.OrdinalIgnoreCase) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Dispose does nothing in this stub; the System.Management searcher releases its
        ''' underlying WMI objects here.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Inherits ObjectModel.ReadOnlyCollection(Of ManagementObject)
        Implements IDisposable

        Friend Sub New(ByVal items As IList(Of ManagementObject))
            MyBase.New(items)
        End Sub

        ''' <summary>
        ''' As with the searcher, disposing this collection frees nothing, unlike System.Management,
        ''' where it releases the enumerated WMI objects.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class PropertyData
        Public ReadOnly Property Name As String
        Public ReadOnly Property Value As Object

        Friend Sub New(ByVal name As String, ByVal value As Object)
            Me.Name = name
            Me.Value = value
        End Sub
    End Class

    Public Class PropertyDataCollection
        Inherits ObjectModel.ReadOnlyCollection(Of PropertyData)

        Friend Sub New(ByVal props As Dictionary(Of String, Object))
            MyBase.New(props.Select(Function(p) New PropertyData(p.Key, p.Value)).ToList())
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal propertyName As String) As PropertyData
            Get
                For Each p As PropertyData In Me
                    If String.Equals(p.Name, propertyName, StringComparison.OrdinalIgnoreCase) Then Return p
                Next
                Throw New ManagementException("Not found")
            End Get
        End Property
    End Class

    Public Class ManagementBaseObject
        Implements IDisposable

        Protected props As Dictionary(Of String, Object)

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return GetPropertyValue(propertyName)
            End Get
        End Property

        Public Function GetPropertyValue(ByVal propertyName As String) As Object
            Dim v As Object = Nothing
            If Not Values.TryGetValue(propertyName, v) Then Throw New ManagementException("Not found")
            Return v
        End Function

        Public ReadOnly Property Properties As PropertyDataCollection
            Get
                Return New PropertyDataCollection(Values)
            End Get
        End Property

        Protected Overridable ReadOnly Property Values As Dictionary(Of String, Object)
            Get
                Return props
            End Get
        End Property

        ''' <summary>
        ''' Empty here; the System.Management object releases its WMI object on Dispose.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObject
        Inherits ManagementBaseObject

        Private ReadOnly path As String

        Friend Sub New(ByVal values As Dictionary(Of String, Object))
            props = values
        End Sub

        ''' <summary>An object path such as Win32_LogicalDisk.DeviceID="C:", read when first used.</summary>
        Public Sub New(ByVal path As String)
            Me.path = path
        End Sub

        Protected Overrides ReadOnly Property Values As Dictionary(Of String, Object)
            Get
                If props Is Nothing Then props = Find()
                Return props
            End Get
        End Property

        Private Function Find() As Dictionary(Of String, Object)
            Dim scope As New ManagementScope()
            Dim rest As String = path
            If rest.StartsWith("\\") Then
                scope.Path = rest.Substring(0, rest.IndexOf(":"c))
                rest = rest.Substring(rest.IndexOf(":"c) + 1)
            End If
            Dim m As Match = Regex.Match(rest, "^(\w+)\.(\w+)\s*=\s*[""']?(.*?)[""']?$")
            If Not m.Success Then Throw New ManagementException("Invalid object path")
            For Each p As Dictionary(Of String, Object) In scope.Instances(m.Groups(1).Value)
                Dim v As Object = Nothing
                If p.TryGetValue(m.Groups(2).Value, v) AndAlso String.Equals(CStr(v), m.Groups(3).Value, StringComparison.OrdinalIgnoreCase) Then Return p
            Next
            Throw New ManagementException("Not found")
        End Function
    End Class

    ''' <summary>Computes the WMI classes' instances from this machine.</summary>
    Friend Module ThisMachine

        ''' <summary>True when the name is this machine's: ".", or a name resolving to one of its interfaces' addresses.</summary>
        Function Names(ByVal server As String) As Boolean
            If server = "" OrElse server = "." Then Return True
            Dim addresses() As IPAddress
            Try
                addresses = Dns.GetHostAddresses(server)
            Catch ex As Exception
                Return False
            End Try
            Dim mine As New List(Of IPAddress)
            For Each n As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                For Each u As UnicastIPAddressInformation In n.GetIPProperties().UnicastAddresses
                    mine.Add(u.Address)
                Next
            Next
            Return addresses.Any(Function(a) mine.Contains(a))
        End Function

        Function Instances(ByVal className As String) As List(Of Dictionary(Of String, Object))
            Select Case className.ToLowerInvariant()
                Case "win32_computersystem" : Return New List(Of Dictionary(Of String, Object)) From {ComputerSystem()}
                Case "win32_operatingsystem" : Return New List(Of Dictionary(Of String, Object)) From {OperatingSystem()}
                Case "win32_processor" : Return Processors()
                Case "win32_logicaldisk" : Return New List(Of Dictionary(Of String, Object)) From {RootDisk()}
                Case "win32_product" : Return Products()
                Case "win32_process" : Return Processes()
            End Select
            ' Only the six classes named at the top of the file are answered; any other class,
            ' including ones Windows WMI does provide such as Win32_Service or
            ' Win32_NetworkAdapter, throws "Invalid class" in this stub.
            Throw New ManagementException("Invalid class")
        End Function

        Function NewProps() As Dictionary(Of String, Object)
            Return New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        End Function

        ' A "key : value" or "KEY=value" file read into a dictionary (first occurrence wins).
        Private Function ReadPairs(ByVal file As String, ByVal separator As Char) As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            If Not IO.File.Exists(file) Then Return d
            For Each line As String In IO.File.ReadAllLines(file)
                Dim i As Integer = line.IndexOf(separator)
                If i > 0 AndAlso Not d.ContainsKey(line.Substring(0, i).Trim()) Then d(line.Substring(0, i).Trim()) = line.Substring(i + 1).Trim().Trim(""""c)
            Next
            Return d
        End Function

        Private Function MemInfoKB(ByVal name As String) As ULong
            Dim v As String = Nothing
            If Not ReadPairs("/proc/meminfo", ":"c).TryGetValue(name, v) Then Return 0
            Return CULng(v.Split(" "c)(0))
        End Function

        Function DomainName() As String
            Dim d As String = IPGlobalProperties.GetIPGlobalProperties().DomainName
            Return If(String.IsNullOrEmpty(d) OrElse d = "(none)", "WORKGROUP", d)
        End Function

        Private Function ComputerSystem() As Dictionary(Of String, Object)
            Dim p As Dictionary(Of String, Object) = NewProps()
            Dim dmi As String = "/sys/class/dmi/id/"
            p("Name") = Environment.MachineName
            p("Domain") = DomainName()
            p("Manufacturer") = If(IO.File.Exists(dmi & "sys_vendor"), IO.File.ReadAllText(dmi & "sys_vendor").Trim(), "")
            p("Model") = If(IO.File.Exists(dmi & "product_name"), IO.File.ReadAllText(dmi & "product_name").Trim(), "")
            p("SystemType") = If(Environment.Is64BitOperatingSystem, "x64-based PC", "X86-based PC")
            p("NumberOfProcessors") = CUInt(Processors().Count)
            p("TotalPhysicalMemory") = MemInfoKB("MemTotal") * 1024UL
            p("UserName") = DomainName() & "\" & Environment.UserName
            Return p
        End Function

        Private Function OperatingSystem() As Dictionary(Of String, Object)
            Dim p As Dictionary(Of String, Object) = NewProps()
            Dim osRelease As Dictionary(Of String, String) = ReadPairs("/etc/os-release", "="c)
            Dim caption As String = Nothing
            p("Caption") = If(osRelease.TryGetValue("PRETTY_NAME", caption), caption, Environment.OSVersion.VersionString)
            p("Version") = Environment.OSVersion.Version.ToString()
            p("BuildNumber") = Environment.OSVersion.Version.Build.ToString()
            p("OSArchitecture") = If(Environment.Is64BitOperatingSystem, "64-bit", "32-bit")
            p("CSName") = Environment.MachineName
            p("RegisteredUser") = Environment.UserName
            p("WindowsDirectory") = Environment.GetFolderPath(Environment.SpecialFolder.Windows)
            p("SystemDirectory") = Environment.SystemDirectory
            p("TotalVisibleMemorySize") = MemInfoKB("MemTotal")
            p("FreePhysicalMemory") = MemInfoKB("MemAvailable")
            Dim uptime As Double = 0
            If IO.File.Exists("/proc/uptime") Then uptime = Double.Parse(IO.File.ReadAllText("/proc/uptime").Split(" "c)(0), Globalization.CultureInfo.InvariantCulture)
            Dim boot As DateTime = DateTime.Now.AddSeconds(-uptime)
            Dim offset As Integer = CInt(TimeZone.CurrentTimeZone.GetUtcOffset(boot).TotalMinutes)
            ' WMI's DMTF date form, yyyymmddHHMMSS.mmmmmm+UUU.
            p("LastBootUpTime") = boot.ToString("yyyyMMddHHmmss.ffffff") & If(offset < 0, "-", "+") & Math.Abs(offset).ToString("000")
            Return p
        End Function

        Private Function Processors() As List(Of Dictionary(Of String, Object))
            Dim list As New List(Of Dictionary(Of String, Object))
            Dim seen As New HashSet(Of String)
            If Not IO.File.Exists("/proc/cpuinfo") Then Return list
            For Each block As String In IO.File.ReadAllText("/proc/cpuinfo").Split(New String() {vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim c As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                For Each line As String In block.Split(ChrW(10))
                    Dim i As Integer = line.IndexOf(":"c)
                    If i > 0 Then c(line.Substring(0, i).Trim()) = line.Substring(i + 1).Trim()
                Next
                Dim physical As String = If(c.ContainsKey("physical id"), c("physical id"), "0")
                If Not c.ContainsKey("vendor_id") OrElse Not seen.Add(physical) Then Continue For
                Dim family As Integer = CInt(Val(FieldOrEmpty(c, "cpu family")))
                Dim model As Integer = CInt(Val(FieldOrEmpty(c, "model")))
                Dim stepping As Integer = CInt(Val(FieldOrEmpty(c, "stepping")))
                Dim p As Dictionary(Of String, Object) = NewProps()
                p("DeviceID") = "CPU" & list.Count
                p("Name") = FieldOrEmpty(c, "model name")
                p("Manufacturer") = c("vendor_id")
                p("Description") = If(Environment.Is64BitOperatingSystem, If(c("vendor_id") = "GenuineIntel", "Intel64", "AMD64"), "x86") & " Family " & family & " Model " & model & " Stepping " & stepping
                p("ProcessorId") = ProcessorId(family, model, stepping, FieldOrEmpty(c, "flags"))
                p("MaxClockSpeed") = CUInt(Math.Round(Val(FieldOrEmpty(c, "cpu MHz"))))
                p("CurrentClockSpeed") = p("MaxClockSpeed")
                p("NumberOfCores") = CUInt(Math.Max(1, Val(FieldOrEmpty(c, "cpu cores"))))
                p("NumberOfLogicalProcessors") = CUInt(Math.Max(1, Val(FieldOrEmpty(c, "siblings"))))
                p("L2CacheSize") = CUInt(Val(FieldOrEmpty(c, "cache size")))
                list.Add(p)
            Next
            Return list
        End Function

        Private Function FieldOrEmpty(ByVal d As Dictionary(Of String, String), ByVal key As String) As String
            Dim v As String = Nothing
            Return If(d.TryGetValue(key, v), v, "")
        End Function

        ' WMI's ProcessorId: CPUID leaf 1's EDX feature bits, then its EAX signature, as hexadecimal.
        Private Function ProcessorId(ByVal family As Integer, ByVal model As Integer, ByVal stepping As Integer, ByVal flags As String) As String
            Dim names() As String = {"fpu", "vme", "de", "pse", "tsc", "msr", "pae", "mce", "cx8", "apic", "", "sep", "mtrr", "pge", "mca", "cmov", "pat", "pse36", "pn", "clflush", "", "dts", "acpi", "mmx", "fxsr", "sse", "sse2", "ss", "ht", "tm", "ia64", "pbe"}
            Dim have As New HashSet(Of String)(flags.Split(" "c))
            Dim edx As UInteger = 0
            For bit As Integer = 0 To 31
                If names(bit) <> "" AndAlso have.Contains(names(bit)) Then edx = edx Or (1UI << bit)
            Next
            Dim baseFamily As Integer = Math.Min(family, 15)
            Dim eax As UInteger = CUInt((stepping And 15) Or ((model And 15) << 4) Or (baseFamily << 8) Or ((model >> 4) << 16) Or ((family - baseFamily) << 20))
            Return edx.ToString("X8") & eax.ToString("X8")
        End Function

        Private Function RootDisk() As Dictionary(Of String, Object)
            Dim p As Dictionary(Of String, Object) = NewProps()
            Dim root As New DriveInfo("/")
            Dim id As String = If(IO.File.Exists("/etc/machine-id"), IO.File.ReadAllText("/etc/machine-id").Trim(), "")
            If id.Length < 8 Then id = Environment.MachineName.GetHashCode().ToString("X8")
            p("DeviceID") = "C:"
            p("Description") = "Local Fixed Disk"
            p("DriveType") = 3UI
            p("VolumeName") = root.VolumeLabel
            p("VolumeSerialNumber") = id.Substring(0, 8).ToUpperInvariant()
            p("FileSystem") = root.DriveFormat
            p("Size") = CULng(root.TotalSize)
            p("FreeSpace") = CULng(root.AvailableFreeSpace)
            Return p
        End Function

        ' The installed Debian packages; a package's install folder is where its .exe programs are,
        ' else where its other programs (in a bin folder) are.
        Private Function Products() As List(Of Dictionary(Of String, Object))
            Dim list As New List(Of Dictionary(Of String, Object))
            If Not IO.File.Exists("/var/lib/dpkg/status") Then Return list
            For Each stanza As String In IO.File.ReadAllText("/var/lib/dpkg/status").Split(New String() {vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim f As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                For Each line As String In stanza.Split(ChrW(10))
                    Dim i As Integer = line.IndexOf(":"c)
                    If i > 0 AndAlso Not line.StartsWith(" ") Then f(line.Substring(0, i)) = line.Substring(i + 1).Trim()
                Next
                If Not FieldOrEmpty(f, "Status").EndsWith("installed") OrElse FieldOrEmpty(f, "Status").EndsWith("not-installed") Then Continue For
                Dim name As String = FieldOrEmpty(f, "Package")
                Dim listFile As String = "/var/lib/dpkg/info/" & name & ".list"
                If Not IO.File.Exists(listFile) Then listFile = "/var/lib/dpkg/info/" & name & ":" & FieldOrEmpty(f, "Architecture") & ".list"
                Dim folder As String = ""
                Dim installed As String = ""
                If IO.File.Exists(listFile) Then
                    Dim files() As String = IO.File.ReadAllLines(listFile)
                    Dim program As String = files.FirstOrDefault(Function(x) x.EndsWith(".exe") AndAlso IO.File.Exists(x))
                    If program Is Nothing Then program = files.FirstOrDefault(Function(x) IO.Path.GetFileName(IO.Path.GetDirectoryName(x)) = "bin" AndAlso IO.File.Exists(x))
                    If program IsNot Nothing Then folder = IO.Path.GetDirectoryName(program)
                    installed = IO.File.GetLastWriteTime(listFile).ToString("yyyyMMdd")
                End If
                Dim p As Dictionary(Of String, Object) = NewProps()
                p("Name") = name
                p("Description") = FieldOrEmpty(f, "Description")
                p("Vendor") = Regex.Replace(FieldOrEmpty(f, "Maintainer"), "\s*<[^>]*>", "")
                p("Version") = FieldOrEmpty(f, "Version")
                p("InstallLocation") = folder
                p("InstallDate") = installed
                list.Add(p)
            Next
            Return list
        End Function

        Private Function Processes() As List(Of Dictionary(Of String, Object))
            Dim list As New List(Of Dictionary(Of String, Object))
            For Each pr As Process In Process.GetProcesses()
                Try
                    Dim p As Dictionary(Of String, Object) = NewProps()
                    p("Name") = pr.ProcessName
                    p("Caption") = pr.ProcessName
                    p("ProcessId") = CUInt(pr.Id)
                    Dim exe As String = ""
                    Dim cmd As String = ""
                    Try
                        exe = pr.MainModule.FileName
                        cmd = IO.File.ReadAllText("/proc/" & pr.Id & "/cmdline").Replace(ChrW(0), " ").Trim()
                    Catch ex As Exception
                    End Try
                    p("ExecutablePath") = exe
                    p("CommandLine") = cmd
                    p("WorkingSetSize") = CULng(pr.WorkingSet64)
                    ' WMI counts processor time in 100 ns units, as TimeSpan ticks are.
                    p("UserModeTime") = CULng(pr.UserProcessorTime.Ticks)
                    p("KernelModeTime") = CULng(pr.PrivilegedProcessorTime.Ticks)
                    list.Add(p)
                Catch ex As Exception
                    ' The process ended while it was read.
                End Try
            Next
            Return list
        End Function
    End Module

    ''' <summary>
    ''' Another computer's WMI service (WmiService.vb there): a connection for each request, which
    ''' is a class name; the answer is True and the class's instances (each property's name, type
    ''' code and invariant text), or False and the error's message.
    ''' </summary>
    Friend Module Service

        Function Port() As Integer
            Return CInt(If(Environment.GetEnvironmentVariable("NETWATCH_WMI_PORT"), "63135"))
        End Function

        ''' <summary>The class's instances from the computer's service; with no class, only reaches it.</summary>
        Function Ask(ByVal server As String, ByVal className As String) As List(Of Dictionary(Of String, Object))
            Dim c As New Net.Sockets.TcpClient()
            Try
                c.Connect(server, Port())
            Catch ex As Exception
                c.Close()
                Throw New Runtime.InteropServices.COMException("The RPC server is unavailable. (Exception from HRESULT: 0x800706BA)", &H800706BA)
            End Try
            Using c
                If className Is Nothing Then Return Nothing
                Dim stream As New BufferedStream(c.GetStream())
                Dim w As New BinaryWriter(stream)
                w.Write(className)
                w.Flush()
                Dim r As New BinaryReader(stream)
                If Not r.ReadBoolean() Then Throw New ManagementException(r.ReadString())
                Dim list As New List(Of Dictionary(Of String, Object))
                For i As Integer = 1 To r.ReadInt32()
                    Dim p As Dictionary(Of String, Object) = ThisMachine.NewProps()
                    For j As Integer = 1 To r.ReadInt32()
                        Dim name As String = r.ReadString()
                        Dim code As TypeCode = CType(r.ReadInt32(), TypeCode)
                        p(name) = Convert.ChangeType(r.ReadString(), code, Globalization.CultureInfo.InvariantCulture)
                    Next
                    list.Add(p)
                Next
                Return list
            End Using
        End Function

        ''' <summary>Answers one request read from the stream with this machine's instances.</summary>
        Sub Answer(ByVal connection As Stream)
            Dim w As New BinaryWriter(New BufferedStream(connection))
            Dim list As List(Of Dictionary(Of String, Object))
            Try
                list = ThisMachine.Instances(New BinaryReader(connection).ReadString())
            Catch ex As ManagementException
                w.Write(False)
                w.Write(ex.Message)
                w.Flush()
                Return
            End Try
            w.Write(True)
            w.Write(list.Count)
            For Each p As Dictionary(Of String, Object) In list
                w.Write(p.Count)
                For Each kv As KeyValuePair(Of String, Object) In p
                    w.Write(kv.Key)
                    w.Write(CInt(Type.GetTypeCode(kv.Value.GetType())))
                    w.Write(Convert.ToString(kv.Value, Globalization.CultureInfo.InvariantCulture))
                Next
            Next
            w.Flush()
        End Sub
    End Module
End Namespace
