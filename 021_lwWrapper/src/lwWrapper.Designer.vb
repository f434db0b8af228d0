<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class lwWrapper
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            Dim ctrl As Control
            If disposing Then
                For i As Integer = Me.Controls.Count - 1 To 0 Step -1
                    ctrl = Me.Controls(i)
                    ctrl.Dispose()
                Next
            End If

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
        Me.lblReconnect = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.FullScreenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdCamInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.CloseStreamToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblReconnect
        '
        Me.lblReconnect.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblReconnect.AutoSize = True
        Me.lblReconnect.BackColor = System.Drawing.Color.Transparent
        Me.lblReconnect.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReconnect.ForeColor = System.Drawing.Color.Red
        Me.lblReconnect.Location = New System.Drawing.Point(252, 26)
        Me.lblReconnect.Name = "lblReconnect"
        Me.lblReconnect.Size = New System.Drawing.Size(118, 32)
        Me.lblReconnect.TabIndex = 1
        Me.lblReconnect.Text = "Connection Lost" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Reconnecting..."
        Me.lblReconnect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FullScreenToolStripMenuItem1, Me.cmdCamInfo, Me.ToolStripSeparator1, Me.CloseStreamToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(144, 76)
        '
        'FullScreenToolStripMenuItem1
        '
        Me.FullScreenToolStripMenuItem1.Name = "FullScreenToolStripMenuItem1"
        Me.FullScreenToolStripMenuItem1.Size = New System.Drawing.Size(143, 22)
        Me.FullScreenToolStripMenuItem1.Text = "Full Screen"
        '
        'cmdCamInfo
        '
        Me.cmdCamInfo.Name = "cmdCamInfo"
        Me.cmdCamInfo.Size = New System.Drawing.Size(143, 22)
        Me.cmdCamInfo.Text = "Device Info"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(140, 6)
        '
        'CloseStreamToolStripMenuItem
        '
        Me.CloseStreamToolStripMenuItem.Name = "CloseStreamToolStripMenuItem"
        Me.CloseStreamToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.CloseStreamToolStripMenuItem.Text = "Close Stream"
        '
        'lwWrapper
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.BackColor = System.Drawing.Color.Black
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.lblReconnect)
        Me.DoubleBuffered = True
        Me.Name = "lwWrapper"
        Me.Size = New System.Drawing.Size(0, 0)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblReconnect As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CloseStreamToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FullScreenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdCamInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator

End Class
