<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewLog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ViewLog))
        Me.txtLogs = New System.Windows.Forms.RichTextBox
        Me.DTP1 = New System.Windows.Forms.DateTimePicker
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton1DeleteLogs = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonRefreshLog = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsBtnSearch = New System.Windows.Forms.ToolStripButton
        Me.tsTxtSearch = New System.Windows.Forms.ToolStripTextBox
        Me.tsBtnSearchNext = New System.Windows.Forms.ToolStripButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtLogs
        '
        Me.txtLogs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLogs.Location = New System.Drawing.Point(0, 0)
        Me.txtLogs.Name = "txtLogs"
        Me.txtLogs.ReadOnly = True
        Me.txtLogs.Size = New System.Drawing.Size(740, 441)
        Me.txtLogs.TabIndex = 2
        Me.txtLogs.Text = ""
        '
        'DTP1
        '
        Me.DTP1.CustomFormat = "dd/MM/yyyy"
        Me.DTP1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTP1.Location = New System.Drawing.Point(641, 3)
        Me.DTP1.Name = "DTP1"
        Me.DTP1.Size = New System.Drawing.Size(87, 20)
        Me.DTP1.TabIndex = 3
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(237, 3)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(249, 20)
        Me.TextBox1.TabIndex = 4
        Me.TextBox1.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1DeleteLogs, Me.ToolStripButtonRefreshLog, Me.ToolStripSeparator1, Me.tsBtnSearch, Me.tsTxtSearch, Me.tsBtnSearchNext})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(740, 25)
        Me.ToolStrip1.TabIndex = 80
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1DeleteLogs
        '
        Me.ToolStripButton1DeleteLogs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1DeleteLogs.Image = CType(resources.GetObject("ToolStripButton1DeleteLogs.Image"), System.Drawing.Image)
        Me.ToolStripButton1DeleteLogs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1DeleteLogs.Name = "ToolStripButton1DeleteLogs"
        Me.ToolStripButton1DeleteLogs.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1DeleteLogs.Text = "Erase Logs"
        '
        'ToolStripButtonRefreshLog
        '
        Me.ToolStripButtonRefreshLog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonRefreshLog.Image = CType(resources.GetObject("ToolStripButtonRefreshLog.Image"), System.Drawing.Image)
        Me.ToolStripButtonRefreshLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRefreshLog.Name = "ToolStripButtonRefreshLog"
        Me.ToolStripButtonRefreshLog.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonRefreshLog.Text = "Refresh Log"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsBtnSearch
        '
        Me.tsBtnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnSearch.Image = CType(resources.GetObject("tsBtnSearch.Image"), System.Drawing.Image)
        Me.tsBtnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnSearch.Name = "tsBtnSearch"
        Me.tsBtnSearch.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnSearch.Text = "Search"
        '
        'tsTxtSearch
        '
        Me.tsTxtSearch.AcceptsReturn = True
        Me.tsTxtSearch.Name = "tsTxtSearch"
        Me.tsTxtSearch.Size = New System.Drawing.Size(100, 25)
        Me.tsTxtSearch.Visible = False
        '
        'tsBtnSearchNext
        '
        Me.tsBtnSearchNext.Image = CType(resources.GetObject("tsBtnSearchNext.Image"), System.Drawing.Image)
        Me.tsBtnSearchNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnSearchNext.Name = "tsBtnSearchNext"
        Me.tsBtnSearchNext.Size = New System.Drawing.Size(51, 22)
        Me.tsBtnSearchNext.Text = "&Next"
        Me.tsBtnSearchNext.ToolTipText = "Search for next"
        Me.tsBtnSearchNext.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtLogs)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(740, 441)
        Me.Panel1.TabIndex = 81
        '
        'ViewLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(740, 466)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DTP1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TextBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(740, 60)
        Me.Name = "ViewLog"
        Me.Text = "View Logs"
        Me.TopMost = True
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtLogs As System.Windows.Forms.RichTextBox
    Friend WithEvents DTP1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1DeleteLogs As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonRefreshLog As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsBtnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsTxtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents tsBtnSearchNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
