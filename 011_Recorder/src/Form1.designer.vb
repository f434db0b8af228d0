<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.ElneTec3Wrapper1 = New ElneTec3Wrapper.ElneTec3Wrapper()
        Me.ElneTec2Wrapper1 = New Elnetec2Wrapper.ElneTec2Wrapper()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(89, 142)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 1
        '
        'Timer3
        '
        Me.Timer3.Enabled = True
        Me.Timer3.Interval = 30000
        '
        'ElneTec3Wrapper1
        '
        Me.ElneTec3Wrapper1.BackColor = System.Drawing.Color.Black
        Me.ElneTec3Wrapper1.DeviceName = ""
        Me.ElneTec3Wrapper1.InitRecording = False
        Me.ElneTec3Wrapper1.IsFullScreenAllowed = True
        Me.ElneTec3Wrapper1.LicManualRecording = True
        Me.ElneTec3Wrapper1.Location = New System.Drawing.Point(0, 0)
        Me.ElneTec3Wrapper1.Name = "ElneTec3Wrapper1"
        Me.ElneTec3Wrapper1.RecordingType = ""
        Me.ElneTec3Wrapper1.RecordPath = Nothing
        Me.ElneTec3Wrapper1.RestrictedChannels = Nothing
        Me.ElneTec3Wrapper1.SetFocus = True
        Me.ElneTec3Wrapper1.ShowChannel = Nothing
        Me.ElneTec3Wrapper1.ShowPlaybackButton = True
        Me.ElneTec3Wrapper1.ShowSettingsButton = True
        Me.ElneTec3Wrapper1.Size = New System.Drawing.Size(141, 139)
        Me.ElneTec3Wrapper1.SnapShotPath = Nothing
        Me.ElneTec3Wrapper1.StreamCloseVisible = False
        Me.ElneTec3Wrapper1.TabIndex = 5
        '
        'ElneTec2Wrapper1
        '
        Me.ElneTec2Wrapper1.AllowRecording = False
        Me.ElneTec2Wrapper1.BackColor = System.Drawing.Color.Black
        Me.ElneTec2Wrapper1.DeviceName = ""
        Me.ElneTec2Wrapper1.EnableAudio = False
        Me.ElneTec2Wrapper1.InitRecording = False
        Me.ElneTec2Wrapper1.IsFullScreenAllowed = True
        Me.ElneTec2Wrapper1.LicManualRecording = True
        Me.ElneTec2Wrapper1.Location = New System.Drawing.Point(23, 62)
        Me.ElneTec2Wrapper1.Name = "ElneTec2Wrapper1"
        Me.ElneTec2Wrapper1.RecordingType = ""
        Me.ElneTec2Wrapper1.RecordPath = Nothing
        Me.ElneTec2Wrapper1.RestrictedChannels = Nothing
        Me.ElneTec2Wrapper1.SetFocus = True
        Me.ElneTec2Wrapper1.ShowChannel = Nothing
        Me.ElneTec2Wrapper1.ShowPlaybackButton = True
        Me.ElneTec2Wrapper1.ShowSettingsButton = True
        Me.ElneTec2Wrapper1.Size = New System.Drawing.Size(66, 37)
        Me.ElneTec2Wrapper1.SnapShotPath = Nothing
        Me.ElneTec2Wrapper1.StreamCloseVisible = False
        Me.ElneTec2Wrapper1.TabIndex = 6
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(10, 10)
        Me.ControlBox = False
        Me.Controls.Add(Me.ElneTec2Wrapper1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ElneTec3Wrapper1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents ElneTec3Wrapper1 As ElneTec3Wrapper.ElneTec3Wrapper
    Friend WithEvents ElneTec2Wrapper1 As Elnetec2Wrapper.ElneTec2Wrapper
End Class
