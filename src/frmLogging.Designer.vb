Namespace TordaNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogging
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
        Me.ckbStandardLog = New System.Windows.Forms.CheckBox()
        Me.dgvLogging = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ckbDateAndTime = New System.Windows.Forms.CheckBox()
        Me.ckbMinutes = New System.Windows.Forms.CheckBox()
        Me.ckbSeconds = New System.Windows.Forms.CheckBox()
        Me.ckbTimeofDay = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnBegin = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txbSmartInterval = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txbSmartChange = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ckbSmartLog = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txbStandardInterval = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblProMode = New System.Windows.Forms.Label()
        Me.txbProQuestion = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.dgvLogging, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ckbStandardLog
        '
        Me.ckbStandardLog.AutoSize = True
        Me.ckbStandardLog.Checked = True
        Me.ckbStandardLog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbStandardLog.Location = New System.Drawing.Point(12, 24)
        Me.ckbStandardLog.Name = "ckbStandardLog"
        Me.ckbStandardLog.Size = New System.Drawing.Size(170, 17)
        Me.ckbStandardLog.TabIndex = 0
        Me.ckbStandardLog.Text = "Log at Standard Intervals"
        Me.ckbStandardLog.UseVisualStyleBackColor = True
        '
        'dgvLogging
        '
        Me.dgvLogging.AllowUserToAddRows = False
        Me.dgvLogging.AllowUserToDeleteRows = False
        Me.dgvLogging.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLogging.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column4, Me.Column3, Me.Column5})
        Me.dgvLogging.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLogging.Location = New System.Drawing.Point(8, 8)
        Me.dgvLogging.Name = "dgvLogging"
        Me.dgvLogging.Size = New System.Drawing.Size(624, 284)
        Me.dgvLogging.TabIndex = 1
        '
        'Column1
        '
        Me.Column1.HeaderText = "Controller"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 184
        '
        'Column2
        '
        Me.Column2.HeaderText = "Channel"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 170
        '
        'Column4
        '
        Me.Column4.HeaderText = "Log Data"
        Me.Column4.Name = "Column4"
        Me.Column4.Width = 72
        '
        'Column3
        '
        Me.Column3.HeaderText = "Log Setpoint"
        Me.Column3.Name = "Column3"
        Me.Column3.Width = 78
        '
        'Column5
        '
        Me.Column5.HeaderText = "Log Power"
        Me.Column5.Name = "Column5"
        Me.Column5.Width = 72
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Gainsboro
        Me.GroupBox1.Controls.Add(Me.ckbDateAndTime)
        Me.GroupBox1.Controls.Add(Me.ckbMinutes)
        Me.GroupBox1.Controls.Add(Me.ckbSeconds)
        Me.GroupBox1.Controls.Add(Me.ckbTimeofDay)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.btnBegin)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txbSmartInterval)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txbSmartChange)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.ckbSmartLog)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txbStandardInterval)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ckbStandardLog)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(652, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(328, 344)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Log Style"
        '
        'ckbDateAndTime
        '
        Me.ckbDateAndTime.AutoSize = True
        Me.ckbDateAndTime.Location = New System.Drawing.Point(32, 276)
        Me.ckbDateAndTime.Name = "ckbDateAndTime"
        Me.ckbDateAndTime.Size = New System.Drawing.Size(263, 17)
        Me.ckbDateAndTime.TabIndex = 17
        Me.ckbDateAndTime.Text = "Date && Time (i.e., 5/21/2016 4:15:32 PM)"
        Me.ckbDateAndTime.UseVisualStyleBackColor = True
        '
        'ckbMinutes
        '
        Me.ckbMinutes.AutoSize = True
        Me.ckbMinutes.Location = New System.Drawing.Point(32, 236)
        Me.ckbMinutes.Name = "ckbMinutes"
        Me.ckbMinutes.Size = New System.Drawing.Size(192, 17)
        Me.ckbMinutes.TabIndex = 16
        Me.ckbMinutes.Text = "Minutes from Start (i.e., 2.07)"
        Me.ckbMinutes.UseVisualStyleBackColor = True
        '
        'ckbSeconds
        '
        Me.ckbSeconds.AutoSize = True
        Me.ckbSeconds.Checked = True
        Me.ckbSeconds.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbSeconds.Location = New System.Drawing.Point(32, 216)
        Me.ckbSeconds.Name = "ckbSeconds"
        Me.ckbSeconds.Size = New System.Drawing.Size(193, 17)
        Me.ckbSeconds.TabIndex = 15
        Me.ckbSeconds.Text = "Seconds from Start (i.e., 124)"
        Me.ckbSeconds.UseVisualStyleBackColor = True
        '
        'ckbTimeofDay
        '
        Me.ckbTimeofDay.AutoSize = True
        Me.ckbTimeofDay.Location = New System.Drawing.Point(32, 256)
        Me.ckbTimeofDay.Name = "ckbTimeofDay"
        Me.ckbTimeofDay.Size = New System.Drawing.Size(195, 17)
        Me.ckbTimeofDay.TabIndex = 14
        Me.ckbTimeofDay.Text = "Time of day (i.e., 4:50:35 PM)"
        Me.ckbTimeofDay.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 196)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Log Time as:"
        '
        'btnBegin
        '
        Me.btnBegin.BackColor = System.Drawing.Color.DarkOliveGreen
        Me.btnBegin.ForeColor = System.Drawing.Color.White
        Me.btnBegin.Location = New System.Drawing.Point(88, 308)
        Me.btnBegin.Name = "btnBegin"
        Me.btnBegin.Size = New System.Drawing.Size(92, 28)
        Me.btnBegin.TabIndex = 12
        Me.btnBegin.Text = "Begin"
        Me.btnBegin.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(160, 164)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "seconds (Min = 1.0)"
        '
        'txbSmartInterval
        '
        Me.txbSmartInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbSmartInterval.Location = New System.Drawing.Point(116, 160)
        Me.txbSmartInterval.Name = "txbSmartInterval"
        Me.txbSmartInterval.Size = New System.Drawing.Size(40, 20)
        Me.txbSmartInterval.TabIndex = 9
        Me.txbSmartInterval.Text = "60"
        Me.txbSmartInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(24, 164)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(91, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Log points every :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(216, 140)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "oC (Min = 0.1)"
        '
        'txbSmartChange
        '
        Me.txbSmartChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbSmartChange.Location = New System.Drawing.Point(172, 136)
        Me.txbSmartChange.Name = "txbSmartChange"
        Me.txbSmartChange.Size = New System.Drawing.Size(40, 20)
        Me.txbSmartChange.TabIndex = 6
        Me.txbSmartChange.Text = "0.5"
        Me.txbSmartChange.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 140)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(145, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Immediately log a change of :"
        '
        'ckbSmartLog
        '
        Me.ckbSmartLog.AutoSize = True
        Me.ckbSmartLog.Location = New System.Drawing.Point(12, 112)
        Me.ckbSmartLog.Name = "ckbSmartLog"
        Me.ckbSmartLog.Size = New System.Drawing.Size(133, 17)
        Me.ckbSmartLog.TabIndex = 4
        Me.ckbSmartLog.Text = "Use Smart Logging"
        Me.ckbSmartLog.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(168, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "seconds (Min = 1.0)"
        '
        'txbStandardInterval
        '
        Me.txbStandardInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbStandardInterval.Location = New System.Drawing.Point(124, 44)
        Me.txbStandardInterval.Name = "txbStandardInterval"
        Me.txbStandardInterval.Size = New System.Drawing.Size(40, 20)
        Me.txbStandardInterval.TabIndex = 2
        Me.txbStandardInterval.Text = "20"
        Me.txbStandardInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Log points every :"
        '
        'lblProMode
        '
        Me.lblProMode.AutoSize = True
        Me.lblProMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProMode.ForeColor = System.Drawing.Color.Yellow
        Me.lblProMode.Location = New System.Drawing.Point(676, 372)
        Me.lblProMode.Name = "lblProMode"
        Me.lblProMode.Size = New System.Drawing.Size(139, 13)
        Me.lblProMode.TabIndex = 3
        Me.lblProMode.Text = "ProMode : Not Enabled"
        '
        'txbProQuestion
        '
        Me.txbProQuestion.BackColor = System.Drawing.Color.Black
        Me.txbProQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbProQuestion.ForeColor = System.Drawing.Color.Yellow
        Me.txbProQuestion.Location = New System.Drawing.Point(824, 368)
        Me.txbProQuestion.Name = "txbProQuestion"
        Me.txbProQuestion.Size = New System.Drawing.Size(92, 20)
        Me.txbProQuestion.TabIndex = 4
        Me.txbProQuestion.Text = "What is this?"
        Me.txbProQuestion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txbProQuestion, "What is ProMode?")
        '
        'frmLogging
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ClientSize = New System.Drawing.Size(987, 397)
        Me.Controls.Add(Me.txbProQuestion)
        Me.Controls.Add(Me.lblProMode)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.dgvLogging)
        Me.Name = "frmLogging"
        Me.Text = "Data Logging Setup"
        CType(Me.dgvLogging, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ckbStandardLog As System.Windows.Forms.CheckBox
    Friend WithEvents dgvLogging As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txbStandardInterval As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txbSmartInterval As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txbSmartChange As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ckbSmartLog As System.Windows.Forms.CheckBox
    Friend WithEvents btnBegin As System.Windows.Forms.Button
    Friend WithEvents ckbMinutes As System.Windows.Forms.CheckBox
    Friend WithEvents ckbSeconds As System.Windows.Forms.CheckBox
    Friend WithEvents ckbTimeofDay As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents lblProMode As System.Windows.Forms.Label
    Friend WithEvents txbProQuestion As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ckbDateAndTime As System.Windows.Forms.CheckBox
End Class
End Namespace
