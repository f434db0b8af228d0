Imports System.Windows.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmFullScreen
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
        Me.lblReconnect = New System.Windows.Forms.Label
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
        Me.lblReconnect.Location = New System.Drawing.Point(193, 153)
        Me.lblReconnect.Name = "lblReconnect"
        Me.lblReconnect.Size = New System.Drawing.Size(118, 32)
        Me.lblReconnect.TabIndex = 3
        Me.lblReconnect.Text = "Connection Lost" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Reconnecting..."
        Me.lblReconnect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblReconnect.Visible = False
        '
        'frmFullScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(505, 338)
        Me.Controls.Add(Me.lblReconnect)
        Me.Name = "frmFullScreen"
        Me.ShowIcon = False
        Me.Text = "frmFullScreen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblReconnect As System.Windows.Forms.Label

End Class
