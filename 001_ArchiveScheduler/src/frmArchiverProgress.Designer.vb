Partial Class frmArchiverProgress
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle8a As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9a As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArchiverProgress))
        Me.mnuQueue = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MoveUpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.QueueToolStripMenuItemRemoveFromQueue = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearQueueListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3Sep = New System.Windows.Forms.ToolStripSeparator
        Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lvuQueued = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.lvuFailure = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.mnuFailedTask = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemStartArchiving = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoveSelectedFromToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearFailedTaskListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.CancelToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.lvuCompleted = New System.Windows.Forms.ListView
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.mnuTaskComp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.txtLog = New System.Windows.Forms.TextBox
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.ColumnTask = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TimePeriod = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column1 = New DataGridViewPercentageColumn.DataGridViewPercentageColumn
        Me.mnuCancelProcess = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CancelProcessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Button1 = New System.Windows.Forms.Button
        Me.sstTask = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.sysTime = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStripStatuslblSysdateTime = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.mnuQueue.SuspendLayout()
        Me.mnuFailedTask.SuspendLayout()
        Me.mnuTaskComp.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuCancelProcess.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.sstTask.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuQueue
        '
        Me.mnuQueue.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MoveUpToolStripMenuItem, Me.QueueToolStripMenuItemRemoveFromQueue, Me.ClearQueueListToolStripMenuItem, Me.ToolStripMenuItem3Sep, Me.CancelToolStripMenuItem})
        Me.mnuQueue.Name = "ContextMenuStrip1"
        Me.mnuQueue.Size = New System.Drawing.Size(164, 98)
        '
        'MoveUpToolStripMenuItem
        '
        Me.MoveUpToolStripMenuItem.Name = "MoveUpToolStripMenuItem"
        Me.MoveUpToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.MoveUpToolStripMenuItem.Text = "Move Up"
        '
        'QueueToolStripMenuItemRemoveFromQueue
        '
        Me.QueueToolStripMenuItemRemoveFromQueue.Name = "QueueToolStripMenuItemRemoveFromQueue"
        Me.QueueToolStripMenuItemRemoveFromQueue.Size = New System.Drawing.Size(163, 22)
        Me.QueueToolStripMenuItemRemoveFromQueue.Text = "Remove selected"
        '
        'ClearQueueListToolStripMenuItem
        '
        Me.ClearQueueListToolStripMenuItem.Name = "ClearQueueListToolStripMenuItem"
        Me.ClearQueueListToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.ClearQueueListToolStripMenuItem.Text = "Clear list"
        '
        'ToolStripMenuItem3Sep
        '
        Me.ToolStripMenuItem3Sep.Name = "ToolStripMenuItem3Sep"
        Me.ToolStripMenuItem3Sep.Size = New System.Drawing.Size(160, 6)
        '
        'CancelToolStripMenuItem
        '
        Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
        Me.CancelToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.CancelToolStripMenuItem.Text = "Cancel"
        '
        'lvuQueued
        '
        Me.lvuQueued.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvuQueued.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader9, Me.ColumnHeader12})
        Me.lvuQueued.ContextMenuStrip = Me.mnuQueue
        Me.lvuQueued.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvuQueued.FullRowSelect = True
        Me.lvuQueued.GridLines = True
        Me.lvuQueued.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvuQueued.HideSelection = False
        Me.lvuQueued.Location = New System.Drawing.Point(3, 3)
        Me.lvuQueued.MultiSelect = False
        Me.lvuQueued.Name = "lvuQueued"
        Me.lvuQueued.Size = New System.Drawing.Size(653, 214)
        Me.lvuQueued.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.lvuQueued, "Queued Task")
        Me.lvuQueued.UseCompatibleStateImageBehavior = False
        Me.lvuQueued.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Device Name"
        Me.ColumnHeader3.Width = 162
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Queued Time"
        Me.ColumnHeader4.Width = 141
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Time Period"
        Me.ColumnHeader5.Width = 244
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Channels"
        Me.ColumnHeader9.Width = 147
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Process Execution Time"
        '
        'lvuFailure
        '
        Me.lvuFailure.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lvuFailure.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvuFailure.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader6, Me.ColumnHeader10, Me.ColumnHeader13})
        Me.lvuFailure.ContextMenuStrip = Me.mnuFailedTask
        Me.lvuFailure.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvuFailure.FullRowSelect = True
        Me.lvuFailure.GridLines = True
        Me.lvuFailure.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvuFailure.HideSelection = False
        Me.lvuFailure.Location = New System.Drawing.Point(3, 3)
        Me.lvuFailure.MultiSelect = False
        Me.lvuFailure.Name = "lvuFailure"
        Me.lvuFailure.Size = New System.Drawing.Size(640, 212)
        Me.lvuFailure.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.lvuFailure, "Failed Task")
        Me.lvuFailure.UseCompatibleStateImageBehavior = False
        Me.lvuFailure.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Device Name"
        Me.ColumnHeader1.Width = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Error Message"
        Me.ColumnHeader2.Width = 260
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Time Period"
        Me.ColumnHeader6.Width = 208
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Channels"
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "ProcessExecutionTime"
        '
        'mnuFailedTask
        '
        Me.mnuFailedTask.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemStartArchiving, Me.RemoveSelectedFromToolStripMenuItem, Me.ClearFailedTaskListToolStripMenuItem, Me.ToolStripMenuItem1, Me.CancelToolStripMenuItem1})
        Me.mnuFailedTask.Name = "mnuFailedTask"
        Me.mnuFailedTask.Size = New System.Drawing.Size(167, 98)
        '
        'ToolStripMenuItemStartArchiving
        '
        Me.ToolStripMenuItemStartArchiving.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripMenuItemStartArchiving.Name = "ToolStripMenuItemStartArchiving"
        Me.ToolStripMenuItemStartArchiving.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItemStartArchiving.Text = "Start archiving"
        '
        'RemoveSelectedFromToolStripMenuItem
        '
        Me.RemoveSelectedFromToolStripMenuItem.Name = "RemoveSelectedFromToolStripMenuItem"
        Me.RemoveSelectedFromToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.RemoveSelectedFromToolStripMenuItem.Text = "Remove selected "
        '
        'ClearFailedTaskListToolStripMenuItem
        '
        Me.ClearFailedTaskListToolStripMenuItem.Name = "ClearFailedTaskListToolStripMenuItem"
        Me.ClearFailedTaskListToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.ClearFailedTaskListToolStripMenuItem.Text = "Clear list"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(163, 6)
        '
        'CancelToolStripMenuItem1
        '
        Me.CancelToolStripMenuItem1.Name = "CancelToolStripMenuItem1"
        Me.CancelToolStripMenuItem1.Size = New System.Drawing.Size(166, 22)
        Me.CancelToolStripMenuItem1.Text = "Cancel"
        '
        'lvuCompleted
        '
        Me.lvuCompleted.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvuCompleted.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader11})
        Me.lvuCompleted.ContextMenuStrip = Me.mnuTaskComp
        Me.lvuCompleted.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvuCompleted.FullRowSelect = True
        Me.lvuCompleted.GridLines = True
        Me.lvuCompleted.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvuCompleted.HideSelection = False
        Me.lvuCompleted.Location = New System.Drawing.Point(3, 3)
        Me.lvuCompleted.MultiSelect = False
        Me.lvuCompleted.Name = "lvuCompleted"
        Me.lvuCompleted.Size = New System.Drawing.Size(640, 214)
        Me.lvuCompleted.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.lvuCompleted, "Completed Task")
        Me.lvuCompleted.UseCompatibleStateImageBehavior = False
        Me.lvuCompleted.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Device Name"
        Me.ColumnHeader7.Width = 197
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Time Period"
        Me.ColumnHeader8.Width = 254
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Channels"
        Me.ColumnHeader11.Width = 164
        '
        'mnuTaskComp
        '
        Me.mnuTaskComp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.ToolStripMenuItem2, Me.ToolStripSeparator1, Me.ToolStripMenuItem3})
        Me.mnuTaskComp.Name = "ContextMenuStrip1"
        Me.mnuTaskComp.Size = New System.Drawing.Size(188, 76)
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(187, 22)
        Me.ToolStripMenuItem2.Text = "Browse archive folder"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(184, 6)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(187, 22)
        Me.ToolStripMenuItem3.Text = "Cancel"
        '
        'txtLog
        '
        Me.txtLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLog.BackColor = System.Drawing.SystemColors.Control
        Me.txtLog.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLog.Location = New System.Drawing.Point(4, 3)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ReadOnly = True
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLog.Size = New System.Drawing.Size(666, 165)
        Me.txtLog.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.txtLog, "Current Process Log")
        Me.txtLog.WordWrap = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.Gray
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnTask, Me.TimePeriod, Me.Column1})
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.GridColor = System.Drawing.Color.Black
        Me.DataGridView1.Location = New System.Drawing.Point(3, 5)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(657, 143)
        Me.DataGridView1.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.DataGridView1, "Current Archive Progress")
        '
        'ColumnTask
        '
        Me.ColumnTask.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle8a.SelectionBackColor = System.Drawing.SystemColors.Highlight
        Me.ColumnTask.DefaultCellStyle = DataGridViewCellStyle8a
        Me.ColumnTask.FillWeight = 111.2149!
        Me.ColumnTask.Frozen = True
        Me.ColumnTask.HeaderText = "Device Name"
        Me.ColumnTask.Name = "ColumnTask"
        Me.ColumnTask.Width = 242
        '
        'TimePeriod
        '
        Me.TimePeriod.FillWeight = 97.41453!
        Me.TimePeriod.HeaderText = "Time Period"
        Me.TimePeriod.Name = "TimePeriod"
        Me.TimePeriod.ReadOnly = True
        '
        'Column1
        '
        DataGridViewCellStyle9a.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9a.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9a.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9a.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9a.SelectionForeColor = System.Drawing.Color.White
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle9a
        Me.Column1.FillWeight = 91.37056!
        Me.Column1.HeaderText = "Archive Progress"
        Me.Column1.Name = "Column1"
        '
        'mnuCancelProcess
        '
        Me.mnuCancelProcess.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CancelProcessToolStripMenuItem})
        Me.mnuCancelProcess.Name = "mnuCancelProcess"
        Me.mnuCancelProcess.Size = New System.Drawing.Size(196, 26)
        '
        'CancelProcessToolStripMenuItem
        '
        Me.CancelProcessToolStripMenuItem.Name = "CancelProcessToolStripMenuItem"
        Me.CancelProcessToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.CancelProcessToolStripMenuItem.Text = "Stop Archiving Process"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.DataGridView1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.sstTask)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtLog)
        Me.SplitContainer1.Size = New System.Drawing.Size(675, 582)
        Me.SplitContainer1.SplitterDistance = 405
        Me.SplitContainer1.TabIndex = 16
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(4, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(110, 24)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "E&xit Scheduler"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'sstTask
        '
        Me.sstTask.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sstTask.Controls.Add(Me.TabPage1)
        Me.sstTask.Controls.Add(Me.TabPage2)
        Me.sstTask.Controls.Add(Me.TabPage3)
        Me.sstTask.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sstTask.Location = New System.Drawing.Point(3, 154)
        Me.sstTask.Multiline = True
        Me.sstTask.Name = "sstTask"
        Me.sstTask.SelectedIndex = 0
        Me.sstTask.Size = New System.Drawing.Size(667, 246)
        Me.sstTask.TabIndex = 18
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lvuQueued)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(659, 220)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Queued Task"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lvuFailure)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(659, 218)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Failed Task"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lvuCompleted)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(659, 220)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Successfully Completed Task"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'sysTime
        '
        Me.sysTime.Enabled = True
        Me.sysTime.Interval = 1000
        '
        'ToolStripStatuslblSysdateTime
        '
        Me.ToolStripStatuslblSysdateTime.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatuslblSysdateTime.Name = "ToolStripStatuslblSysdateTime"
        Me.ToolStripStatuslblSysdateTime.Size = New System.Drawing.Size(41, 17)
        Me.ToolStripStatuslblSysdateTime.Text = "Now : "
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(10, 17)
        Me.ToolStripStatusLabel1.Text = "|"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatuslblSysdateTime, Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 560)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(675, 22)
        Me.StatusStrip1.TabIndex = 73
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'frmArchiverProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(675, 582)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(681, 610)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(681, 610)
        Me.Name = "frmArchiverProgress"
        Me.Opacity = 0.97
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Archive Progress"
        Me.mnuQueue.ResumeLayout(False)
        Me.mnuFailedTask.ResumeLayout(False)
        Me.mnuTaskComp.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuCancelProcess.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.sstTask.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
