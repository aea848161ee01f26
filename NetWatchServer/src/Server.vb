Imports System.Threading
Imports System.Net.Sockets
Imports UNOLibs
Imports UNOLibs.Net
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Management
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Server
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tbl_btn_Send_All As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbl_InvenTory As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' The items with a trailing 1 are separate objects from the same-named menu items above. A
    ''' ToolStripItem can belong to only one strip at a time, so each copy needs its own Handles
    ''' entry or shared handler to act the same.
    ''' </summary>
    Friend WithEvents tbl_CMD As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents LockCommandPromptToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnlockCommandPromptToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManageCommandPromptToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tblFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents tblMessage As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbnTask As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents EnableTaskManagerToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisableTaskManagerToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents OutPutBox As System.Windows.Forms.RichTextBox
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents imgActive_Comp As System.Windows.Forms.ImageList
    Friend WithEvents IMage_Active_Large As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Despite its name, this is a ContextMenuStrip. It appears only when attached to a control or
    ''' shown explicitly.
    ''' </summary>
    Friend WithEvents MainMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConnectToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripViewMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DesktopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tblDeskView As System.Windows.Forms.ToolStripButton
    Friend WithEvents SoftwareControlMNU As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TbsSoft As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can update controls
    ''' directly without Invoke. A long Tick handler blocks the form while it runs.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents activePanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' ColumnHeader3 and ColumnHeader4 belong to this list. Column headers are visible only when
    ''' View is Details.
    ''' </summary>
    Friend WithEvents lstActive As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' ColumnHeader1 and ColumnHeader2 are this list's columns. Like the other lists, its
    ''' appearance changes with its View setting.
    ''' </summary>
    Friend WithEvents lstAllClients As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstClientLook As System.Windows.Forms.ListView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' A second, independent UI-thread timer. It has its own Interval and Enabled state, so
    ''' starting or stopping one never affects the other.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents RegisterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowTotalAllowedClientNOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutUsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BuyNowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#Region " Custom Commands"
    ''' <summary>
    ''' Starts False, so nothing is marked as listening until code sets it.
    ''' </summary>
    Private listening As Boolean = False
    ''' <summary>
    ''' Holds a worker thread, Nothing until one is created. Code running on it must marshal back to
    ''' the UI thread, through Invoke or BeginInvoke, before touching any control.
    ''' </summary>
    Dim tr As Thread
    ''' <summary>
    ''' Typed as the general [Delegate], so calling it needs DynamicInvoke or Control.Invoke with an
    ''' argument array whose count and types match the target at run time. A mismatch fails only
    ''' when the call is made.
    ''' </summary>
    Dim DelFillActive As [Delegate]
#End Region

    ''' <summary>
    ''' Public and Nothing until assigned. Invoking it while still Nothing throws a
    ''' NullReferenceException, so callers must assign it first or test for Nothing.
    ''' </summary>
    Public SetParameterValueCallback As SetParameterValueDelegate
    ''' <summary>
    ''' Kept apart from tr, so a file-transfer thread and the other worker can exist at the same
    ''' time without one reference overwriting the other.
    ''' </summary>
    Private trFile As Thread
    ''' <summary>
    ''' Nothing until set. Code reading it must handle the unset case before using it as a client
    ''' identifier.
    ''' </summary>
    Private fileTransferClient As String

    ''' <summary>
    ''' InitializeComponent must run before anything else in the constructor, since the control
    ''' fields above stay Nothing until it creates them. Code added after it can safely use the
    ''' controls.
    ''' </summary>
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, not during finalization, so managed
        ' components are released only then. components stays Nothing when no designer component
        ' was registered with it, hence the check.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so the base form always frees its window handle and child controls,
        ' whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub
End Class
