Imports System.Data.OleDb
Imports System.Management

''' <summary>
''' Splash form behind InvenTory's Refresh: reads through WMI the inventory of the computer named
''' by InventoryCompName and stores it in the Inventory, InstalledSoftware and Process tables,
''' replacing that computer's earlier rows.
''' </summary>
Public Class SearchInventory

    ''' <summary>Rows gathered for each table, stored only once the whole inventory was read.</summary>
    Dim InfoRows As New List(Of String())
    Dim SoftRows As New List(Of String())
    Dim ProcRows As New List(Of String())
    Dim FolderFiles As New Dictionary(Of String, String())

    ''' <summary>
    ''' Only styles the bar; the search itself is started by Timer1, so the form can appear first.
    ''' </summary>
    Private Sub SearchInventory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ProgressBar1.Style = ProgressBarStyle.Marquee
        ProgressBar1.Step = 10
        ProgressBar1.ForeColor = Color.Aqua
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabled before searching so the DoEvents calls cannot let another Tick start a second
        ' search.
        Timer1.Enabled = False
        Try
            SearchInventories()
            SaveInventory()
        Catch ex As Exception
            ' An unreachable computer or a WMI refusal leaves the stored inventory as it was.
            MessageBox.Show("Inventory of " & InventoryCompName & " could not be read: " & ex.Message, "Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the WMI queries against \\InventoryCompName\root\cimv2 and collects the rows: the
    ''' three information groups InvenTory shows, the installed software and the processes.
    ''' </summary>
    Private Sub SearchInventories()
        Application.DoEvents()
        Dim scope As New ManagementScope("\\" & InventoryCompName & "\root\cimv2")
        scope.Connect()

        For Each mo As ManagementObject In Query(scope, "Win32_ComputerSystem")
            For Each name As String In New String() {"Name", "Domain", "Manufacturer", "Model", "SystemType", "NumberOfProcessors", "TotalPhysicalMemory", "UserName"}
                AddInfo("System Information", name, mo)
            Next
        Next
        For Each mo As ManagementObject In Query(scope, "Win32_OperatingSystem")
            For Each name As String In New String() {"Caption", "Version", "BuildNumber", "OSArchitecture", "CSName", "RegisteredUser", "WindowsDirectory", "SystemDirectory", "TotalVisibleMemorySize", "FreePhysicalMemory", "LastBootUpTime"}
                AddInfo("Operating System", name, mo)
            Next
        Next
        ' The drives go with the operating system, the view InvenTory shows with the storage image.
        For Each mo As ManagementObject In Query(scope, "Win32_LogicalDisk")
            Dim drive As String = Prop(mo, "DeviceID")
            For Each name As String In New String() {"FileSystem", "Size", "FreeSpace"}
                AddInfo("Operating System", "Drive " & drive & " " & name, Prop(mo, name))
            Next
        Next
        For Each mo As ManagementObject In Query(scope, "Win32_Processor")
            For Each name As String In New String() {"Name", "Manufacturer", "Description", "ProcessorId", "MaxClockSpeed", "CurrentClockSpeed", "NumberOfCores", "NumberOfLogicalProcessors", "L2CacheSize"}
                AddInfo("Processor Information", name, mo)
            Next
        Next

        For Each mo As ManagementObject In Query(scope, "Win32_Product")
            Application.DoEvents()
            Dim folder As String = Prop(mo, "InstallLocation")
            SoftRows.Add(New String() {m_local_domain_name, InventoryCompName, Prop(mo, "Name"), Prop(mo, "Vendor"), folder, Prop(mo, "Version"), ProgramFile(folder, Prop(mo, "Name"))})
        Next

        For Each mo As ManagementObject In Query(scope, "Win32_Process")
            Application.DoEvents()
            ' Kill finds a process by its name without the extension.
            Dim name As String = Prop(mo, "Name")
            If name.ToLower.EndsWith(".exe") Then name = name.Substring(0, name.Length - 4)
            Dim cpu As Long = 0
            Long.TryParse(Prop(mo, "UserModeTime"), cpu)
            Dim kernel As Long = 0
            Long.TryParse(Prop(mo, "KernelModeTime"), kernel)
            Dim mem As Long = 0
            Long.TryParse(Prop(mo, "WorkingSetSize"), mem)
            ' CPU used is the processor time so far (WMI counts it in 100 ns units); the
            ' application is the program's file, which WMI gives for user programs only.
            ProcRows.Add(New String() {m_local_domain_name, InventoryCompName, name, TimeSpan.FromTicks(cpu + kernel).ToString("hh\:mm\:ss"), (mem \ 1024).ToString("N0") & " K", Prop(mo, "ExecutablePath")})
        Next
    End Sub

    Private Function Query(ByVal scope As ManagementScope, ByVal wmiClass As String) As ManagementObjectCollection
        Dim searcher As New ManagementObjectSearcher(scope, New ObjectQuery("SELECT * FROM " & wmiClass))
        Return searcher.Get()
    End Function

    ''' <summary>A property's value as text, "" when WMI holds none or the class lacks it.</summary>
    Private Function Prop(ByVal mo As ManagementObject, ByVal name As String) As String
        Try
            Dim v As Object = mo(name)
            If v Is Nothing Then Return ""
            Return v.ToString
        Catch ex As ManagementException
            Return ""
        End Try
    End Function

    Private Sub AddInfo(ByVal group As String, ByVal name As String, ByVal mo As ManagementObject)
        AddInfo(group, name, Prop(mo, name))
    End Sub

    Private Sub AddInfo(ByVal group As String, ByVal name As String, ByVal value As String)
        If value <> "" Then
            InfoRows.Add(New String() {m_local_domain_name, InventoryCompName, group, name, value})
        End If
    End Sub

    ''' <summary>
    ''' The program's file: the one in its install folder named as the product (with or without an
    ''' extension), else the first .exe there; "" when the folder is unknown or holds neither (such
    ''' a program can't be locked). A remote folder is read through the computer's administrative
    ''' share.
    ''' </summary>
    Private Function ProgramFile(ByVal folder As String, ByVal product As String) As String
        If folder = "" Then Return ""
        Try
            Dim path As String = folder
            If InventoryCompName <> m_local_computer_name AndAlso folder.Length > 1 AndAlso folder(1) = ":"c Then
                path = "\\" & InventoryCompName & "\" & folder(0) & "$" & folder.Substring(2)
            End If
            ' Many programs share a folder, so each folder is listed once.
            If Not FolderFiles.ContainsKey(path) Then
                FolderFiles(path) = If(IO.Directory.Exists(path), IO.Directory.GetFiles(path), New String() {})
            End If
            Dim found As String = ""
            For Each f As String In FolderFiles(path)
                Dim name As String = IO.Path.GetFileName(f)
                If String.Equals(name, product, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(IO.Path.GetFileNameWithoutExtension(name), product, StringComparison.OrdinalIgnoreCase) Then
                    Return IO.Path.Combine(folder, name)
                End If
                If found = "" AndAlso name.ToLower.EndsWith(".exe") Then found = IO.Path.Combine(folder, name)
            Next
            Return found
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Replaces this computer's rows in the three tables with the gathered ones, in one
    ''' transaction so a failure leaves the earlier inventory whole.
    ''' </summary>
    Private Sub SaveInventory()
        If Connection.cn.State = ConnectionState.Closed Then
            Connection.cn.Open()
        End If
        Dim tr As OleDbTransaction = Connection.cn.BeginTransaction()
        Try
            For Each table As String In New String() {"Inventory", "InstalledSoftware", "Process"}
                Execute(tr, "delete from " & table & " where DomainName=? and ComputerName=?", New String() {If(m_local_domain_name, ""), If(InventoryCompName, "")})
            Next
            For Each row As String() In InfoRows
                Execute(tr, "Insert Into Inventory values(?,?,?,?,?)", row)
            Next
            For Each row As String() In SoftRows
                Execute(tr, "Insert Into InstalledSoftware values(?,?,?,?,?,?,?)", row)
            Next
            For Each row As String() In ProcRows
                Execute(tr, "Insert Into Process values(?,?,?,?,?,?)", row)
            Next
            tr.Commit()
        Catch
            tr.Rollback()
            Throw
        Finally
            If Connection.cn.State = ConnectionState.Open Then
                Connection.cn.Close()
            End If
        End Try
    End Sub

    ''' <summary>Runs one statement; OLE DB binds the ? markers by position, in the order given.</summary>
    Private Sub Execute(ByVal tr As OleDbTransaction, ByVal sql As String, ByVal values As String())
        Dim Cmd As New OleDbCommand(sql, Connection.cn, tr)
        For Each v As String In values
            Cmd.Parameters.AddWithValue("?", If(v, ""))
        Next
        Cmd.ExecuteNonQuery()
        Cmd.Dispose()
    End Sub
End Class
