<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWatchDog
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
        Me.tmrSchedulerCloseTimer = New System.Windows.Forms.Timer(Me.components)
        Me.tmrStartScheduler = New System.Windows.Forms.Timer(Me.components)
        Me.tmrSchedulerProcessResponse = New System.Windows.Forms.Timer(Me.components)
        Me.tmrRecorderHealth = New System.Windows.Forms.Timer(Me.components)
        Me.tmrRecordingSpaceChecking = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'tmrSchedulerCloseTimer
        '
        Me.tmrSchedulerCloseTimer.Enabled = True
        Me.tmrSchedulerCloseTimer.Interval = 7200000
        '
        'tmrStartScheduler
        '
        Me.tmrStartScheduler.Interval = 45000
        '
        'tmrSchedulerProcessResponse
        '
        Me.tmrSchedulerProcessResponse.Enabled = True
        Me.tmrSchedulerProcessResponse.Interval = 60000
        '
        'tmrRecorderHealth
        '
        Me.tmrRecorderHealth.Enabled = True
        Me.tmrRecorderHealth.Interval = 2000
        '
        'tmrRecordingSpaceChecking
        '
        Me.tmrRecordingSpaceChecking.Enabled = True
        Me.tmrRecordingSpaceChecking.Interval = 30000
        '
        'frmWatchDog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(41, 35)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmWatchDog"
        Me.Text = "Form1"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmrSchedulerProcessResponse As System.Windows.Forms.Timer
    Friend WithEvents tmrSchedulerCloseTimer As System.Windows.Forms.Timer
    Friend WithEvents tmrStartScheduler As System.Windows.Forms.Timer
    Friend WithEvents tmrRecorderHealth As System.Windows.Forms.Timer
    Friend WithEvents tmrRecordingSpaceChecking As System.Windows.Forms.Timer

End Class
