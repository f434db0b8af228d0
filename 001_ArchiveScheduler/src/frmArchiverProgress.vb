' Holds the designer half of a Windows Forms window: the constructor, disposal, and the
' declarations of every control and component the form uses. The controls include a split
' container with a log text box, a tab control with three list views named for queued, failed and
' completed items, context menus for those lists, a grid with three columns, a status strip and a
' timer. Every control field is declared WithEvents, so any handler that names one in a Handles
' clause is wired whenever the field is assigned. Three fields at the end are initialised in their
' declarations, not inside InitializeComponent.
Imports System.Threading
Imports System.Threading.Thread
Imports System.Runtime.Remoting.Channels
Imports System.Data.OleDb
Imports SharedInterfaces
Imports System.Drawing
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmArchiverProgress
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the component container throws,
        ' so the form's own window resources are still released.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing True), not on
            ' the finalizer path, and only when one was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend scope lets other code in the same assembly reach these controls directly, not only
    ''' this form.
    ''' </summary>
    Friend WithEvents mnuQueue As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents txtLog As System.Windows.Forms.TextBox
    Friend WithEvents sstTask As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents lvuQueued As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lvuFailure As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents lvuCompleted As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can update controls such
    ''' as the status labels without Invoke.
    ''' </summary>
    Friend WithEvents sysTime As System.Windows.Forms.Timer
    Friend WithEvents ToolStripMenuItem3Sep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CancelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QueueToolStripMenuItemRemoveFromQueue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFailedTask As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemStartArchiving As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CancelToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearFailedTaskListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTaskComp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveSelectedFromToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearQueueListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ColumnTask As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TimePeriod As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' This column uses the DataGridViewPercentageColumn type rather than a standard text column,
    ''' unlike its two neighbours.
    ''' </summary>
    Friend WithEvents Column1 As DataGridViewPercentageColumn.DataGridViewPercentageColumn
    Friend WithEvents mnuCancelProcess As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CancelProcessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveUpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripStatuslblSysdateTime As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip

    ''' <summary>
    ''' Public and mutable, so any caller can read or overwrite it; New Point starts at (0, 0).
    ''' </summary>
    Public mPrevPos As New System.Drawing.Point

    ''' <summary>
    ''' Field initialisers run before the statements in Sub New, so this object and clsResolveHost
    ''' already exist, with handlers attached, before InitializeComponent is called. Assigning a new
    ''' object to either field detaches handlers from the old one and attaches them to the new one.
    ''' </summary>
    Private WithEvents comm As New Communication
    Private WithEvents clsResolveHost As New frmResolveHost

End Class
