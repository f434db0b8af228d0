<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NotifyIcon
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NotifyIcon))
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.StartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LogToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrRecordingSpaceChecking = New System.Windows.Forms.Timer(Me.components)
        Me.AxLightWeightOcx1 = New AxLightWeightOcxLib.AxLightWeightOcx
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.AxLightWeightOcx1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Recording Server"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartToolStripMenuItem, Me.StopToolStripMenuItem, Me.LogToolStripMenuItem1, Me.ExitToolStripMenuItem1, Me.ToolStripSeparator1, Me.CancelToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(185, 120)
        '
        'StartToolStripMenuItem
        '
        Me.StartToolStripMenuItem.Enabled = False
        Me.StartToolStripMenuItem.Name = "StartToolStripMenuItem"
        Me.StartToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.StartToolStripMenuItem.Text = "Start"
        Me.StartToolStripMenuItem.ToolTipText = "Schedular Start"
        '
        'StopToolStripMenuItem
        '
        Me.StopToolStripMenuItem.Name = "StopToolStripMenuItem"
        Me.StopToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.StopToolStripMenuItem.Text = "Stop"
        Me.StopToolStripMenuItem.ToolTipText = "Schedular Stop"
        '
        'LogToolStripMenuItem1
        '
        Me.LogToolStripMenuItem1.Name = "LogToolStripMenuItem1"
        Me.LogToolStripMenuItem1.Size = New System.Drawing.Size(184, 22)
        Me.LogToolStripMenuItem1.Text = "View Log"
        Me.LogToolStripMenuItem1.ToolTipText = "View Log"
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(184, 22)
        Me.ExitToolStripMenuItem1.Text = "Exit Recording Server"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(181, 6)
        '
        'CancelToolStripMenuItem
        '
        Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
        Me.CancelToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.CancelToolStripMenuItem.Text = "Cancel"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "03.ico")
        Me.ImageList1.Images.SetKeyName(1, "3.ico")
        '
        'tmrRecordingSpaceChecking
        '
        Me.tmrRecordingSpaceChecking.Interval = 30000
        '
        'AxLightWeightOcx1
        '
        Me.AxLightWeightOcx1.Enabled = True
        Me.AxLightWeightOcx1.Location = New System.Drawing.Point(12, 12)
        Me.AxLightWeightOcx1.Name = "AxLightWeightOcx1"
        Me.AxLightWeightOcx1.OcxState = CType(resources.GetObject("AxLightWeightOcx1.OcxState"), AxLightWeightOcxLib.AxLightWeightOcx.State)
        Me.AxLightWeightOcx1.Size = New System.Drawing.Size(10, 10)
        Me.AxLightWeightOcx1.TabIndex = 1
        '
        'NotifyIcon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(0, 0)
        Me.Controls.Add(Me.AxLightWeightOcx1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "NotifyIcon"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "RecordingServer"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.AxLightWeightOcx1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents StartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CancelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tmrRecordingSpaceChecking As System.Windows.Forms.Timer
    Friend WithEvents LogToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AxLightWeightOcx1 As AxLightWeightOcxLib.AxLightWeightOcx

End Class
