<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NVRWrapper
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NVRWrapper))
        Me.cmdFullScreen = New System.Windows.Forms.ToolStripButton()
        Me.cmdAudio = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChannelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.UnPin = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ReconnectTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SnapshotTimer = New System.Windows.Forms.Timer(Me.components)
        Me.lblDeviceName = New System.Windows.Forms.ToolStripLabel()
        Me.Channels = New System.Windows.Forms.ToolStripDropDownButton()
        Me.cmdSnapShot = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AdvanceButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblReconnect = New System.Windows.Forms.Label()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.HandleCloseTimer = New System.Windows.Forms.Timer(Me.components)
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseStream = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.Panel1 = New System.Windows.Forms.PictureBox()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.AxLVActiveX1 = New AxLVActiveXLib.AxLVActiveX()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip1.SuspendLayout()
        CType(Me.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        CType(Me.AxLVActiveX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdFullScreen
        '
        Me.cmdFullScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdFullScreen.Image = CType(resources.GetObject("cmdFullScreen.Image"), System.Drawing.Image)
        Me.cmdFullScreen.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.cmdFullScreen.Name = "cmdFullScreen"
        Me.cmdFullScreen.Size = New System.Drawing.Size(23, 20)
        Me.cmdFullScreen.Text = "F"
        Me.cmdFullScreen.ToolTipText = "Fullscreen"
        '
        'cmdAudio
        '
        Me.cmdAudio.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdAudio.Image = CType(resources.GetObject("cmdAudio.Image"), System.Drawing.Image)
        Me.cmdAudio.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.cmdAudio.Name = "cmdAudio"
        Me.cmdAudio.Size = New System.Drawing.Size(23, 20)
        Me.cmdAudio.Text = "Audio Off"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ChannelToolStripMenuItem
        '
        Me.ChannelToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChannelToolStripMenuItem.Name = "ChannelToolStripMenuItem"
        Me.ChannelToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.ChannelToolStripMenuItem.Text = "Channels"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'UnPin
        '
        Me.UnPin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UnPin.Image = CType(resources.GetObject("UnPin.Image"), System.Drawing.Image)
        Me.UnPin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UnPin.Name = "UnPin"
        Me.UnPin.Size = New System.Drawing.Size(23, 20)
        Me.UnPin.Text = "Unpin"
        Me.UnPin.ToolTipText = "Unpin"
        '
        'ReconnectTimer
        '
        Me.ReconnectTimer.Interval = 1000
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "pin_arrow.png")
        Me.ImageList1.Images.SetKeyName(1, "pin.png")
        Me.ImageList1.Images.SetKeyName(2, "Untitled-2.png")
        Me.ImageList1.Images.SetKeyName(3, "Untitled-2---Copy.png")
        '
        'SnapshotTimer
        '
        Me.SnapshotTimer.Interval = 1000
        '
        'lblDeviceName
        '
        Me.lblDeviceName.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lblDeviceName.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lblDeviceName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceName.Image = CType(resources.GetObject("lblDeviceName.Image"), System.Drawing.Image)
        Me.lblDeviceName.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDeviceName.Size = New System.Drawing.Size(25, 13)
        Me.lblDeviceName.Text = "##"
        '
        'Channels
        '
        Me.Channels.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Channels.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChannelToolStripMenuItem})
        Me.Channels.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Channels.Image = CType(resources.GetObject("Channels.Image"), System.Drawing.Image)
        Me.Channels.ImageTransparentColor = System.Drawing.Color.White
        Me.Channels.Name = "Channels"
        Me.Channels.Size = New System.Drawing.Size(29, 20)
        Me.Channels.Text = "Channel"
        '
        'cmdSnapShot
        '
        Me.cmdSnapShot.AutoToolTip = False
        Me.cmdSnapShot.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSnapShot.Image = CType(resources.GetObject("cmdSnapShot.Image"), System.Drawing.Image)
        Me.cmdSnapShot.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdSnapShot.Name = "cmdSnapShot"
        Me.cmdSnapShot.Size = New System.Drawing.Size(23, 20)
        Me.cmdSnapShot.Text = "Take a Snaphot"
        Me.cmdSnapShot.ToolTipText = "Take a Snaphot"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'AdvanceButton
        '
        Me.AdvanceButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AdvanceButton.Image = CType(resources.GetObject("AdvanceButton.Image"), System.Drawing.Image)
        Me.AdvanceButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AdvanceButton.Name = "AdvanceButton"
        Me.AdvanceButton.Size = New System.Drawing.Size(23, 20)
        Me.AdvanceButton.Text = "Configure Settings"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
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
        Me.lblReconnect.Location = New System.Drawing.Point(112, 145)
        Me.lblReconnect.Name = "lblReconnect"
        Me.lblReconnect.Size = New System.Drawing.Size(118, 32)
        Me.lblReconnect.TabIndex = 1
        Me.lblReconnect.Text = "Connection Lost" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Reconnecting..."
        Me.lblReconnect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblReconnect.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'HandleCloseTimer
        '
        Me.HandleCloseTimer.Interval = 5000
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'CloseStream
        '
        Me.CloseStream.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CloseStream.Image = CType(resources.GetObject("CloseStream.Image"), System.Drawing.Image)
        Me.CloseStream.ImageTransparentColor = System.Drawing.SystemColors.ButtonShadow
        Me.CloseStream.Name = "CloseStream"
        Me.CloseStream.Size = New System.Drawing.Size(23, 20)
        Me.CloseStream.Text = "Close Stream"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AllowMerge = False
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloseStream, Me.toolStripSeparator, Me.Channels, Me.ToolStripSeparator1, Me.AdvanceButton, Me.ToolStripSeparator3, Me.cmdSnapShot, Me.ToolStripSeparator5, Me.cmdAudio, Me.ToolStripSeparator2, Me.cmdFullScreen, Me.ToolStripSeparator4, Me.UnPin, Me.lblDeviceName})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ToolStrip1.Size = New System.Drawing.Size(1, 25)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1, 0)
        Me.Panel1.TabIndex = 0
        Me.Panel1.TabStop = False
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.BottomToolStripPanel
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.AxLVActiveX1)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.lblReconnect)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Panel1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(1, 0)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(1, 0)
        Me.ToolStripContainer1.TabIndex = 4
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        Me.ToolStripContainer1.TopToolStripPanel.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        '
        'AxLVActiveX1
        '
        Me.AxLVActiveX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxLVActiveX1.Enabled = True
        Me.AxLVActiveX1.Location = New System.Drawing.Point(0, 0)
        Me.AxLVActiveX1.Name = "AxLVActiveX1"
        Me.AxLVActiveX1.OcxState = CType(resources.GetObject("AxLVActiveX1.OcxState"), AxLVActiveXLib.AxLVActiveX.State)
        Me.AxLVActiveX1.Size = New System.Drawing.Size(1, 0)
        Me.AxLVActiveX1.TabIndex = 2
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "start1.png")
        Me.ImageList2.Images.SetKeyName(1, "stop.png")
        '
        'NVRWrapper
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Name = "NVRWrapper"
        Me.Size = New System.Drawing.Size(1, 0)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.PerformLayout()
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        CType(Me.AxLVActiveX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdFullScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdAudio As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ChannelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UnPin As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ReconnectTimer As System.Windows.Forms.Timer
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents SnapshotTimer As System.Windows.Forms.Timer
    Friend WithEvents lblDeviceName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Channels As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents cmdSnapShot As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AdvanceButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblReconnect As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HandleCloseTimer As System.Windows.Forms.Timer
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseStream As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Panel1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents AxLVActiveX1 As AxLVActiveXLib.AxLVActiveX

End Class
