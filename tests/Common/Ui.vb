Imports System.Reflection
Imports System.Threading

''' <summary>
''' Test helper shared by the test projects: answers the message boxes and modal forms that the code
''' under test opens (a modal loop still runs this timer, on whichever thread pumps it), and pumps
''' messages while a test waits for work on other threads.
''' </summary>
Public Class Ui
    Implements IDisposable

    ''' <summary>The texts of the message boxes answered, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The result given to each message box.</summary>
    Public Answer As DialogResult = DialogResult.OK
    ''' <summary>Called with any other modal form; returns True once it has dealt with it.</summary>
    Public OnDialog As Func(Of Form, Boolean)
    Private WithEvents Timer As New System.Windows.Forms.Timer With {.Interval = 40}
    Private ReadOnly handled As New HashSet(Of Form)
    Private ReadOnly busy As New HashSet(Of Form)

    Public Sub New()
        Timer.Start()
    End Sub

    Public Sub New(ByVal onDialog As Func(Of Form, Boolean))
        Me.New()
        Me.OnDialog = onDialog
    End Sub

    Public Shared Function MessageText(ByVal f As Form) As String
        Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If fi Is Nothing Then Return Nothing
        Return CStr(fi.GetValue(f))
    End Function

    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer.Tick
        Dim forms As New List(Of Form)
        Try
            For Each f As Form In Application.OpenForms
                forms.Add(f)
            Next
        Catch ex As InvalidOperationException
            Return
        End Try
        For Each f As Form In forms
            If Not f.Visible OrElse handled.Contains(f) Then Continue For
            Dim text As String = MessageText(f)
            If text IsNot Nothing Then
                handled.Add(f)
                SyncLock Messages
                    Messages.Add(text)
                End SyncLock
                Dim result As DialogResult = Answer
                f.BeginInvoke(New MethodInvoker(Sub() f.DialogResult = result))
            ElseIf f.Modal AndAlso OnDialog IsNot Nothing AndAlso Not busy.Contains(f) Then
                ' Posted, so that a message box the answer opens doesn't hold up this timer.
                busy.Add(f)
                Dim form As Form = f
                f.BeginInvoke(New MethodInvoker(Sub()
                                                    If OnDialog(form) Then handled.Add(form)
                                                    busy.Remove(form)
                                                End Sub))
            End If
        Next
    End Sub

    ''' <summary>Pumps messages until the condition holds; False after the time runs out.</summary>
    Public Shared Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 15) As Boolean
        Dim until As Date = Date.Now.AddSeconds(seconds)
        While Date.Now < until
            If condition() Then Return True
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Return condition()
    End Function

    ''' <summary>The message boxes answered so far, joined by " | ".</summary>
    Public Function Said() As String
        SyncLock Messages
            Return String.Join(" | ", Messages)
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Timer.Stop()
        Timer.Dispose()
    End Sub
End Class
