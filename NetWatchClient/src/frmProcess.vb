''' <summary>
''' Lists running processes in a read-only grid when the form loads, and rebuilds the list after the
''' Kill menu item ends the selected process. Column 0 holds the process ID as text, and the kill
''' handler reads it back from there. Processes whose CPU time reads as "0", or cannot be read, get
''' no row.
''' </summary>
Public Class frmProcess

    Private Sub frmProcess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetAllProcess()
    End Sub
    ''' <summary>
    ''' Clears the grid first, so each call replaces the list rather than appending to it.
    ''' </summary>
    Private Sub GetAllProcess()
        dtgProcess.Rows.Clear()
        Dim RunningProcesses As System.Diagnostics.Process()

        RunningProcesses = System.Diagnostics.Process.GetProcesses()
        Dim i As Integer
        Dim r As System.Diagnostics.Process
        Dim ProcessorTime As String
        Dim Name As String
        For i = 0 To RunningProcesses.Length - 1
            r = RunningProcesses(i)
            ' Lets the form process pending messages once per process while a long list is built.
            Application.DoEvents()
            ProcessorTime = "0"

            ' ProcessName and TotalProcessorTime throw for processes that have exited or that this
            ' account cannot query; the error is swallowed and the "0" above stays, so the row is
            ' skipped.
            Try
                Name = r.ProcessName
                ProcessorTime = r.TotalProcessorTime.TotalMinutes
            Catch ex As Exception

            End Try
            ' This compares text, so 0.0004 minutes becomes "0.0004" and still gets a row.
            If ProcessorTime = "0" Then
                Continue For
            End If
            ' Keeps Process.ToString from its 28th character on, lowercased; with a space and the
            ' working set it forms the Memory cell.
            Dim shownName As String = r.ToString.Remove(0, 27).ToLower()
            
            ' Kilobytes with at least four digits: 5,242,880 bytes gives "5,120 K", and 524,288
            ' bytes gives "0,512 K".
            Dim memory As String = (r.WorkingSet64 / 1024).ToString("0,000") & " K"
            Dim title As String = r.MainWindowTitle
            If (title.Length > 254) Then
                title = title.Substring(0, 254)
            End If
            Dim row As String() = New String() {CStr(r.Id), Name, ProcessorTime, shownName & " " & memory, title}
            dtgProcess.Rows.Add(row)
        Next

    End Sub
    ''' <summary>
    ''' Looks each process up again by name, so same-named processes are found repeatedly; a row is
    ''' added only if no grid row already has that ID in column 0.
    ''' </summary>
    Private Sub GetAllProcessW()
        dtgProcess.Rows.Clear()
        Dim RunningProcesses As System.Diagnostics.Process()

        RunningProcesses = System.Diagnostics.Process.GetProcesses()
        Dim i As Integer
        Dim r As System.Diagnostics.Process
        Dim ProcessorTime As String
        Dim Name As String
        For i = 0 To RunningProcesses.Length - 1
            r = RunningProcesses(i)
            Application.DoEvents()
            Dim RC As System.Diagnostics.Process
            For Each RC In System.Diagnostics.Process.GetProcessesByName(r.ProcessName)

                Name = RC.ProcessName
                ProcessorTime = "0"
                Try
                    ProcessorTime = RC.TotalProcessorTime.TotalMinutes
                Catch ex As Exception

                End Try
                If ProcessorTime = "0" Then
                    Continue For
                End If
                Dim shownName As String = RC.ToString.Remove(0, 27).ToLower()
                Dim memory As String = (RC.WorkingSet64 / 1024).ToString("0,000") & " K"
                Dim title As String = RC.MainWindowTitle
                If (title.Length > 254) Then
                    title = title.Substring(0, 254)
                End If
                Dim row As String() = New String() {RC.Id.ToString, Name, ProcessorTime, shownName & " " & memory, title}
                Dim Exists As Boolean = False
                For h As Integer = 0 To dtgProcess.RowCount - 1
                    If (dtgProcess.Rows(h).Cells(0).Value.ToString() = RC.Id.ToString()) Then
                        Exists = True
                        Exit For
                    End If
                Next
                If Exists = False Then
                        dtgProcess.Rows.Add(row)
                End If
            Next
        Next
    End Sub
    Private Sub KillToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KillToolStripMenuItem.Click
        ' With several rows selected, only SelectedRows(0) is acted on.
        If (dtgProcess.SelectedRows.Count > 0) Then
            If (MessageBox.Show("Are You Sure Want to Kill This Process", "Obtazo Netwatch", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No) Then
                Exit Sub
            End If
            Try
                ' If the process has exited or cannot be ended, control goes to the Catch and the
                ' grid is not rebuilt.
                Dim ListProcess As System.Diagnostics.Process() = New System.Diagnostics.Process() {System.Diagnostics.Process.GetProcessById(CInt(dtgProcess.SelectedRows.Item(0).Cells(0).Value))}
                Dim pw As System.Diagnostics.Process
                For Each pw In ListProcess
                    pw.Kill()
                    pw.WaitForExit(5000)
                    pw.Close()
                Next
                Dim a As Integer
                For a = 0 To 5000
                Next
                GetAllProcess()

            Catch
                MessageBox.Show("Error Occured")
            End Try
        End If
    End Sub

End Class
