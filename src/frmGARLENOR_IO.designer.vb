Namespace TordaNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGARLENOR_IO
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGARLENOR_IO))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dgvTemperature = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvLogic = New System.Windows.Forms.DataGridView()
        Me.Column9 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.lblNoIO = New System.Windows.Forms.Label()
        Me.lblNoIO2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Column17 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column15 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column16 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column18 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column19 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        CType(Me.dgvTemperature, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvLogic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Black
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Lime
        Me.Label2.Location = New System.Drawing.Point(16, 420)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(138, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "GARLENOR-IO Output Actions"
        '
        'dgvTemperature
        '
        Me.dgvTemperature.AllowUserToAddRows = False
        Me.dgvTemperature.AllowUserToDeleteRows = False
        Me.dgvTemperature.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTemperature.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column17, Me.Column14, Me.Column15, Me.Column16, Me.Column18, Me.Column19})
        Me.dgvTemperature.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvTemperature.Enabled = False
        Me.dgvTemperature.Location = New System.Drawing.Point(16, 436)
        Me.dgvTemperature.Name = "dgvTemperature"
        Me.dgvTemperature.Size = New System.Drawing.Size(568, 92)
        Me.dgvTemperature.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Lime
        Me.Label1.Location = New System.Drawing.Point(16, 280)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "GARLENOR-IO Input Actions"
        '
        'dgvLogic
        '
        Me.dgvLogic.AllowUserToAddRows = False
        Me.dgvLogic.AllowUserToDeleteRows = False
        Me.dgvLogic.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLogic.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column9, Me.Column10, Me.Column11, Me.Column12, Me.Column20, Me.Column13})
        Me.dgvLogic.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLogic.Enabled = False
        Me.dgvLogic.Location = New System.Drawing.Point(12, 300)
        Me.dgvLogic.Name = "dgvLogic"
        Me.dgvLogic.Size = New System.Drawing.Size(572, 92)
        Me.dgvLogic.TabIndex = 11
        '
        'Column9
        '
        Me.Column9.HeaderText = "Input"
        Me.Column9.Items.AddRange(New Object() {"None"})
        Me.Column9.Name = "Column9"
        Me.Column9.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column9.Width = 75
        '
        'Column10
        '
        Me.Column10.HeaderText = "State"
        Me.Column10.Items.AddRange(New Object() {"Goes High", "Goes Low"})
        Me.Column10.Name = "Column10"
        Me.Column10.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column10.Width = 85
        '
        'Column11
        '
        Me.Column11.HeaderText = "Action"
        Me.Column11.Items.AddRange(New Object() {"Change SP"})
        Me.Column11.Name = "Column11"
        Me.Column11.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column11.Width = 105
        '
        'Column12
        '
        Me.Column12.HeaderText = "State"
        Me.Column12.Items.AddRange(New Object() {"On", "Off"})
        Me.Column12.Name = "Column12"
        Me.Column12.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column12.Width = 60
        '
        'Column20
        '
        Me.Column20.HeaderText = "Setpoint"
        Me.Column20.Name = "Column20"
        Me.Column20.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column20.Width = 65
        '
        'Column13
        '
        Me.Column13.HeaderText = "Output Type"
        Me.Column13.Items.AddRange(New Object() {"Latching", "Non-Latching"})
        Me.Column13.Name = "Column13"
        Me.Column13.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(578, 182)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'btnUpload
        '
        Me.btnUpload.BackColor = System.Drawing.Color.SpringGreen
        Me.btnUpload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpload.Location = New System.Drawing.Point(468, 264)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(116, 28)
        Me.btnUpload.TabIndex = 16
        Me.btnUpload.Text = "Upload Program"
        Me.btnUpload.UseVisualStyleBackColor = False
        '
        'lblNoIO
        '
        Me.lblNoIO.AutoSize = True
        Me.lblNoIO.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoIO.ForeColor = System.Drawing.Color.Blue
        Me.lblNoIO.Location = New System.Drawing.Point(52, 212)
        Me.lblNoIO.Name = "lblNoIO"
        Me.lblNoIO.Size = New System.Drawing.Size(485, 29)
        Me.lblNoIO.TabIndex = 17
        Me.lblNoIO.Text = "GARLENOR-IO is not enabled on this controller."
        '
        'lblNoIO2
        '
        Me.lblNoIO2.AutoSize = True
        Me.lblNoIO2.Location = New System.Drawing.Point(56, 240)
        Me.lblNoIO2.Name = "lblNoIO2"
        Me.lblNoIO2.Size = New System.Drawing.Size(238, 13)
        Me.lblNoIO2.TabIndex = 18
        Me.lblNoIO2.Text = "Contact J-GARLENOR Scientific for upgrade information."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(72, 538)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(529, 13)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "GARLENOR-IO Output actions can also be part of a timed Ramping Program.    Go to Creat" & _
            "e Ramp from the main form."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(16, 532)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 20)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Note:"
        '
        'Column17
        '
        Me.Column17.HeaderText = "Condition"
        Me.Column17.Items.AddRange(New Object() {"None", "Above", "Below"})
        Me.Column17.Name = "Column17"
        Me.Column17.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column17.Width = 75
        '
        'Column14
        '
        Me.Column14.HeaderText = "Temperature"
        Me.Column14.Name = "Column14"
        Me.Column14.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column14.Width = 70
        '
        'Column15
        '
        Me.Column15.HeaderText = "Output"
        Me.Column15.Name = "Column15"
        Me.Column15.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column15.Width = 76
        '
        'Column16
        '
        Me.Column16.HeaderText = "State"
        Me.Column16.Items.AddRange(New Object() {"Turn On", "Turn Off"})
        Me.Column16.Name = "Column16"
        Me.Column16.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column16.Width = 80
        '
        'Column18
        '
        Me.Column18.HeaderText = "Output Type"
        Me.Column18.Items.AddRange(New Object() {"Latching", "Non-Latching"})
        Me.Column18.Name = "Column18"
        Me.Column18.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Column19
        '
        Me.Column19.HeaderText = "Suppress Until SP"
        Me.Column19.Name = "Column19"
        Me.Column19.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'frmGARLENOR_IO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PowderBlue
        Me.ClientSize = New System.Drawing.Size(619, 562)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblNoIO2)
        Me.Controls.Add(Me.lblNoIO)
        Me.Controls.Add(Me.btnUpload)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dgvTemperature)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgvLogic)
        Me.Name = "frmGARLENOR_IO"
        Me.Text = "GARLENOR-IO Cionfiguration Page"
        CType(Me.dgvTemperature, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvLogic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dgvTemperature As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvLogic As System.Windows.Forms.DataGridView
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnUpload As System.Windows.Forms.Button
    Friend WithEvents lblNoIO As System.Windows.Forms.Label
    Friend WithEvents lblNoIO2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Column17 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column15 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column18 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column19 As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
End Namespace
