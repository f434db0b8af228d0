<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfirmation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfirmation))
        Me.dgvDBFrom = New System.Windows.Forms.DataGridView
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnOverwriteCurrentRecord = New System.Windows.Forms.Button
        Me.btnSkipAllRecords = New System.Windows.Forms.Button
        Me.btnOverwriteAllRecords = New System.Windows.Forms.Button
        Me.btnSkipCurrentRecord = New System.Windows.Forms.Button
        Me.btnStopImportProcedure = New System.Windows.Forms.Button
        Me.dgvDBTo = New System.Windows.Forms.DataGridView
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.dgvDBFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDBTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvDBFrom
        '
        Me.dgvDBFrom.AllowUserToAddRows = False
        Me.dgvDBFrom.AllowUserToDeleteRows = False
        Me.dgvDBFrom.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvDBFrom.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDBFrom.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvDBFrom.Location = New System.Drawing.Point(8, 61)
        Me.dgvDBFrom.Name = "dgvDBFrom"
        Me.dgvDBFrom.RowHeadersVisible = False
        Me.dgvDBFrom.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvDBFrom.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDBFrom.Size = New System.Drawing.Size(693, 99)
        Me.dgvDBFrom.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 170)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(699, 14)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "With this record?"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(5, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(655, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Current version of 'CMS' is already contains the following data."
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(5, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(635, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Would you like to replace the existing record"
        '
        'btnOverwriteCurrentRecord
        '
        Me.btnOverwriteCurrentRecord.BackColor = System.Drawing.SystemColors.Control
        Me.btnOverwriteCurrentRecord.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOverwriteCurrentRecord.Location = New System.Drawing.Point(7, 279)
        Me.btnOverwriteCurrentRecord.Name = "btnOverwriteCurrentRecord"
        Me.btnOverwriteCurrentRecord.Size = New System.Drawing.Size(203, 32)
        Me.btnOverwriteCurrentRecord.TabIndex = 172
        Me.btnOverwriteCurrentRecord.Text = "Overwrite Current Record"
        Me.btnOverwriteCurrentRecord.UseCompatibleTextRendering = True
        Me.btnOverwriteCurrentRecord.UseVisualStyleBackColor = True
        '
        'btnSkipAllRecords
        '
        Me.btnSkipAllRecords.BackColor = System.Drawing.SystemColors.Control
        Me.btnSkipAllRecords.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSkipAllRecords.Location = New System.Drawing.Point(216, 311)
        Me.btnSkipAllRecords.Name = "btnSkipAllRecords"
        Me.btnSkipAllRecords.Size = New System.Drawing.Size(196, 32)
        Me.btnSkipAllRecords.TabIndex = 173
        Me.btnSkipAllRecords.Text = "Skip All Records"
        Me.btnSkipAllRecords.UseCompatibleTextRendering = True
        Me.btnSkipAllRecords.UseVisualStyleBackColor = True
        '
        'btnOverwriteAllRecords
        '
        Me.btnOverwriteAllRecords.BackColor = System.Drawing.SystemColors.Control
        Me.btnOverwriteAllRecords.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOverwriteAllRecords.Location = New System.Drawing.Point(216, 279)
        Me.btnOverwriteAllRecords.Name = "btnOverwriteAllRecords"
        Me.btnOverwriteAllRecords.Size = New System.Drawing.Size(196, 32)
        Me.btnOverwriteAllRecords.TabIndex = 174
        Me.btnOverwriteAllRecords.Text = "Overwrite All Records"
        Me.btnOverwriteAllRecords.UseCompatibleTextRendering = True
        Me.btnOverwriteAllRecords.UseVisualStyleBackColor = True
        '
        'btnSkipCurrentRecord
        '
        Me.btnSkipCurrentRecord.BackColor = System.Drawing.SystemColors.Control
        Me.btnSkipCurrentRecord.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSkipCurrentRecord.Location = New System.Drawing.Point(7, 311)
        Me.btnSkipCurrentRecord.Name = "btnSkipCurrentRecord"
        Me.btnSkipCurrentRecord.Size = New System.Drawing.Size(203, 32)
        Me.btnSkipCurrentRecord.TabIndex = 175
        Me.btnSkipCurrentRecord.Text = "Skip Current Record"
        Me.btnSkipCurrentRecord.UseCompatibleTextRendering = True
        Me.btnSkipCurrentRecord.UseVisualStyleBackColor = True
        '
        'btnStopImportProcedure
        '
        Me.btnStopImportProcedure.BackColor = System.Drawing.SystemColors.Control
        Me.btnStopImportProcedure.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStopImportProcedure.ImageKey = "(none)"
        Me.btnStopImportProcedure.Location = New System.Drawing.Point(497, 311)
        Me.btnStopImportProcedure.Name = "btnStopImportProcedure"
        Me.btnStopImportProcedure.Size = New System.Drawing.Size(207, 29)
        Me.btnStopImportProcedure.TabIndex = 176
        Me.btnStopImportProcedure.Text = "Stop Import Process"
        Me.btnStopImportProcedure.UseCompatibleTextRendering = True
        Me.btnStopImportProcedure.UseVisualStyleBackColor = True
        '
        'dgvDBTo
        '
        Me.dgvDBTo.AllowUserToAddRows = False
        Me.dgvDBTo.AllowUserToDeleteRows = False
        Me.dgvDBTo.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvDBTo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDBTo.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvDBTo.Location = New System.Drawing.Point(6, 187)
        Me.dgvDBTo.Name = "dgvDBTo"
        Me.dgvDBTo.RowHeadersVisible = False
        Me.dgvDBTo.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvDBTo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDBTo.Size = New System.Drawing.Size(698, 86)
        Me.dgvDBTo.TabIndex = 177
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(5, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(655, 15)
        Me.Label1.TabIndex = 178
        Me.Label1.Text = "If you overwrite the following data, the whole page will be overwritten, and this " & _
            "may loss current settings of the liveview page."
        '
        'frmConfirmation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(716, 369)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgvDBTo)
        Me.Controls.Add(Me.btnStopImportProcedure)
        Me.Controls.Add(Me.btnSkipCurrentRecord)
        Me.Controls.Add(Me.btnOverwriteAllRecords)
        Me.Controls.Add(Me.btnSkipAllRecords)
        Me.Controls.Add(Me.btnOverwriteCurrentRecord)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dgvDBFrom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfirmation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importing Backup"
        CType(Me.dgvDBFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDBTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvDBFrom As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnOverwriteCurrentRecord As System.Windows.Forms.Button
    Friend WithEvents btnSkipAllRecords As System.Windows.Forms.Button
    Friend WithEvents btnOverwriteAllRecords As System.Windows.Forms.Button
    Friend WithEvents btnSkipCurrentRecord As System.Windows.Forms.Button
    Friend WithEvents btnStopImportProcedure As System.Windows.Forms.Button
    Friend WithEvents dgvDBTo As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
