<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTranscodingProcess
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTranscodingProcess))
        Me.cmdOk = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.lblFilePrepare = New System.Windows.Forms.Label
        Me.progressPerFile = New System.Windows.Forms.ProgressBar
        Me.lblDurationOfFileInProgress = New System.Windows.Forms.Label
        Me.lblTotalDuration = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOk.ImageKey = "button_01_normal.png"
        Me.cmdOk.Location = New System.Drawing.Point(382, 167)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(87, 30)
        Me.cmdOk.TabIndex = 159
        Me.cmdOk.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.cmdOk, "Close")
        Me.cmdOk.UseCompatibleTextRendering = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(9, 119)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(462, 19)
        Me.Label2.TabIndex = 154
        Me.Label2.Text = "Step 1 of 3 : Transcoding all files"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(9, 84)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(462, 32)
        Me.ProgressBar1.TabIndex = 153
        '
        'lblFilePrepare
        '
        Me.lblFilePrepare.Location = New System.Drawing.Point(6, 4)
        Me.lblFilePrepare.Name = "lblFilePrepare"
        Me.lblFilePrepare.Size = New System.Drawing.Size(462, 19)
        Me.lblFilePrepare.TabIndex = 160
        Me.lblFilePrepare.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'progressPerFile
        '
        Me.progressPerFile.Location = New System.Drawing.Point(9, 25)
        Me.progressPerFile.Name = "progressPerFile"
        Me.progressPerFile.Size = New System.Drawing.Size(462, 32)
        Me.progressPerFile.TabIndex = 161
        '
        'lblDurationOfFileInProgress
        '
        Me.lblDurationOfFileInProgress.AutoSize = True
        Me.lblDurationOfFileInProgress.Location = New System.Drawing.Point(13, 196)
        Me.lblDurationOfFileInProgress.Name = "lblDurationOfFileInProgress"
        Me.lblDurationOfFileInProgress.Size = New System.Drawing.Size(0, 13)
        Me.lblDurationOfFileInProgress.TabIndex = 162
        Me.lblDurationOfFileInProgress.Visible = False
        '
        'lblTotalDuration
        '
        Me.lblTotalDuration.AutoSize = True
        Me.lblTotalDuration.Location = New System.Drawing.Point(18, 206)
        Me.lblTotalDuration.Name = "lblTotalDuration"
        Me.lblTotalDuration.Size = New System.Drawing.Size(0, 13)
        Me.lblTotalDuration.TabIndex = 163
        Me.lblTotalDuration.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(11, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(310, 19)
        Me.Label1.TabIndex = 164
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(462, 19)
        Me.Label3.TabIndex = 165
        Me.Label3.Text = "Overall transcode progress"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmTranscodingProcess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(483, 209)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblTotalDuration)
        Me.Controls.Add(Me.lblDurationOfFileInProgress)
        Me.Controls.Add(Me.progressPerFile)
        Me.Controls.Add(Me.lblFilePrepare)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ProgressBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTranscodingProcess"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblFilePrepare As System.Windows.Forms.Label
    Friend WithEvents progressPerFile As System.Windows.Forms.ProgressBar
    Friend WithEvents lblDurationOfFileInProgress As System.Windows.Forms.Label
    Friend WithEvents lblTotalDuration As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
