<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfo))
        Me.lblPor = New System.Windows.Forms.Label
        Me.lblPort = New System.Windows.Forms.Label
        Me.lblIP = New System.Windows.Forms.Label
        Me.lblIPAddress = New System.Windows.Forms.Label
        Me.lblDeviceName = New System.Windows.Forms.Label
        Me.lblDeviceN = New System.Windows.Forms.Label
        Me.lblchannel = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblPor
        '
        Me.lblPor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPor.Location = New System.Drawing.Point(4, 50)
        Me.lblPor.Name = "lblPor"
        Me.lblPor.Size = New System.Drawing.Size(123, 16)
        Me.lblPor.TabIndex = 15
        Me.lblPor.Text = "Port"
        Me.lblPor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPort
        '
        Me.lblPort.AutoSize = True
        Me.lblPort.Location = New System.Drawing.Point(133, 50)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(21, 13)
        Me.lblPort.TabIndex = 14
        Me.lblPort.Text = "##"
        '
        'lblIP
        '
        Me.lblIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIP.Location = New System.Drawing.Point(1, 28)
        Me.lblIP.Name = "lblIP"
        Me.lblIP.Size = New System.Drawing.Size(126, 13)
        Me.lblIP.TabIndex = 13
        Me.lblIP.Text = "IP Address"
        Me.lblIP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblIPAddress
        '
        Me.lblIPAddress.AutoSize = True
        Me.lblIPAddress.Location = New System.Drawing.Point(133, 28)
        Me.lblIPAddress.Name = "lblIPAddress"
        Me.lblIPAddress.Size = New System.Drawing.Size(21, 13)
        Me.lblIPAddress.TabIndex = 12
        Me.lblIPAddress.Text = "##"
        '
        'lblDeviceName
        '
        Me.lblDeviceName.AutoSize = True
        Me.lblDeviceName.Location = New System.Drawing.Point(133, 5)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(21, 13)
        Me.lblDeviceName.TabIndex = 9
        Me.lblDeviceName.Text = "##"
        '
        'lblDeviceN
        '
        Me.lblDeviceN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceN.Location = New System.Drawing.Point(-2, 4)
        Me.lblDeviceN.Name = "lblDeviceN"
        Me.lblDeviceN.Size = New System.Drawing.Size(131, 14)
        Me.lblDeviceN.TabIndex = 8
        Me.lblDeviceN.Text = "Device Name"
        Me.lblDeviceN.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblchannel
        '
        Me.lblchannel.Location = New System.Drawing.Point(245, 5)
        Me.lblchannel.Name = "lblchannel"
        Me.lblchannel.Size = New System.Drawing.Size(45, 13)
        Me.lblchannel.TabIndex = 16
        Me.lblchannel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(298, 75)
        Me.Controls.Add(Me.lblPor)
        Me.Controls.Add(Me.lblPort)
        Me.Controls.Add(Me.lblIP)
        Me.Controls.Add(Me.lblIPAddress)
        Me.Controls.Add(Me.lblDeviceName)
        Me.Controls.Add(Me.lblDeviceN)
        Me.Controls.Add(Me.lblchannel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Device Info"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPor As System.Windows.Forms.Label
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents lblIP As System.Windows.Forms.Label
    Friend WithEvents lblIPAddress As System.Windows.Forms.Label
    Friend WithEvents lblDeviceName As System.Windows.Forms.Label
    Friend WithEvents lblDeviceN As System.Windows.Forms.Label
    Friend WithEvents lblchannel As System.Windows.Forms.Label
End Class
