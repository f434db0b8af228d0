<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ElneTec2Wrapper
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
        Me.AxElneTec21 = New AxDaltaVik.AxElneTec2
        CType(Me.AxElneTec21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AxElneTec21
        '
        Me.AxElneTec21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxElneTec21.Enabled = True
        Me.AxElneTec21.Location = New System.Drawing.Point(0, 0)
        Me.AxElneTec21.Name = "AxElneTec21"
        Me.AxElneTec21.Size = New System.Drawing.Size(320, 240)
        Me.AxElneTec21.TabIndex = 0
        '
        'ElneTec2Wrapper
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.Controls.Add(Me.AxElneTec21)
        Me.Name = "ElneTec2Wrapper"
        Me.Size = New System.Drawing.Size(320, 240)
        CType(Me.AxElneTec21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AxElneTec21 As AxDaltaVik.AxElneTec2

End Class
