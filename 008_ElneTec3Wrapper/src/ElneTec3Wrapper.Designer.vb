<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ElneTec3Wrapper
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.AxElneTec31 = New AxVelviFen.AxElneTec3
        CType(Me.AxElneTec31, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AxElneTec31
        '
        Me.AxElneTec31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxElneTec31.Enabled = True
        Me.AxElneTec31.Location = New System.Drawing.Point(0, 0)
        Me.AxElneTec31.Name = "AxElneTec31"
        Me.AxElneTec31.Size = New System.Drawing.Size(320, 240)
        Me.AxElneTec31.TabIndex = 0
        '
        'ElneTec3Wrapper
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.Controls.Add(Me.AxElneTec31)
        Me.Name = "ElneTec3Wrapper"
        Me.Size = New System.Drawing.Size(320, 240)
        CType(Me.AxElneTec31, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AxElneTec31 As AxVelviFen.AxElneTec3

End Class
