Imports UNOLibs.Net.ServerClass
Imports Microsoft.Win32
Imports System.Threading
Imports System.Data.OleDb
Imports System
Imports System.Net.Sockets
Imports System.Management
Imports System.Drawing.Design
Imports System.Windows.Forms

Partial Public Class Server
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets this form handle the library object's events through Handles clauses; the
    ''' field is Nothing until something assigns it.
    ''' </summary>
    Private WithEvents FileServer As UNOLibs.Net.ServerClass

    ''' <summary>
    ''' Shutdown order matters here: the worker thread is stopped first, then the timer, and only
    ''' then is the whole application ended.
    ''' </summary>
    Private Sub Server_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' If tr is Nothing, or the abort throws, the exception is swallowed so the timer is still
        ' stopped and the application still exits.
        Try
            If (tr.IsAlive = True) Then
                ' Thread.Abort raises a ThreadAbortException inside tr, ending its work so the
                ' thread does not keep running after the form is gone.
                tr.Abort()
            End If
        Catch ex As Exception

        End Try
        Timer1.Enabled = False
        ' Application.Exit closes every open form and ends the message loops, so the process ends
        ' even when other forms are still open. It closes this form again, and Mono's Exit, unlike
        ' the framework's, runs again when called from the closing it started.
        If e.CloseReason <> CloseReason.ApplicationExitCall Then Application.Exit()

    End Sub

End Class
