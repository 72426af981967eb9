Namespace TordaNo
Partial Class frmparameters
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.mnuLoadDefaults = New System.Windows.Forms.MenuItem
        Me.tabParameters = New System.Windows.Forms.TabControl
        Me.TabMain = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label77 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.dataLTAlarm = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.dataLowTemperatureAlarm = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.dataHTAction = New System.Windows.Forms.ListBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.dataHTAlarm = New System.Windows.Forms.ListBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.dataHighTemperatureAlarm = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.gbxCommSettings = New System.Windows.Forms.GroupBox
        Me.dataAddress = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.dataMeterName = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TabLevel1 = New System.Windows.Forms.TabPage
        Me.gbxRamping = New System.Windows.Forms.GroupBox
        Me.dataRampRate = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.dataRampingState = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.dataSoakTime = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.dataAutoTune = New System.Windows.Forms.TextBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.dataCycleTime2 = New System.Windows.Forms.TextBox
        Me.dataBand2 = New System.Windows.Forms.TextBox
        Me.dataSetPoint2 = New System.Windows.Forms.TextBox
        Me.dataSetpointLock = New System.Windows.Forms.TextBox
        Me.dataOffset = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.DataCycleTime = New System.Windows.Forms.TextBox
        Me.DataDAC = New System.Windows.Forms.TextBox
        Me.dataDerTime = New System.Windows.Forms.TextBox
        Me.dataIntTime = New System.Windows.Forms.TextBox
        Me.dataPropBand = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.TabLevel2 = New System.Windows.Forms.TabPage
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.Label73 = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.dataUnits = New System.Windows.Forms.TextBox
        Me.dataSensor = New System.Windows.Forms.TextBox
        Me.dataMeterMin = New System.Windows.Forms.TextBox
        Me.dataMeterMax = New System.Windows.Forms.TextBox
        Me.dataResolution = New System.Windows.Forms.TextBox
        Me.Label69 = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.dataSecondSP2Mode = New System.Windows.Forms.TextBox
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.dataSP2Mode = New System.Windows.Forms.TextBox
        Me.dataSP2OutputLimit = New System.Windows.Forms.TextBox
        Me.dataSP1OutputLimit = New System.Windows.Forms.TextBox
        Me.dataManualOutput = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.TabLevel3 = New System.Windows.Forms.TabPage
        Me.lblSP1Device = New System.Windows.Forms.LinkLabel
        Me.btnUnlockZero = New System.Windows.Forms.Button
        Me.btnUnlockSpan = New System.Windows.Forms.Button
        Me.llbZeroOffset = New System.Windows.Forms.LinkLabel
        Me.llbSpan = New System.Windows.Forms.LinkLabel
        Me.dataVersion = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.llbSP = New System.Windows.Forms.LinkLabel
        Me.lblSpanMessage = New System.Windows.Forms.Label
        Me.lblZeroMessage = New System.Windows.Forms.Label
        Me.Label76 = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.dataZero = New System.Windows.Forms.TextBox
        Me.dataSpan = New System.Windows.Forms.TextBox
        Me.dataLEDMode = New System.Windows.Forms.TextBox
        Me.dataOutputMode = New System.Windows.Forms.TextBox
        Me.dataBurnOut = New System.Windows.Forms.TextBox
        Me.dataSP2Device = New System.Windows.Forms.TextBox
        Me.dataSP1Device = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.TabLevel4 = New System.Windows.Forms.TabPage
        Me.llbLockLevel = New System.Windows.Forms.LinkLabel
        Me.btnLockLevel = New System.Windows.Forms.Button
        Me.lblLockLevel = New System.Windows.Forms.Label
        Me.dataDerivativeSensitivity = New System.Windows.Forms.TextBox
        Me.dataDisplayAveraging = New System.Windows.Forms.TextBox
        Me.dataAlarmMode = New System.Windows.Forms.TextBox
        Me.dataLockLevel = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.TabJ_GARLENOR = New System.Windows.Forms.TabPage
        Me.Label48 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnSaveSet3 = New System.Windows.Forms.Button
        Me.btnUploadSet3 = New System.Windows.Forms.Button
        Me.paraSet3Text = New System.Windows.Forms.TextBox
        Me.Label97 = New System.Windows.Forms.Label
        Me.Label98 = New System.Windows.Forms.Label
        Me.Label99 = New System.Windows.Forms.Label
        Me.Label100 = New System.Windows.Forms.Label
        Me.Label101 = New System.Windows.Forms.Label
        Me.paraSet3CycleTime = New System.Windows.Forms.TextBox
        Me.paraSet3DAC = New System.Windows.Forms.TextBox
        Me.paraSet3DerTime = New System.Windows.Forms.TextBox
        Me.paraSet3IntTime = New System.Windows.Forms.TextBox
        Me.paraSet3Propband = New System.Windows.Forms.TextBox
        Me.Label102 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btnSaveSet2 = New System.Windows.Forms.Button
        Me.btnUploadSet2 = New System.Windows.Forms.Button
        Me.paraSet2Text = New System.Windows.Forms.TextBox
        Me.Label91 = New System.Windows.Forms.Label
        Me.Label92 = New System.Windows.Forms.Label
        Me.Label93 = New System.Windows.Forms.Label
        Me.Label94 = New System.Windows.Forms.Label
        Me.Label95 = New System.Windows.Forms.Label
        Me.paraSet2CycleTime = New System.Windows.Forms.TextBox
        Me.paraSet2DAC = New System.Windows.Forms.TextBox
        Me.paraSet2DerTime = New System.Windows.Forms.TextBox
        Me.paraSet2IntTime = New System.Windows.Forms.TextBox
        Me.paraSet2PropBand = New System.Windows.Forms.TextBox
        Me.Label96 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnSaveSet1 = New System.Windows.Forms.Button
        Me.btnUploadSet1 = New System.Windows.Forms.Button
        Me.paraSet1Text = New System.Windows.Forms.TextBox
        Me.Label89 = New System.Windows.Forms.Label
        Me.Label90 = New System.Windows.Forms.Label
        Me.Label86 = New System.Windows.Forms.Label
        Me.Label87 = New System.Windows.Forms.Label
        Me.Label88 = New System.Windows.Forms.Label
        Me.paraSet1CycleTime = New System.Windows.Forms.TextBox
        Me.paraSet1DAC = New System.Windows.Forms.TextBox
        Me.paraSet1DerTime = New System.Windows.Forms.TextBox
        Me.paraSet1IntTime = New System.Windows.Forms.TextBox
        Me.paraSet1PropBand = New System.Windows.Forms.TextBox
        Me.Label85 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.lblSaving = New System.Windows.Forms.Label
        Me.btnLoadParameters = New System.Windows.Forms.Button
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.lblTransferProgress = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tabParameters.SuspendLayout()
        Me.TabMain.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.gbxCommSettings.SuspendLayout()
        Me.TabLevel1.SuspendLayout()
        Me.gbxRamping.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabLevel2.SuspendLayout()
        Me.TabLevel3.SuspendLayout()
        Me.TabLevel4.SuspendLayout()
        Me.TabJ_GARLENOR.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem7})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExit})
        Me.MenuItem1.Text = "File"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 0
        Me.mnuExit.Text = "Exit"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 1
        Me.MenuItem7.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuLoadDefaults})
        Me.MenuItem7.Text = "Default Settings"
        '
        'mnuLoadDefaults
        '
        Me.mnuLoadDefaults.Index = 0
        Me.mnuLoadDefaults.Text = "Load Meter Defaults"
        '
        'tabParameters
        '
        Me.tabParameters.Controls.Add(Me.TabMain)
        Me.tabParameters.Controls.Add(Me.TabLevel1)
        Me.tabParameters.Controls.Add(Me.TabLevel2)
        Me.tabParameters.Controls.Add(Me.TabLevel3)
        Me.tabParameters.Controls.Add(Me.TabLevel4)
        Me.tabParameters.Controls.Add(Me.TabJ_GARLENOR)
        Me.tabParameters.Location = New System.Drawing.Point(0, 48)
        Me.tabParameters.Name = "tabParameters"
        Me.tabParameters.SelectedIndex = 0
        Me.tabParameters.Size = New System.Drawing.Size(664, 304)
        Me.tabParameters.TabIndex = 0
        Me.tabParameters.Tag = "Tabcontrol"
        '
        'TabMain
        '
        Me.TabMain.BackColor = System.Drawing.SystemColors.Control
        Me.TabMain.Controls.Add(Me.GroupBox7)
        Me.TabMain.Controls.Add(Me.GroupBox3)
        Me.TabMain.Controls.Add(Me.gbxCommSettings)
        Me.TabMain.Controls.Add(Me.Label46)
        Me.TabMain.Controls.Add(Me.dataMeterName)
        Me.TabMain.Controls.Add(Me.Label6)
        Me.TabMain.Location = New System.Drawing.Point(4, 22)
        Me.TabMain.Name = "TabMain"
        Me.TabMain.Size = New System.Drawing.Size(656, 278)
        Me.TabMain.TabIndex = 1
        Me.TabMain.Tag = "Tabpage"
        Me.TabMain.Text = "Main"
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox7.Controls.Add(Me.Label77)
        Me.GroupBox7.Controls.Add(Me.Label47)
        Me.GroupBox7.Controls.Add(Me.dataLTAlarm)
        Me.GroupBox7.Controls.Add(Me.Label1)
        Me.GroupBox7.Controls.Add(Me.Label5)
        Me.GroupBox7.Controls.Add(Me.dataLowTemperatureAlarm)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(336, 144)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(300, 112)
        Me.GroupBox7.TabIndex = 24
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Low Temperature Alarm"
        '
        'Label77
        '
        Me.Label77.Location = New System.Drawing.Point(12, 20)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(72, 36)
        Me.Label77.TabIndex = 29
        Me.Label77.Text = "Low Alarm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Value :"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(132, 72)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(44, 12)
        Me.Label47.TabIndex = 26
        Me.Label47.Text = "Alarm"
        '
        'dataLTAlarm
        '
        Me.dataLTAlarm.Items.AddRange(New Object() {"Disabled", "Enabled"})
        Me.dataLTAlarm.Location = New System.Drawing.Point(184, 68)
        Me.dataLTAlarm.Name = "dataLTAlarm"
        Me.dataLTAlarm.Size = New System.Drawing.Size(76, 30)
        Me.dataLTAlarm.TabIndex = 25
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(76, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 16)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "C"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(68, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(12, 15)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "o"
        '
        'dataLowTemperatureAlarm
        '
        Me.dataLowTemperatureAlarm.Location = New System.Drawing.Point(24, 72)
        Me.dataLowTemperatureAlarm.Name = "dataLowTemperatureAlarm"
        Me.dataLowTemperatureAlarm.Size = New System.Drawing.Size(44, 20)
        Me.dataLowTemperatureAlarm.TabIndex = 2
        Me.dataLowTemperatureAlarm.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Tomato
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.dataHTAction)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.dataHTAlarm)
        Me.GroupBox3.Controls.Add(Me.Label49)
        Me.GroupBox3.Controls.Add(Me.dataHighTemperatureAlarm)
        Me.GroupBox3.Controls.Add(Me.Label50)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(12, 144)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(300, 112)
        Me.GroupBox3.TabIndex = 23
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "High Temperature Alarm"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(12, 20)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(72, 36)
        Me.Label36.TabIndex = 27
        Me.Label36.Text = "High Alarm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Value :"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(132, 68)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(44, 12)
        Me.Label35.TabIndex = 26
        Me.Label35.Text = "Action"
        '
        'dataHTAction
        '
        Me.dataHTAction.Items.AddRange(New Object() {"Latching", "Non-Latching"})
        Me.dataHTAction.Location = New System.Drawing.Point(180, 68)
        Me.dataHTAction.Name = "dataHTAction"
        Me.dataHTAction.Size = New System.Drawing.Size(100, 30)
        Me.dataHTAction.TabIndex = 25
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(156, 24)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(44, 12)
        Me.Label28.TabIndex = 24
        Me.Label28.Text = "Alarm"
        '
        'dataHTAlarm
        '
        Me.dataHTAlarm.Items.AddRange(New Object() {"Disabled", "Enabled"})
        Me.dataHTAlarm.Location = New System.Drawing.Point(204, 24)
        Me.dataHTAlarm.Name = "dataHTAlarm"
        Me.dataHTAlarm.Size = New System.Drawing.Size(76, 30)
        Me.dataHTAlarm.TabIndex = 23
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(72, 72)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(16, 16)
        Me.Label49.TabIndex = 19
        Me.Label49.Text = "C"
        '
        'dataHighTemperatureAlarm
        '
        Me.dataHighTemperatureAlarm.Location = New System.Drawing.Point(20, 72)
        Me.dataHighTemperatureAlarm.Name = "dataHighTemperatureAlarm"
        Me.dataHighTemperatureAlarm.Size = New System.Drawing.Size(44, 20)
        Me.dataHighTemperatureAlarm.TabIndex = 3
        Me.dataHighTemperatureAlarm.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(64, 64)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(12, 15)
        Me.Label50.TabIndex = 18
        Me.Label50.Text = "o"
        '
        'gbxCommSettings
        '
        Me.gbxCommSettings.Controls.Add(Me.dataAddress)
        Me.gbxCommSettings.Controls.Add(Me.Label3)
        Me.gbxCommSettings.Controls.Add(Me.Label2)
        Me.gbxCommSettings.Controls.Add(Me.Label4)
        Me.gbxCommSettings.Location = New System.Drawing.Point(16, 16)
        Me.gbxCommSettings.Name = "gbxCommSettings"
        Me.gbxCommSettings.Size = New System.Drawing.Size(396, 56)
        Me.gbxCommSettings.TabIndex = 20
        Me.gbxCommSettings.TabStop = False
        Me.gbxCommSettings.Text = "Communication Settings"
        '
        'dataAddress
        '
        Me.dataAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataAddress.Location = New System.Drawing.Point(92, 24)
        Me.dataAddress.Name = "dataAddress"
        Me.dataAddress.ReadOnly = True
        Me.dataAddress.Size = New System.Drawing.Size(56, 23)
        Me.dataAddress.TabIndex = 5
        Me.dataAddress.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(300, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Data:  18N1"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(188, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Baud:  9600"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 20)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Address :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(340, 96)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(144, 16)
        Me.Label46.TabIndex = 15
        Me.Label46.Text = "Text description of process"
        '
        'dataMeterName
        '
        Me.dataMeterName.Location = New System.Drawing.Point(172, 92)
        Me.dataMeterName.Name = "dataMeterName"
        Me.dataMeterName.Size = New System.Drawing.Size(168, 20)
        Me.dataMeterName.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 92)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(164, 20)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Meter Name :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabLevel1
        '
        Me.TabLevel1.Controls.Add(Me.gbxRamping)
        Me.TabLevel1.Controls.Add(Me.GroupBox2)
        Me.TabLevel1.Controls.Add(Me.Label67)
        Me.TabLevel1.Controls.Add(Me.Label62)
        Me.TabLevel1.Controls.Add(Me.Label60)
        Me.TabLevel1.Controls.Add(Me.Label61)
        Me.TabLevel1.Controls.Add(Me.dataCycleTime2)
        Me.TabLevel1.Controls.Add(Me.dataBand2)
        Me.TabLevel1.Controls.Add(Me.dataSetPoint2)
        Me.TabLevel1.Controls.Add(Me.dataSetpointLock)
        Me.TabLevel1.Controls.Add(Me.dataOffset)
        Me.TabLevel1.Controls.Add(Me.GroupBox1)
        Me.TabLevel1.Controls.Add(Me.Label20)
        Me.TabLevel1.Controls.Add(Me.Label19)
        Me.TabLevel1.Controls.Add(Me.Label18)
        Me.TabLevel1.Controls.Add(Me.Label14)
        Me.TabLevel1.Controls.Add(Me.Label13)
        Me.TabLevel1.Controls.Add(Me.Label58)
        Me.TabLevel1.Controls.Add(Me.Label59)
        Me.TabLevel1.Location = New System.Drawing.Point(4, 22)
        Me.TabLevel1.Name = "TabLevel1"
        Me.TabLevel1.Size = New System.Drawing.Size(656, 278)
        Me.TabLevel1.TabIndex = 2
        Me.TabLevel1.Tag = "Tabpage"
        Me.TabLevel1.Text = "Level 1"
        '
        'gbxRamping
        '
        Me.gbxRamping.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gbxRamping.Controls.Add(Me.dataRampRate)
        Me.gbxRamping.Controls.Add(Me.Label15)
        Me.gbxRamping.Controls.Add(Me.Label56)
        Me.gbxRamping.Controls.Add(Me.dataRampingState)
        Me.gbxRamping.Controls.Add(Me.Label16)
        Me.gbxRamping.Controls.Add(Me.dataSoakTime)
        Me.gbxRamping.Controls.Add(Me.Label17)
        Me.gbxRamping.Controls.Add(Me.Label57)
        Me.gbxRamping.Location = New System.Drawing.Point(316, 72)
        Me.gbxRamping.Name = "gbxRamping"
        Me.gbxRamping.Size = New System.Drawing.Size(324, 112)
        Me.gbxRamping.TabIndex = 45
        Me.gbxRamping.TabStop = False
        Me.gbxRamping.Text = "Temperature Ramping   (3300 meter only)"
        '
        'dataRampRate
        '
        Me.dataRampRate.Location = New System.Drawing.Point(156, 28)
        Me.dataRampRate.Name = "dataRampRate"
        Me.dataRampRate.Size = New System.Drawing.Size(56, 20)
        Me.dataRampRate.TabIndex = 2
        Me.dataRampRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(8, 28)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(144, 20)
        Me.Label15.TabIndex = 20
        Me.Label15.Text = "Setpoint Ramp Rate :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(216, 28)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(76, 16)
        Me.Label56.TabIndex = 35
        Me.Label56.Text = "Degrees/Hour"
        '
        'dataRampingState
        '
        Me.dataRampingState.Location = New System.Drawing.Point(156, 56)
        Me.dataRampingState.Name = "dataRampingState"
        Me.dataRampingState.Size = New System.Drawing.Size(56, 20)
        Me.dataRampingState.TabIndex = 3
        Me.dataRampingState.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(20, 56)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(132, 20)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "Ramping :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dataSoakTime
        '
        Me.dataSoakTime.Location = New System.Drawing.Point(156, 84)
        Me.dataSoakTime.Name = "dataSoakTime"
        Me.dataSoakTime.Size = New System.Drawing.Size(72, 20)
        Me.dataSoakTime.TabIndex = 4
        Me.dataSoakTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(20, 84)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(132, 20)
        Me.Label17.TabIndex = 22
        Me.Label17.Text = "Soak Time :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(236, 88)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(44, 16)
        Me.Label57.TabIndex = 36
        Me.Label57.Text = "Minutes"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.PowderBlue
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.dataAutoTune)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(292, 44)
        Me.GroupBox2.TabIndex = 44
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Automatic Determination of Heater Constants"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(16, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 20)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "AutoTune :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dataAutoTune
        '
        Me.dataAutoTune.Location = New System.Drawing.Point(88, 20)
        Me.dataAutoTune.Name = "dataAutoTune"
        Me.dataAutoTune.Size = New System.Drawing.Size(88, 20)
        Me.dataAutoTune.TabIndex = 0
        Me.dataAutoTune.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(532, 44)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(120, 16)
        Me.Label67.TabIndex = 42
        Me.Label67.Text = "Lock setpoint on meter"
        '
        'Label62
        '
        Me.Label62.Location = New System.Drawing.Point(560, 252)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(48, 16)
        Me.Label62.TabIndex = 41
        Me.Label62.Text = "Seconds"
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(544, 224)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(16, 16)
        Me.Label60.TabIndex = 40
        Me.Label60.Text = "C"
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(536, 216)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(12, 15)
        Me.Label61.TabIndex = 39
        Me.Label61.Text = "o"
        '
        'dataCycleTime2
        '
        Me.dataCycleTime2.Location = New System.Drawing.Point(472, 248)
        Me.dataCycleTime2.Name = "dataCycleTime2"
        Me.dataCycleTime2.Size = New System.Drawing.Size(80, 20)
        Me.dataCycleTime2.TabIndex = 7
        Me.dataCycleTime2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataBand2
        '
        Me.dataBand2.Location = New System.Drawing.Point(472, 220)
        Me.dataBand2.Name = "dataBand2"
        Me.dataBand2.Size = New System.Drawing.Size(56, 20)
        Me.dataBand2.TabIndex = 6
        Me.dataBand2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataSetPoint2
        '
        Me.dataSetPoint2.Location = New System.Drawing.Point(472, 192)
        Me.dataSetPoint2.Name = "dataSetPoint2"
        Me.dataSetPoint2.Size = New System.Drawing.Size(56, 20)
        Me.dataSetPoint2.TabIndex = 5
        Me.dataSetPoint2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataSetpointLock
        '
        Me.dataSetpointLock.Location = New System.Drawing.Point(472, 40)
        Me.dataSetpointLock.Name = "dataSetpointLock"
        Me.dataSetpointLock.Size = New System.Drawing.Size(56, 20)
        Me.dataSetpointLock.TabIndex = 1
        Me.dataSetpointLock.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataOffset
        '
        Me.dataOffset.Location = New System.Drawing.Point(472, 12)
        Me.dataOffset.Name = "dataOffset"
        Me.dataOffset.Size = New System.Drawing.Size(56, 20)
        Me.dataOffset.TabIndex = 0
        Me.dataOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.Label54)
        Me.GroupBox1.Controls.Add(Me.Label55)
        Me.GroupBox1.Controls.Add(Me.Label53)
        Me.GroupBox1.Controls.Add(Me.Label52)
        Me.GroupBox1.Controls.Add(Me.Label51)
        Me.GroupBox1.Controls.Add(Me.DataCycleTime)
        Me.GroupBox1.Controls.Add(Me.DataDAC)
        Me.GroupBox1.Controls.Add(Me.dataDerTime)
        Me.GroupBox1.Controls.Add(Me.dataIntTime)
        Me.GroupBox1.Controls.Add(Me.dataPropBand)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 60)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(292, 176)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tuning Parameters"
        '
        'Label54
        '
        Me.Label54.Location = New System.Drawing.Point(204, 40)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(16, 16)
        Me.Label54.TabIndex = 36
        Me.Label54.Text = "C"
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(196, 32)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(12, 15)
        Me.Label55.TabIndex = 35
        Me.Label55.Text = "o"
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(232, 152)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(48, 16)
        Me.Label53.TabIndex = 34
        Me.Label53.Text = "Seconds"
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(196, 96)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(48, 16)
        Me.Label52.TabIndex = 33
        Me.Label52.Text = "Seconds"
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(196, 68)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(44, 16)
        Me.Label51.TabIndex = 32
        Me.Label51.Text = "Minutes"
        '
        'DataCycleTime
        '
        Me.DataCycleTime.Location = New System.Drawing.Point(148, 148)
        Me.DataCycleTime.Name = "DataCycleTime"
        Me.DataCycleTime.Size = New System.Drawing.Size(80, 20)
        Me.DataCycleTime.TabIndex = 4
        Me.DataCycleTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DataDAC
        '
        Me.DataDAC.Location = New System.Drawing.Point(148, 120)
        Me.DataDAC.Name = "DataDAC"
        Me.DataDAC.Size = New System.Drawing.Size(44, 20)
        Me.DataDAC.TabIndex = 3
        Me.DataDAC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataDerTime
        '
        Me.dataDerTime.Location = New System.Drawing.Point(148, 92)
        Me.dataDerTime.Name = "dataDerTime"
        Me.dataDerTime.Size = New System.Drawing.Size(44, 20)
        Me.dataDerTime.TabIndex = 2
        Me.dataDerTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataIntTime
        '
        Me.dataIntTime.Location = New System.Drawing.Point(148, 64)
        Me.dataIntTime.Name = "dataIntTime"
        Me.dataIntTime.Size = New System.Drawing.Size(44, 20)
        Me.dataIntTime.TabIndex = 1
        Me.dataIntTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataPropBand
        '
        Me.dataPropBand.BackColor = System.Drawing.SystemColors.Window
        Me.dataPropBand.Location = New System.Drawing.Point(148, 36)
        Me.dataPropBand.Name = "dataPropBand"
        Me.dataPropBand.Size = New System.Drawing.Size(44, 20)
        Me.dataPropBand.TabIndex = 0
        Me.dataPropBand.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(20, 148)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(124, 20)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "Cycle Time :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(24, 120)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(120, 20)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "DAC :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(20, 92)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(124, 20)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Derivative Time :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(20, 64)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(124, 20)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Integral Time :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(4, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(140, 20)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Proportioning Band :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(336, 248)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(136, 20)
        Me.Label20.TabIndex = 25
        Me.Label20.Text = "Cycle Time 2 :"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(340, 220)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(132, 20)
        Me.Label19.TabIndex = 24
        Me.Label19.Text = "Band 2 :"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(340, 192)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(132, 20)
        Me.Label18.TabIndex = 23
        Me.Label18.Text = "Setpoint 2 :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(336, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(132, 20)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "Setpoint Lock :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(340, 12)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(128, 20)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "Offset :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(544, 196)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(16, 16)
        Me.Label58.TabIndex = 38
        Me.Label58.Text = "C"
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(536, 188)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(12, 15)
        Me.Label59.TabIndex = 37
        Me.Label59.Text = "o"
        '
        'TabLevel2
        '
        Me.TabLevel2.Controls.Add(Me.LinkLabel1)
        Me.TabLevel2.Controls.Add(Me.Label73)
        Me.TabLevel2.Controls.Add(Me.Label74)
        Me.TabLevel2.Controls.Add(Me.Label72)
        Me.TabLevel2.Controls.Add(Me.Label70)
        Me.TabLevel2.Controls.Add(Me.Label71)
        Me.TabLevel2.Controls.Add(Me.dataUnits)
        Me.TabLevel2.Controls.Add(Me.dataSensor)
        Me.TabLevel2.Controls.Add(Me.dataMeterMin)
        Me.TabLevel2.Controls.Add(Me.dataMeterMax)
        Me.TabLevel2.Controls.Add(Me.dataResolution)
        Me.TabLevel2.Controls.Add(Me.Label69)
        Me.TabLevel2.Controls.Add(Me.Label68)
        Me.TabLevel2.Controls.Add(Me.dataSecondSP2Mode)
        Me.TabLevel2.Controls.Add(Me.Label66)
        Me.TabLevel2.Controls.Add(Me.Label65)
        Me.TabLevel2.Controls.Add(Me.Label64)
        Me.TabLevel2.Controls.Add(Me.Label63)
        Me.TabLevel2.Controls.Add(Me.dataSP2Mode)
        Me.TabLevel2.Controls.Add(Me.dataSP2OutputLimit)
        Me.TabLevel2.Controls.Add(Me.dataSP1OutputLimit)
        Me.TabLevel2.Controls.Add(Me.dataManualOutput)
        Me.TabLevel2.Controls.Add(Me.Label29)
        Me.TabLevel2.Controls.Add(Me.Label27)
        Me.TabLevel2.Controls.Add(Me.Label26)
        Me.TabLevel2.Controls.Add(Me.Label25)
        Me.TabLevel2.Controls.Add(Me.Label24)
        Me.TabLevel2.Controls.Add(Me.Label23)
        Me.TabLevel2.Controls.Add(Me.Label22)
        Me.TabLevel2.Controls.Add(Me.Label21)
        Me.TabLevel2.Location = New System.Drawing.Point(4, 22)
        Me.TabLevel2.Name = "TabLevel2"
        Me.TabLevel2.Size = New System.Drawing.Size(656, 278)
        Me.TabLevel2.TabIndex = 3
        Me.TabLevel2.Tag = "Tabpage"
        Me.TabLevel2.Text = "Level 2"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(384, 120)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(100, 24)
        Me.LinkLabel1.TabIndex = 50
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Input Sensor :"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label73
        '
        Me.Label73.Location = New System.Drawing.Point(544, 92)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(16, 16)
        Me.Label73.TabIndex = 49
        Me.Label73.Text = "C"
        '
        'Label74
        '
        Me.Label74.Location = New System.Drawing.Point(536, 84)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(12, 15)
        Me.Label74.TabIndex = 48
        Me.Label74.Text = "o"
        '
        'Label72
        '
        Me.Label72.Location = New System.Drawing.Point(536, 28)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(44, 16)
        Me.Label72.TabIndex = 47
        Me.Label72.Text = "Degree"
        '
        'Label70
        '
        Me.Label70.Location = New System.Drawing.Point(544, 60)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(16, 16)
        Me.Label70.TabIndex = 46
        Me.Label70.Text = "C"
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(536, 52)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(12, 15)
        Me.Label71.TabIndex = 45
        Me.Label71.Text = "o"
        '
        'dataUnits
        '
        Me.dataUnits.Location = New System.Drawing.Point(488, 152)
        Me.dataUnits.Name = "dataUnits"
        Me.dataUnits.Size = New System.Drawing.Size(44, 20)
        Me.dataUnits.TabIndex = 9
        Me.dataUnits.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataSensor
        '
        Me.dataSensor.Location = New System.Drawing.Point(488, 120)
        Me.dataSensor.Name = "dataSensor"
        Me.dataSensor.ReadOnly = True
        Me.dataSensor.Size = New System.Drawing.Size(44, 20)
        Me.dataSensor.TabIndex = 8
        Me.dataSensor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataMeterMin
        '
        Me.dataMeterMin.Location = New System.Drawing.Point(488, 88)
        Me.dataMeterMin.Name = "dataMeterMin"
        Me.dataMeterMin.Size = New System.Drawing.Size(44, 20)
        Me.dataMeterMin.TabIndex = 7
        Me.dataMeterMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataMeterMax
        '
        Me.dataMeterMax.Location = New System.Drawing.Point(488, 56)
        Me.dataMeterMax.Name = "dataMeterMax"
        Me.dataMeterMax.Size = New System.Drawing.Size(44, 20)
        Me.dataMeterMax.TabIndex = 6
        Me.dataMeterMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataResolution
        '
        Me.dataResolution.Location = New System.Drawing.Point(488, 24)
        Me.dataResolution.Name = "dataResolution"
        Me.dataResolution.Size = New System.Drawing.Size(44, 20)
        Me.dataResolution.TabIndex = 5
        Me.dataResolution.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label69
        '
        Me.Label69.Location = New System.Drawing.Point(232, 156)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(84, 16)
        Me.Label69.TabIndex = 39
        Me.Label69.Text = "Alarm Behavior"
        '
        'Label68
        '
        Me.Label68.Location = New System.Drawing.Point(232, 124)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(68, 16)
        Me.Label68.TabIndex = 38
        Me.Label68.Text = "Alarm Mode"
        '
        'dataSecondSP2Mode
        '
        Me.dataSecondSP2Mode.Location = New System.Drawing.Point(184, 152)
        Me.dataSecondSP2Mode.Name = "dataSecondSP2Mode"
        Me.dataSecondSP2Mode.Size = New System.Drawing.Size(44, 20)
        Me.dataSecondSP2Mode.TabIndex = 4
        Me.dataSecondSP2Mode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label66
        '
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(8, 152)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(172, 20)
        Me.Label66.TabIndex = 36
        Me.Label66.Text = "Second Setpoint 2 Mode :"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label65
        '
        Me.Label65.Location = New System.Drawing.Point(232, 92)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(44, 16)
        Me.Label65.TabIndex = 35
        Me.Label65.Text = "Percent"
        '
        'Label64
        '
        Me.Label64.Location = New System.Drawing.Point(232, 60)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(44, 16)
        Me.Label64.TabIndex = 34
        Me.Label64.Text = "Percent"
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(232, 28)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(44, 16)
        Me.Label63.TabIndex = 33
        Me.Label63.Text = "Percent"
        '
        'dataSP2Mode
        '
        Me.dataSP2Mode.Location = New System.Drawing.Point(184, 120)
        Me.dataSP2Mode.Name = "dataSP2Mode"
        Me.dataSP2Mode.Size = New System.Drawing.Size(44, 20)
        Me.dataSP2Mode.TabIndex = 3
        Me.dataSP2Mode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataSP2OutputLimit
        '
        Me.dataSP2OutputLimit.Location = New System.Drawing.Point(184, 88)
        Me.dataSP2OutputLimit.Name = "dataSP2OutputLimit"
        Me.dataSP2OutputLimit.Size = New System.Drawing.Size(44, 20)
        Me.dataSP2OutputLimit.TabIndex = 2
        Me.dataSP2OutputLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataSP1OutputLimit
        '
        Me.dataSP1OutputLimit.Location = New System.Drawing.Point(184, 56)
        Me.dataSP1OutputLimit.Name = "dataSP1OutputLimit"
        Me.dataSP1OutputLimit.Size = New System.Drawing.Size(44, 20)
        Me.dataSP1OutputLimit.TabIndex = 1
        Me.dataSP1OutputLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataManualOutput
        '
        Me.dataManualOutput.Location = New System.Drawing.Point(184, 24)
        Me.dataManualOutput.Name = "dataManualOutput"
        Me.dataManualOutput.Size = New System.Drawing.Size(44, 20)
        Me.dataManualOutput.TabIndex = 0
        Me.dataManualOutput.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(352, 152)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(132, 20)
        Me.Label29.TabIndex = 28
        Me.Label29.Text = "Display Units :"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(352, 88)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(132, 20)
        Me.Label27.TabIndex = 26
        Me.Label27.Text = "Meter Minimum :"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(352, 56)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(132, 20)
        Me.Label26.TabIndex = 25
        Me.Label26.Text = "Meter Maximum :"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(348, 24)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(136, 20)
        Me.Label25.TabIndex = 24
        Me.Label25.Text = "Display Resolution :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(24, 120)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(156, 20)
        Me.Label24.TabIndex = 22
        Me.Label24.Text = "Main Setpoint 2 Mode :"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(20, 88)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(160, 20)
        Me.Label23.TabIndex = 21
        Me.Label23.Text = "Setpoint 2 Output Limit :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(20, 56)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(160, 20)
        Me.Label22.TabIndex = 20
        Me.Label22.Text = "Setpoint 1 Output Limit :"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(28, 24)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(152, 20)
        Me.Label21.TabIndex = 19
        Me.Label21.Text = "Manual Output Power :"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabLevel3
        '
        Me.TabLevel3.Controls.Add(Me.lblSP1Device)
        Me.TabLevel3.Controls.Add(Me.btnUnlockZero)
        Me.TabLevel3.Controls.Add(Me.btnUnlockSpan)
        Me.TabLevel3.Controls.Add(Me.llbZeroOffset)
        Me.TabLevel3.Controls.Add(Me.llbSpan)
        Me.TabLevel3.Controls.Add(Me.dataVersion)
        Me.TabLevel3.Controls.Add(Me.Label31)
        Me.TabLevel3.Controls.Add(Me.llbSP)
        Me.TabLevel3.Controls.Add(Me.lblSpanMessage)
        Me.TabLevel3.Controls.Add(Me.lblZeroMessage)
        Me.TabLevel3.Controls.Add(Me.Label76)
        Me.TabLevel3.Controls.Add(Me.Label75)
        Me.TabLevel3.Controls.Add(Me.dataZero)
        Me.TabLevel3.Controls.Add(Me.dataSpan)
        Me.TabLevel3.Controls.Add(Me.dataLEDMode)
        Me.TabLevel3.Controls.Add(Me.dataOutputMode)
        Me.TabLevel3.Controls.Add(Me.dataBurnOut)
        Me.TabLevel3.Controls.Add(Me.dataSP2Device)
        Me.TabLevel3.Controls.Add(Me.dataSP1Device)
        Me.TabLevel3.Controls.Add(Me.Label34)
        Me.TabLevel3.Controls.Add(Me.Label33)
        Me.TabLevel3.Controls.Add(Me.Label32)
        Me.TabLevel3.Location = New System.Drawing.Point(4, 22)
        Me.TabLevel3.Name = "TabLevel3"
        Me.TabLevel3.Size = New System.Drawing.Size(656, 278)
        Me.TabLevel3.TabIndex = 4
        Me.TabLevel3.Tag = "Tabpage"
        Me.TabLevel3.Text = "Level 3"
        '
        'lblSP1Device
        '
        Me.lblSP1Device.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSP1Device.Location = New System.Drawing.Point(52, 20)
        Me.lblSP1Device.Name = "lblSP1Device"
        Me.lblSP1Device.Size = New System.Drawing.Size(128, 20)
        Me.lblSP1Device.TabIndex = 50
        Me.lblSP1Device.TabStop = True
        Me.lblSP1Device.Text = "SetPoint 1 Device :"
        Me.lblSP1Device.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnUnlockZero
        '
        Me.btnUnlockZero.BackColor = System.Drawing.Color.Lime
        Me.btnUnlockZero.Location = New System.Drawing.Point(256, 212)
        Me.btnUnlockZero.Name = "btnUnlockZero"
        Me.btnUnlockZero.Size = New System.Drawing.Size(88, 20)
        Me.btnUnlockZero.TabIndex = 49
        Me.btnUnlockZero.Text = "Unlock Zero"
        Me.btnUnlockZero.UseVisualStyleBackColor = False
        Me.btnUnlockZero.Visible = False
        '
        'btnUnlockSpan
        '
        Me.btnUnlockSpan.BackColor = System.Drawing.Color.Lime
        Me.btnUnlockSpan.Location = New System.Drawing.Point(256, 184)
        Me.btnUnlockSpan.Name = "btnUnlockSpan"
        Me.btnUnlockSpan.Size = New System.Drawing.Size(88, 20)
        Me.btnUnlockSpan.TabIndex = 48
        Me.btnUnlockSpan.Text = "Unlock Span"
        Me.btnUnlockSpan.UseVisualStyleBackColor = False
        Me.btnUnlockSpan.Visible = False
        '
        'llbZeroOffset
        '
        Me.llbZeroOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llbZeroOffset.Location = New System.Drawing.Point(52, 212)
        Me.llbZeroOffset.Name = "llbZeroOffset"
        Me.llbZeroOffset.Size = New System.Drawing.Size(128, 20)
        Me.llbZeroOffset.TabIndex = 47
        Me.llbZeroOffset.TabStop = True
        Me.llbZeroOffset.Text = "Zero Offset :"
        Me.llbZeroOffset.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'llbSpan
        '
        Me.llbSpan.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llbSpan.Location = New System.Drawing.Point(52, 180)
        Me.llbSpan.Name = "llbSpan"
        Me.llbSpan.Size = New System.Drawing.Size(128, 20)
        Me.llbSpan.TabIndex = 46
        Me.llbSpan.TabStop = True
        Me.llbSpan.Text = "Span Adjust :"
        Me.llbSpan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dataVersion
        '
        Me.dataVersion.Location = New System.Drawing.Point(180, 244)
        Me.dataVersion.Name = "dataVersion"
        Me.dataVersion.ReadOnly = True
        Me.dataVersion.Size = New System.Drawing.Size(64, 20)
        Me.dataVersion.TabIndex = 44
        Me.dataVersion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(16, 244)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(164, 20)
        Me.Label31.TabIndex = 45
        Me.Label31.Text = "Meter Version :"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'llbSP
        '
        Me.llbSP.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llbSP.Location = New System.Drawing.Point(52, 52)
        Me.llbSP.Name = "llbSP"
        Me.llbSP.Size = New System.Drawing.Size(128, 20)
        Me.llbSP.TabIndex = 43
        Me.llbSP.TabStop = True
        Me.llbSP.Text = "SetPoint 2 Device :"
        Me.llbSP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSpanMessage
        '
        Me.lblSpanMessage.Location = New System.Drawing.Point(248, 184)
        Me.lblSpanMessage.Name = "lblSpanMessage"
        Me.lblSpanMessage.Size = New System.Drawing.Size(188, 16)
        Me.lblSpanMessage.TabIndex = 42
        Me.lblSpanMessage.Text = "Linear correction of displayed output"
        '
        'lblZeroMessage
        '
        Me.lblZeroMessage.Location = New System.Drawing.Point(248, 216)
        Me.lblZeroMessage.Name = "lblZeroMessage"
        Me.lblZeroMessage.Size = New System.Drawing.Size(184, 16)
        Me.lblZeroMessage.TabIndex = 41
        Me.lblZeroMessage.Text = "Offset correction of displayed value"
        '
        'Label76
        '
        Me.Label76.Location = New System.Drawing.Point(248, 56)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(176, 16)
        Me.Label76.TabIndex = 40
        Me.Label76.Text = "Output device for second setpoint"
        '
        'Label75
        '
        Me.Label75.Location = New System.Drawing.Point(248, 24)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(176, 16)
        Me.Label75.TabIndex = 39
        Me.Label75.Text = "Output device for main setpoint"
        '
        'dataZero
        '
        Me.dataZero.Location = New System.Drawing.Point(180, 212)
        Me.dataZero.Name = "dataZero"
        Me.dataZero.ReadOnly = True
        Me.dataZero.Size = New System.Drawing.Size(64, 20)
        Me.dataZero.TabIndex = 6
        Me.dataZero.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataSpan
        '
        Me.dataSpan.Location = New System.Drawing.Point(180, 180)
        Me.dataSpan.Name = "dataSpan"
        Me.dataSpan.ReadOnly = True
        Me.dataSpan.Size = New System.Drawing.Size(64, 20)
        Me.dataSpan.TabIndex = 5
        Me.dataSpan.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataLEDMode
        '
        Me.dataLEDMode.Location = New System.Drawing.Point(180, 148)
        Me.dataLEDMode.Name = "dataLEDMode"
        Me.dataLEDMode.Size = New System.Drawing.Size(64, 20)
        Me.dataLEDMode.TabIndex = 4
        Me.dataLEDMode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataOutputMode
        '
        Me.dataOutputMode.Location = New System.Drawing.Point(180, 115)
        Me.dataOutputMode.Name = "dataOutputMode"
        Me.dataOutputMode.Size = New System.Drawing.Size(64, 20)
        Me.dataOutputMode.TabIndex = 3
        Me.dataOutputMode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataBurnOut
        '
        Me.dataBurnOut.Location = New System.Drawing.Point(180, 84)
        Me.dataBurnOut.Name = "dataBurnOut"
        Me.dataBurnOut.Size = New System.Drawing.Size(64, 20)
        Me.dataBurnOut.TabIndex = 2
        Me.dataBurnOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataSP2Device
        '
        Me.dataSP2Device.Location = New System.Drawing.Point(180, 52)
        Me.dataSP2Device.Name = "dataSP2Device"
        Me.dataSP2Device.ReadOnly = True
        Me.dataSP2Device.Size = New System.Drawing.Size(64, 20)
        Me.dataSP2Device.TabIndex = 1
        Me.dataSP2Device.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataSP1Device
        '
        Me.dataSP1Device.Location = New System.Drawing.Point(180, 20)
        Me.dataSP1Device.Name = "dataSP1Device"
        Me.dataSP1Device.ReadOnly = True
        Me.dataSP1Device.Size = New System.Drawing.Size(64, 20)
        Me.dataSP1Device.TabIndex = 0
        Me.dataSP1Device.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(16, 148)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(164, 20)
        Me.Label34.TabIndex = 29
        Me.Label34.Text = "LED Mode :"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(16, 116)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(164, 20)
        Me.Label33.TabIndex = 28
        Me.Label33.Text = "Output Mode :"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(16, 84)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(164, 20)
        Me.Label32.TabIndex = 27
        Me.Label32.Text = "Sensor Burn-out :"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabLevel4
        '
        Me.TabLevel4.Controls.Add(Me.llbLockLevel)
        Me.TabLevel4.Controls.Add(Me.btnLockLevel)
        Me.TabLevel4.Controls.Add(Me.lblLockLevel)
        Me.TabLevel4.Controls.Add(Me.dataDerivativeSensitivity)
        Me.TabLevel4.Controls.Add(Me.dataDisplayAveraging)
        Me.TabLevel4.Controls.Add(Me.dataAlarmMode)
        Me.TabLevel4.Controls.Add(Me.dataLockLevel)
        Me.TabLevel4.Controls.Add(Me.Label40)
        Me.TabLevel4.Controls.Add(Me.Label39)
        Me.TabLevel4.Controls.Add(Me.Label38)
        Me.TabLevel4.Location = New System.Drawing.Point(4, 22)
        Me.TabLevel4.Name = "TabLevel4"
        Me.TabLevel4.Size = New System.Drawing.Size(656, 278)
        Me.TabLevel4.TabIndex = 5
        Me.TabLevel4.Tag = "Tabpage"
        Me.TabLevel4.Text = "Level 4"
        '
        'llbLockLevel
        '
        Me.llbLockLevel.AutoSize = True
        Me.llbLockLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llbLockLevel.Location = New System.Drawing.Point(96, 20)
        Me.llbLockLevel.Name = "llbLockLevel"
        Me.llbLockLevel.Size = New System.Drawing.Size(84, 17)
        Me.llbLockLevel.TabIndex = 50
        Me.llbLockLevel.TabStop = True
        Me.llbLockLevel.Text = "Lock Level :"
        '
        'btnLockLevel
        '
        Me.btnLockLevel.BackColor = System.Drawing.Color.Lime
        Me.btnLockLevel.Location = New System.Drawing.Point(256, 20)
        Me.btnLockLevel.Name = "btnLockLevel"
        Me.btnLockLevel.Size = New System.Drawing.Size(120, 20)
        Me.btnLockLevel.TabIndex = 49
        Me.btnLockLevel.Text = "Unlock Lock Level"
        Me.btnLockLevel.UseVisualStyleBackColor = False
        Me.btnLockLevel.Visible = False
        '
        'lblLockLevel
        '
        Me.lblLockLevel.Location = New System.Drawing.Point(248, 24)
        Me.lblLockLevel.Name = "lblLockLevel"
        Me.lblLockLevel.Size = New System.Drawing.Size(240, 16)
        Me.lblLockLevel.TabIndex = 38
        Me.lblLockLevel.Text = "Lock parameters on this menu level and above"
        '
        'dataDerivativeSensitivity
        '
        Me.dataDerivativeSensitivity.Location = New System.Drawing.Point(180, 116)
        Me.dataDerivativeSensitivity.Name = "dataDerivativeSensitivity"
        Me.dataDerivativeSensitivity.Size = New System.Drawing.Size(64, 20)
        Me.dataDerivativeSensitivity.TabIndex = 3
        Me.dataDerivativeSensitivity.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataDisplayAveraging
        '
        Me.dataDisplayAveraging.Location = New System.Drawing.Point(180, 84)
        Me.dataDisplayAveraging.Name = "dataDisplayAveraging"
        Me.dataDisplayAveraging.Size = New System.Drawing.Size(64, 20)
        Me.dataDisplayAveraging.TabIndex = 2
        Me.dataDisplayAveraging.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataAlarmMode
        '
        Me.dataAlarmMode.Location = New System.Drawing.Point(180, 52)
        Me.dataAlarmMode.Name = "dataAlarmMode"
        Me.dataAlarmMode.Size = New System.Drawing.Size(64, 20)
        Me.dataAlarmMode.TabIndex = 1
        Me.dataAlarmMode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dataLockLevel
        '
        Me.dataLockLevel.Location = New System.Drawing.Point(180, 20)
        Me.dataLockLevel.Name = "dataLockLevel"
        Me.dataLockLevel.ReadOnly = True
        Me.dataLockLevel.Size = New System.Drawing.Size(64, 20)
        Me.dataLockLevel.TabIndex = 0
        Me.dataLockLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(32, 116)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(148, 20)
        Me.Label40.TabIndex = 29
        Me.Label40.Text = "Derivative Sensitivity :"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(40, 84)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(140, 20)
        Me.Label39.TabIndex = 28
        Me.Label39.Text = "Display Averaging :"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(44, 52)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(136, 20)
        Me.Label38.TabIndex = 27
        Me.Label38.Text = "Alarm Mode :"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabJ_GARLENOR
        '
        Me.TabJ_GARLENOR.Controls.Add(Me.Label48)
        Me.TabJ_GARLENOR.Controls.Add(Me.GroupBox6)
        Me.TabJ_GARLENOR.Controls.Add(Me.GroupBox5)
        Me.TabJ_GARLENOR.Controls.Add(Me.GroupBox4)
        Me.TabJ_GARLENOR.Controls.Add(Me.Label41)
        Me.TabJ_GARLENOR.Controls.Add(Me.Label42)
        Me.TabJ_GARLENOR.Controls.Add(Me.Label43)
        Me.TabJ_GARLENOR.Controls.Add(Me.Label44)
        Me.TabJ_GARLENOR.Controls.Add(Me.Label45)
        Me.TabJ_GARLENOR.Location = New System.Drawing.Point(4, 22)
        Me.TabJ_GARLENOR.Name = "TabJ_GARLENOR"
        Me.TabJ_GARLENOR.Size = New System.Drawing.Size(656, 278)
        Me.TabJ_GARLENOR.TabIndex = 6
        Me.TabJ_GARLENOR.Tag = "Tabpage"
        Me.TabJ_GARLENOR.Text = "My Parameters"
        '
        'Label48
        '
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(28, 12)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(612, 20)
        Me.Label48.TabIndex = 28
        Me.Label48.Text = "Store Custom Tuning Parameters.      Record custom tuning parameters for easy rec" & _
            "all"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.btnSaveSet3)
        Me.GroupBox6.Controls.Add(Me.btnUploadSet3)
        Me.GroupBox6.Controls.Add(Me.paraSet3Text)
        Me.GroupBox6.Controls.Add(Me.Label97)
        Me.GroupBox6.Controls.Add(Me.Label98)
        Me.GroupBox6.Controls.Add(Me.Label99)
        Me.GroupBox6.Controls.Add(Me.Label100)
        Me.GroupBox6.Controls.Add(Me.Label101)
        Me.GroupBox6.Controls.Add(Me.paraSet3CycleTime)
        Me.GroupBox6.Controls.Add(Me.paraSet3DAC)
        Me.GroupBox6.Controls.Add(Me.paraSet3DerTime)
        Me.GroupBox6.Controls.Add(Me.paraSet3IntTime)
        Me.GroupBox6.Controls.Add(Me.paraSet3Propband)
        Me.GroupBox6.Controls.Add(Me.Label102)
        Me.GroupBox6.Location = New System.Drawing.Point(488, 40)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(148, 240)
        Me.GroupBox6.TabIndex = 27
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "User Set 3"
        '
        'btnSaveSet3
        '
        Me.btnSaveSet3.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.btnSaveSet3.Location = New System.Drawing.Point(96, 212)
        Me.btnSaveSet3.Name = "btnSaveSet3"
        Me.btnSaveSet3.Size = New System.Drawing.Size(44, 20)
        Me.btnSaveSet3.TabIndex = 70
        Me.btnSaveSet3.Text = "Save"
        Me.btnSaveSet3.UseVisualStyleBackColor = False
        '
        'btnUploadSet3
        '
        Me.btnUploadSet3.BackColor = System.Drawing.Color.LimeGreen
        Me.btnUploadSet3.ForeColor = System.Drawing.Color.White
        Me.btnUploadSet3.Location = New System.Drawing.Point(8, 212)
        Me.btnUploadSet3.Name = "btnUploadSet3"
        Me.btnUploadSet3.Size = New System.Drawing.Size(80, 20)
        Me.btnUploadSet3.TabIndex = 69
        Me.btnUploadSet3.Text = "Load to Form"
        Me.btnUploadSet3.UseVisualStyleBackColor = False
        '
        'paraSet3Text
        '
        Me.paraSet3Text.Location = New System.Drawing.Point(8, 184)
        Me.paraSet3Text.Name = "paraSet3Text"
        Me.paraSet3Text.Size = New System.Drawing.Size(132, 20)
        Me.paraSet3Text.TabIndex = 5
        '
        'Label97
        '
        Me.Label97.Location = New System.Drawing.Point(96, 32)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(16, 16)
        Me.Label97.TabIndex = 66
        Me.Label97.Text = "C"
        '
        'Label98
        '
        Me.Label98.Location = New System.Drawing.Point(88, 24)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(12, 15)
        Me.Label98.TabIndex = 65
        Me.Label98.Text = "o"
        '
        'Label99
        '
        Me.Label99.Location = New System.Drawing.Point(92, 144)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(48, 16)
        Me.Label99.TabIndex = 64
        Me.Label99.Text = "Seconds"
        '
        'Label100
        '
        Me.Label100.Location = New System.Drawing.Point(92, 88)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(48, 16)
        Me.Label100.TabIndex = 63
        Me.Label100.Text = "Seconds"
        '
        'Label101
        '
        Me.Label101.Location = New System.Drawing.Point(92, 60)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(48, 16)
        Me.Label101.TabIndex = 62
        Me.Label101.Text = "Minutes"
        '
        'paraSet3CycleTime
        '
        Me.paraSet3CycleTime.Location = New System.Drawing.Point(8, 140)
        Me.paraSet3CycleTime.Name = "paraSet3CycleTime"
        Me.paraSet3CycleTime.Size = New System.Drawing.Size(76, 20)
        Me.paraSet3CycleTime.TabIndex = 4
        Me.paraSet3CycleTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'paraSet3DAC
        '
        Me.paraSet3DAC.Location = New System.Drawing.Point(8, 112)
        Me.paraSet3DAC.Name = "paraSet3DAC"
        Me.paraSet3DAC.Size = New System.Drawing.Size(76, 20)
        Me.paraSet3DAC.TabIndex = 3
        Me.paraSet3DAC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'paraSet3DerTime
        '
        Me.paraSet3DerTime.Location = New System.Drawing.Point(8, 84)
        Me.paraSet3DerTime.Name = "paraSet3DerTime"
        Me.paraSet3DerTime.Size = New System.Drawing.Size(76, 20)
        Me.paraSet3DerTime.TabIndex = 2
        Me.paraSet3DerTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'paraSet3IntTime
        '
        Me.paraSet3IntTime.Location = New System.Drawing.Point(8, 56)
        Me.paraSet3IntTime.Name = "paraSet3IntTime"
        Me.paraSet3IntTime.Size = New System.Drawing.Size(76, 20)
        Me.paraSet3IntTime.TabIndex = 1
        Me.paraSet3IntTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'paraSet3Propband
        '
        Me.paraSet3Propband.Location = New System.Drawing.Point(8, 28)
        Me.paraSet3Propband.Name = "paraSet3Propband"
        Me.paraSet3Propband.Size = New System.Drawing.Size(76, 20)
        Me.paraSet3Propband.TabIndex = 0
        Me.paraSet3Propband.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label102
        '
        Me.Label102.Location = New System.Drawing.Point(8, 168)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(64, 16)
        Me.Label102.TabIndex = 26
        Me.Label102.Text = "Description"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnSaveSet2)
        Me.GroupBox5.Controls.Add(Me.btnUploadSet2)
        Me.GroupBox5.Controls.Add(Me.paraSet2Text)
        Me.GroupBox5.Controls.Add(Me.Label91)
        Me.GroupBox5.Controls.Add(Me.Label92)
        Me.GroupBox5.Controls.Add(Me.Label93)
        Me.GroupBox5.Controls.Add(Me.Label94)
        Me.GroupBox5.Controls.Add(Me.Label95)
        Me.GroupBox5.Controls.Add(Me.paraSet2CycleTime)
        Me.GroupBox5.Controls.Add(Me.paraSet2DAC)
        Me.GroupBox5.Controls.Add(Me.paraSet2DerTime)
        Me.GroupBox5.Controls.Add(Me.paraSet2IntTime)
        Me.GroupBox5.Controls.Add(Me.paraSet2PropBand)
        Me.GroupBox5.Controls.Add(Me.Label96)
        Me.GroupBox5.Location = New System.Drawing.Point(328, 40)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(148, 240)
        Me.GroupBox5.TabIndex = 26
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "User Set 2"
        '
        'btnSaveSet2
        '
        Me.btnSaveSet2.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.btnSaveSet2.Location = New System.Drawing.Point(96, 212)
        Me.btnSaveSet2.Name = "btnSaveSet2"
        Me.btnSaveSet2.Size = New System.Drawing.Size(44, 20)
        Me.btnSaveSet2.TabIndex = 70
        Me.btnSaveSet2.Text = "Save"
        Me.btnSaveSet2.UseVisualStyleBackColor = False
        '
        'btnUploadSet2
        '
        Me.btnUploadSet2.BackColor = System.Drawing.Color.LimeGreen
        Me.btnUploadSet2.ForeColor = System.Drawing.Color.White
        Me.btnUploadSet2.Location = New System.Drawing.Point(8, 212)
        Me.btnUploadSet2.Name = "btnUploadSet2"
        Me.btnUploadSet2.Size = New System.Drawing.Size(80, 20)
        Me.btnUploadSet2.TabIndex = 69
        Me.btnUploadSet2.Text = "Load to Form"
        Me.btnUploadSet2.UseVisualStyleBackColor = False
        '
        'paraSet2Text
        '
        Me.paraSet2Text.Location = New System.Drawing.Point(8, 184)
        Me.paraSet2Text.Name = "paraSet2Text"
        Me.paraSet2Text.Size = New System.Drawing.Size(132, 20)
        Me.paraSet2Text.TabIndex = 5
        '
        'Label91
        '
        Me.Label91.Location = New System.Drawing.Point(96, 32)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(16, 16)
        Me.Label91.TabIndex = 66
        Me.Label91.Text = "C"
        '
        'Label92
        '
        Me.Label92.Location = New System.Drawing.Point(88, 24)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(12, 15)
        Me.Label92.TabIndex = 65
        Me.Label92.Text = "o"
        '
        'Label93
        '
        Me.Label93.Location = New System.Drawing.Point(92, 144)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(48, 16)
        Me.Label93.TabIndex = 64
        Me.Label93.Text = "Seconds"
        '
        'Label94
        '
        Me.Label94.Location = New System.Drawing.Point(92, 88)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(48, 16)
        Me.Label94.TabIndex = 63
        Me.Label94.Text = "Seconds"
        '
        'Label95
        '
        Me.Label95.Location = New System.Drawing.Point(92, 60)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(48, 16)
        Me.Label95.TabIndex = 62
        Me.Label95.Text = "Minutes"
        '
        'paraSet2CycleTime
        '
        Me.paraSet2CycleTime.Location = New System.Drawing.Point(8, 140)
        Me.paraSet2CycleTime.Name = "paraSet2CycleTime"
        Me.paraSet2CycleTime.Size = New System.Drawing.Size(76, 20)
        Me.paraSet2CycleTime.TabIndex = 4
        Me.paraSet2CycleTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'paraSet2DAC
        '
        Me.paraSet2DAC.Location = New System.Drawing.Point(8, 112)
        Me.paraSet2DAC.Name = "paraSet2DAC"
        Me.paraSet2DAC.Size = New System.Drawing.Size(76, 20)
        Me.paraSet2DAC.TabIndex = 3
        Me.paraSet2DAC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'paraSet2DerTime
        '
        Me.paraSet2DerTime.Location = New System.Drawing.Point(8, 84)
        Me.paraSet2DerTime.Name = "paraSet2DerTime"
        Me.paraSet2DerTime.Size = New System.Drawing.Size(76, 20)
        Me.paraSet2DerTime.TabIndex = 2
        Me.paraSet2DerTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'paraSet2IntTime
        '
        Me.paraSet2IntTime.Location = New System.Drawing.Point(8, 56)
        Me.paraSet2IntTime.Name = "paraSet2IntTime"
        Me.paraSet2IntTime.Size = New System.Drawing.Size(76, 20)
        Me.paraSet2IntTime.TabIndex = 1
        Me.paraSet2IntTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'paraSet2PropBand
        '
        Me.paraSet2PropBand.Location = New System.Drawing.Point(8, 28)
        Me.paraSet2PropBand.Name = "paraSet2PropBand"
        Me.paraSet2PropBand.Size = New System.Drawing.Size(76, 20)
        Me.paraSet2PropBand.TabIndex = 0
        Me.paraSet2PropBand.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label96
        '
        Me.Label96.Location = New System.Drawing.Point(8, 168)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(64, 16)
        Me.Label96.TabIndex = 26
        Me.Label96.Text = "Description"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnSaveSet1)
        Me.GroupBox4.Controls.Add(Me.btnUploadSet1)
        Me.GroupBox4.Controls.Add(Me.paraSet1Text)
        Me.GroupBox4.Controls.Add(Me.Label89)
        Me.GroupBox4.Controls.Add(Me.Label90)
        Me.GroupBox4.Controls.Add(Me.Label86)
        Me.GroupBox4.Controls.Add(Me.Label87)
        Me.GroupBox4.Controls.Add(Me.Label88)
        Me.GroupBox4.Controls.Add(Me.paraSet1CycleTime)
        Me.GroupBox4.Controls.Add(Me.paraSet1DAC)
        Me.GroupBox4.Controls.Add(Me.paraSet1DerTime)
        Me.GroupBox4.Controls.Add(Me.paraSet1IntTime)
        Me.GroupBox4.Controls.Add(Me.paraSet1PropBand)
        Me.GroupBox4.Controls.Add(Me.Label85)
        Me.GroupBox4.Location = New System.Drawing.Point(168, 40)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(148, 240)
        Me.GroupBox4.TabIndex = 25
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Use Set 1"
        '
        'btnSaveSet1
        '
        Me.btnSaveSet1.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.btnSaveSet1.Location = New System.Drawing.Point(96, 212)
        Me.btnSaveSet1.Name = "btnSaveSet1"
        Me.btnSaveSet1.Size = New System.Drawing.Size(44, 20)
        Me.btnSaveSet1.TabIndex = 69
        Me.btnSaveSet1.Text = "Save"
        Me.btnSaveSet1.UseVisualStyleBackColor = False
        '
        'btnUploadSet1
        '
        Me.btnUploadSet1.BackColor = System.Drawing.Color.LimeGreen
        Me.btnUploadSet1.ForeColor = System.Drawing.Color.White
        Me.btnUploadSet1.Location = New System.Drawing.Point(8, 212)
        Me.btnUploadSet1.Name = "btnUploadSet1"
        Me.btnUploadSet1.Size = New System.Drawing.Size(80, 20)
        Me.btnUploadSet1.TabIndex = 68
        Me.btnUploadSet1.Text = "Load to Form"
        Me.btnUploadSet1.UseVisualStyleBackColor = False
        '
        'paraSet1Text
        '
        Me.paraSet1Text.Location = New System.Drawing.Point(8, 184)
        Me.paraSet1Text.Name = "paraSet1Text"
        Me.paraSet1Text.Size = New System.Drawing.Size(132, 20)
        Me.paraSet1Text.TabIndex = 5
        '
        'Label89
        '
        Me.Label89.Location = New System.Drawing.Point(96, 32)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(16, 16)
        Me.Label89.TabIndex = 66
        Me.Label89.Text = "C"
        '
        'Label90
        '
        Me.Label90.Location = New System.Drawing.Point(88, 24)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(12, 15)
        Me.Label90.TabIndex = 65
        Me.Label90.Text = "o"
        '
        'Label86
        '
        Me.Label86.Location = New System.Drawing.Point(92, 144)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(48, 16)
        Me.Label86.TabIndex = 64
        Me.Label86.Text = "Seconds"
        '
        'Label87
        '
        Me.Label87.Location = New System.Drawing.Point(92, 88)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(48, 16)
        Me.Label87.TabIndex = 63
        Me.Label87.Text = "Seconds"
        '
        'Label88
        '
        Me.Label88.Location = New System.Drawing.Point(92, 60)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(48, 16)
        Me.Label88.TabIndex = 62
        Me.Label88.Text = "Minutes"
        '
        'paraSet1CycleTime
        '
        Me.paraSet1CycleTime.Location = New System.Drawing.Point(8, 140)
        Me.paraSet1CycleTime.Name = "paraSet1CycleTime"
        Me.paraSet1CycleTime.Size = New System.Drawing.Size(76, 20)
        Me.paraSet1CycleTime.TabIndex = 4
        Me.paraSet1CycleTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'paraSet1DAC
        '
        Me.paraSet1DAC.Location = New System.Drawing.Point(8, 112)
        Me.paraSet1DAC.Name = "paraSet1DAC"
        Me.paraSet1DAC.Size = New System.Drawing.Size(76, 20)
        Me.paraSet1DAC.TabIndex = 3
        Me.paraSet1DAC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'paraSet1DerTime
        '
        Me.paraSet1DerTime.Location = New System.Drawing.Point(8, 84)
        Me.paraSet1DerTime.Name = "paraSet1DerTime"
        Me.paraSet1DerTime.Size = New System.Drawing.Size(76, 20)
        Me.paraSet1DerTime.TabIndex = 2
        Me.paraSet1DerTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'paraSet1IntTime
        '
        Me.paraSet1IntTime.Location = New System.Drawing.Point(8, 56)
        Me.paraSet1IntTime.Name = "paraSet1IntTime"
        Me.paraSet1IntTime.Size = New System.Drawing.Size(76, 20)
        Me.paraSet1IntTime.TabIndex = 1
        Me.paraSet1IntTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'paraSet1PropBand
        '
        Me.paraSet1PropBand.Location = New System.Drawing.Point(8, 28)
        Me.paraSet1PropBand.Name = "paraSet1PropBand"
        Me.paraSet1PropBand.Size = New System.Drawing.Size(76, 20)
        Me.paraSet1PropBand.TabIndex = 0
        Me.paraSet1PropBand.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label85
        '
        Me.Label85.Location = New System.Drawing.Point(8, 168)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(64, 16)
        Me.Label85.TabIndex = 26
        Me.Label85.Text = "Description"
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Blue
        Me.Label41.Location = New System.Drawing.Point(28, 180)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(132, 20)
        Me.Label41.TabIndex = 22
        Me.Label41.Text = "Cycle Time :"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.Blue
        Me.Label42.Location = New System.Drawing.Point(28, 152)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(132, 20)
        Me.Label42.TabIndex = 21
        Me.Label42.Text = "DAC :"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label43
        '
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Blue
        Me.Label43.Location = New System.Drawing.Point(28, 124)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(132, 20)
        Me.Label43.TabIndex = 20
        Me.Label43.Text = "Derivative Time :"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label44
        '
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.Blue
        Me.Label44.Location = New System.Drawing.Point(28, 96)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(132, 20)
        Me.Label44.TabIndex = 19
        Me.Label44.Text = "Integral Time :"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Blue
        Me.Label45.Location = New System.Drawing.Point(24, 68)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(136, 20)
        Me.Label45.TabIndex = 18
        Me.Label45.Text = "Proportioning Band :"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSaving
        '
        Me.lblSaving.AutoSize = True
        Me.lblSaving.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaving.ForeColor = System.Drawing.Color.Blue
        Me.lblSaving.Location = New System.Drawing.Point(244, 10)
        Me.lblSaving.Name = "lblSaving"
        Me.lblSaving.Size = New System.Drawing.Size(208, 29)
        Me.lblSaving.TabIndex = 25
        Me.lblSaving.Text = "Saving Data . . . ."
        Me.lblSaving.Visible = False
        '
        'btnLoadParameters
        '
        Me.btnLoadParameters.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnLoadParameters.Location = New System.Drawing.Point(468, 16)
        Me.btnLoadParameters.Name = "btnLoadParameters"
        Me.btnLoadParameters.Size = New System.Drawing.Size(152, 24)
        Me.btnLoadParameters.TabIndex = 4
        Me.btnLoadParameters.Text = "Load Parameters to Meter"
        Me.btnLoadParameters.UseVisualStyleBackColor = False
        Me.btnLoadParameters.Visible = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(264, 12)
        Me.ProgressBar.Maximum = 41
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(364, 23)
        Me.ProgressBar.Step = 1
        Me.ProgressBar.TabIndex = 21
        Me.ProgressBar.Visible = False
        '
        'lblTransferProgress
        '
        Me.lblTransferProgress.BackColor = System.Drawing.Color.Black
        Me.lblTransferProgress.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransferProgress.ForeColor = System.Drawing.Color.Yellow
        Me.lblTransferProgress.Location = New System.Drawing.Point(48, 16)
        Me.lblTransferProgress.Name = "lblTransferProgress"
        Me.lblTransferProgress.Size = New System.Drawing.Size(212, 20)
        Me.lblTransferProgress.TabIndex = 22
        Me.lblTransferProgress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTransferProgress.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 25
        '
        'frmparameters
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(660, 361)
        Me.Controls.Add(Me.lblSaving)
        Me.Controls.Add(Me.tabParameters)
        Me.Controls.Add(Me.lblTransferProgress)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.btnLoadParameters)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmparameters"
        Me.Tag = "Tabpage"
        Me.Text = "Meter Parameters"
        Me.tabParameters.ResumeLayout(False)
        Me.TabMain.ResumeLayout(False)
        Me.TabMain.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.gbxCommSettings.ResumeLayout(False)
        Me.gbxCommSettings.PerformLayout()
        Me.TabLevel1.ResumeLayout(False)
        Me.TabLevel1.PerformLayout()
        Me.gbxRamping.ResumeLayout(False)
        Me.gbxRamping.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabLevel2.ResumeLayout(False)
        Me.TabLevel2.PerformLayout()
        Me.TabLevel3.ResumeLayout(False)
        Me.TabLevel3.PerformLayout()
        Me.TabLevel4.ResumeLayout(False)
        Me.TabLevel4.PerformLayout()
        Me.TabJ_GARLENOR.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
