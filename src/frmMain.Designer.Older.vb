Namespace TordaNo
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ChartArea3 As Dundas.Charting.WinControl.ChartArea = New Dundas.Charting.WinControl.ChartArea
        Dim ChartArea1 As Dundas.Charting.WinControl.ChartArea
        Dim Legend1 As Dundas.Charting.WinControl.Legend = New Dundas.Charting.WinControl.Legend
        Dim Legend2 As Dundas.Charting.WinControl.Legend
        Dim Title2 As Dundas.Charting.WinControl.Title = New Dundas.Charting.WinControl.Title
        ChartArea1 = New Dundas.Charting.WinControl.ChartArea
        Legend2 = New Dundas.Charting.WinControl.Legend
        Dim Title1 As Dundas.Charting.WinControl.Title = New Dundas.Charting.WinControl.Title
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLogging = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuStartLogging = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuStopLogging = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEnterComment = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuVerify = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRamping = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCreateRamp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuStartRamp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCancelRamp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPauseRamp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAdvanceRampStep = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKEMIO = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuConfigureKEMIO = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuProMode = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTordaNo = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsMeters = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsEnterSetpoint = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsEditParameters = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsNameMeter = New System.Windows.Forms.ToolStripMenuItem
        Me.ProgramRampToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsCreatRamp = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsStartRamp = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsCancelRamp = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsPauseRamp = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsAdvanceRampStep = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsLogging = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsStartLogging = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsStopLogging = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsEnterComment = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsResetAlarm = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsKEMIO = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuKEMIOfrm = New System.Windows.Forms.ToolStripMenuItem
        Me.ManuallyOperateOutputsNowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsOutput1 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuOn1 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuOff1 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsOutput2 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuOn2 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuOff2 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsOutput3 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuOn3 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuOff3 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsOutput4 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuOn4 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuOff4 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsOutput5 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuOn5 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuOff5 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsOutput6 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuOn6 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuOff6 = New System.Windows.Forms.ToolStripMenuItem
        Me.lblSystemMessage = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabDigitalMeter = New System.Windows.Forms.TabPage
        Me.gbxFrontChartMeters = New System.Windows.Forms.GroupBox
        Me.CheckBox31 = New System.Windows.Forms.CheckBox
        Me.CheckBox32 = New System.Windows.Forms.CheckBox
        Me.CheckBox33 = New System.Windows.Forms.CheckBox
        Me.CheckBox34 = New System.Windows.Forms.CheckBox
        Me.CheckBox35 = New System.Windows.Forms.CheckBox
        Me.CheckBox36 = New System.Windows.Forms.CheckBox
        Me.pnlFrontChartScale = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txbChart2Update = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txbChart2Ymax = New System.Windows.Forms.TextBox
        Me.txbChart2Ymin = New System.Windows.Forms.TextBox
        Me.txbChart2XLength = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cbxChart2Autoscale = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Chart2 = New Dundas.Charting.WinControl.Chart
        Me.gbxLoggingComment = New System.Windows.Forms.GroupBox
        Me.txbLogComment = New System.Windows.Forms.TextBox
        Me.btnAddComment = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.tabGraphing = New System.Windows.Forms.TabPage
        Me.gbxChartMeters = New System.Windows.Forms.GroupBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox12 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.pnlChartScale = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txbChart1Update = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txbChart1Ymax = New System.Windows.Forms.TextBox
        Me.txbChart1Ymin = New System.Windows.Forms.TextBox
        Me.txbChart1XLength = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.ckbAutoScale = New System.Windows.Forms.CheckBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Chart1 = New Dundas.Charting.WinControl.Chart
        Me.MenuStrip1.SuspendLayout()
        Me.cmsMeters.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabDigitalMeter.SuspendLayout()
        Me.gbxFrontChartMeters.SuspendLayout()
        Me.pnlFrontChartScale.SuspendLayout()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxLoggingComment.SuspendLayout()
        Me.tabGraphing.SuspendLayout()
        Me.gbxChartMeters.SuspendLayout()
        Me.pnlChartScale.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.mnuLogging, Me.mnuRamping, Me.mnuKEMIO, Me.AboutToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1184, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExit})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(92, 22)
        Me.mnuExit.Text = "Exit"
        '
        'mnuLogging
        '
        Me.mnuLogging.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuStartLogging, Me.mnuStopLogging, Me.mnuEnterComment, Me.mnuVerify})
        Me.mnuLogging.Name = "mnuLogging"
        Me.mnuLogging.Size = New System.Drawing.Size(63, 20)
        Me.mnuLogging.Text = "Logging"
        '
        'mnuStartLogging
        '
        Me.mnuStartLogging.Name = "mnuStartLogging"
        Me.mnuStartLogging.Size = New System.Drawing.Size(172, 22)
        Me.mnuStartLogging.Text = "Start Logging"
        '
        'mnuStopLogging
        '
        Me.mnuStopLogging.Enabled = False
        Me.mnuStopLogging.Name = "mnuStopLogging"
        Me.mnuStopLogging.Size = New System.Drawing.Size(172, 22)
        Me.mnuStopLogging.Text = "Stop Logging"
        '
        'mnuEnterComment
        '
        Me.mnuEnterComment.Enabled = False
        Me.mnuEnterComment.Name = "mnuEnterComment"
        Me.mnuEnterComment.Size = New System.Drawing.Size(172, 22)
        Me.mnuEnterComment.Text = "Enter Comment"
        '
        'mnuVerify
        '
        Me.mnuVerify.Name = "mnuVerify"
        Me.mnuVerify.Size = New System.Drawing.Size(172, 22)
        Me.mnuVerify.Text = "Verify Logging File"
        '
        'mnuRamping
        '
        Me.mnuRamping.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCreateRamp, Me.mnuStartRamp, Me.mnuCancelRamp, Me.mnuPauseRamp, Me.mnuAdvanceRampStep})
        Me.mnuRamping.Name = "mnuRamping"
        Me.mnuRamping.Size = New System.Drawing.Size(67, 20)
        Me.mnuRamping.Text = "Ramping"
        '
        'mnuCreateRamp
        '
        Me.mnuCreateRamp.Name = "mnuCreateRamp"
        Me.mnuCreateRamp.Size = New System.Drawing.Size(191, 22)
        Me.mnuCreateRamp.Text = "Create Ramp Program"
        '
        'mnuStartRamp
        '
        Me.mnuStartRamp.Name = "mnuStartRamp"
        Me.mnuStartRamp.Size = New System.Drawing.Size(191, 22)
        Me.mnuStartRamp.Text = "Start Ramp"
        '
        'mnuCancelRamp
        '
        Me.mnuCancelRamp.Name = "mnuCancelRamp"
        Me.mnuCancelRamp.Size = New System.Drawing.Size(191, 22)
        Me.mnuCancelRamp.Text = "Cancel Ramp"
        '
        'mnuPauseRamp
        '
        Me.mnuPauseRamp.Name = "mnuPauseRamp"
        Me.mnuPauseRamp.Size = New System.Drawing.Size(191, 22)
        Me.mnuPauseRamp.Text = "Pause Ramp"
        '
        'mnuAdvanceRampStep
        '
        Me.mnuAdvanceRampStep.Name = "mnuAdvanceRampStep"
        Me.mnuAdvanceRampStep.Size = New System.Drawing.Size(191, 22)
        Me.mnuAdvanceRampStep.Text = "Advance to Next Step"
        '
        'mnuKEMIO
        '
        Me.mnuKEMIO.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConfigureKEMIO})
        Me.mnuKEMIO.Name = "mnuKEMIO"
        Me.mnuKEMIO.Size = New System.Drawing.Size(60, 20)
        Me.mnuKEMIO.Text = "GARLENOR-IO"
        '
        'mnuConfigureKEMIO
        '
        Me.mnuConfigureKEMIO.Name = "mnuConfigureKEMIO"
        Me.mnuConfigureKEMIO.Size = New System.Drawing.Size(211, 22)
        Me.mnuConfigureKEMIO.Text = "Configure GARLENOR-IO Alarms"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProMode, Me.ToolStripSeparator1, Me.mnuTordaNo})
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.AboutToolStripMenuItem.Text = "Help"
        '
        'mnuProMode
        '
        Me.mnuProMode.Name = "mnuProMode"
        Me.mnuProMode.Size = New System.Drawing.Size(284, 22)
        Me.mnuProMode.Text = "Enter Upgrade Key for ProMode Control"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(281, 6)
        '
        'mnuTordaNo
        '
        Me.mnuTordaNo.Name = "mnuTordaNo"
        Me.mnuTordaNo.Size = New System.Drawing.Size(284, 22)
        Me.mnuTordaNo.Text = "About GARLENOR-Net"
        '
        'cmsMeters
        '
        Me.cmsMeters.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsEnterSetpoint, Me.cmsEditParameters, Me.cmsNameMeter, Me.ProgramRampToolStripMenuItem, Me.cmsLogging, Me.cmsResetAlarm, Me.cmsKEMIO})
        Me.cmsMeters.Name = "cmsMeters"
        Me.cmsMeters.Size = New System.Drawing.Size(157, 158)
        '
        'cmsEnterSetpoint
        '
        Me.cmsEnterSetpoint.Name = "cmsEnterSetpoint"
        Me.cmsEnterSetpoint.Size = New System.Drawing.Size(156, 22)
        Me.cmsEnterSetpoint.Text = "Enter Setpoint"
        '
        'cmsEditParameters
        '
        Me.cmsEditParameters.Name = "cmsEditParameters"
        Me.cmsEditParameters.Size = New System.Drawing.Size(156, 22)
        Me.cmsEditParameters.Text = "Edit Parameters"
        '
        'cmsNameMeter
        '
        Me.cmsNameMeter.Name = "cmsNameMeter"
        Me.cmsNameMeter.Size = New System.Drawing.Size(156, 22)
        Me.cmsNameMeter.Text = "Name Meter"
        '
        'ProgramRampToolStripMenuItem
        '
        Me.ProgramRampToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsCreatRamp, Me.cmsStartRamp, Me.cmsCancelRamp, Me.cmsPauseRamp, Me.cmsAdvanceRampStep})
        Me.ProgramRampToolStripMenuItem.Name = "ProgramRampToolStripMenuItem"
        Me.ProgramRampToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.ProgramRampToolStripMenuItem.Text = "Ramping"
        '
        'cmsCreatRamp
        '
        Me.cmsCreatRamp.Name = "cmsCreatRamp"
        Me.cmsCreatRamp.Size = New System.Drawing.Size(187, 22)
        Me.cmsCreatRamp.Text = "Create Ramp"
        '
        'cmsStartRamp
        '
        Me.cmsStartRamp.Name = "cmsStartRamp"
        Me.cmsStartRamp.Size = New System.Drawing.Size(187, 22)
        Me.cmsStartRamp.Text = "Start Ramp"
        '
        'cmsCancelRamp
        '
        Me.cmsCancelRamp.Name = "cmsCancelRamp"
        Me.cmsCancelRamp.Size = New System.Drawing.Size(187, 22)
        Me.cmsCancelRamp.Text = "Cancel Ramp"
        '
        'cmsPauseRamp
        '
        Me.cmsPauseRamp.Name = "cmsPauseRamp"
        Me.cmsPauseRamp.Size = New System.Drawing.Size(187, 22)
        Me.cmsPauseRamp.Text = "Pause Ramp"
        '
        'cmsAdvanceRampStep
        '
        Me.cmsAdvanceRampStep.Name = "cmsAdvanceRampStep"
        Me.cmsAdvanceRampStep.Size = New System.Drawing.Size(187, 22)
        Me.cmsAdvanceRampStep.Text = "Advance to Next Step"
        '
        'cmsLogging
        '
        Me.cmsLogging.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsStartLogging, Me.cmsStopLogging, Me.cmsEnterComment})
        Me.cmsLogging.Name = "cmsLogging"
        Me.cmsLogging.Size = New System.Drawing.Size(156, 22)
        Me.cmsLogging.Text = "Logging"
        '
        'cmsStartLogging
        '
        Me.cmsStartLogging.Name = "cmsStartLogging"
        Me.cmsStartLogging.Size = New System.Drawing.Size(158, 22)
        Me.cmsStartLogging.Text = "Start"
        '
        'cmsStopLogging
        '
        Me.cmsStopLogging.Enabled = False
        Me.cmsStopLogging.Name = "cmsStopLogging"
        Me.cmsStopLogging.Size = New System.Drawing.Size(158, 22)
        Me.cmsStopLogging.Text = "Stop"
        '
        'cmsEnterComment
        '
        Me.cmsEnterComment.Enabled = False
        Me.cmsEnterComment.Name = "cmsEnterComment"
        Me.cmsEnterComment.Size = New System.Drawing.Size(158, 22)
        Me.cmsEnterComment.Text = "Enter Comment"
        '
        'cmsResetAlarm
        '
        Me.cmsResetAlarm.Name = "cmsResetAlarm"
        Me.cmsResetAlarm.Size = New System.Drawing.Size(156, 22)
        Me.cmsResetAlarm.Text = "Reset Alarm"
        '
        'cmsKEMIO
        '
        Me.cmsKEMIO.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmuKEMIOfrm, Me.ManuallyOperateOutputsNowToolStripMenuItem})
        Me.cmsKEMIO.Name = "cmsKEMIO"
        Me.cmsKEMIO.Size = New System.Drawing.Size(156, 22)
        Me.cmsKEMIO.Text = "GARLENOR-IO"
        '
        'cmuKEMIOfrm
        '
        Me.cmuKEMIOfrm.Name = "cmuKEMIOfrm"
        Me.cmuKEMIOfrm.Size = New System.Drawing.Size(242, 22)
        Me.cmuKEMIOfrm.Text = "Open Program Form"
        '
        'ManuallyOperateOutputsNowToolStripMenuItem
        '
        Me.ManuallyOperateOutputsNowToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsOutput1, Me.cmsOutput2, Me.cmsOutput3, Me.cmsOutput4, Me.cmsOutput5, Me.cmsOutput6})
        Me.ManuallyOperateOutputsNowToolStripMenuItem.Name = "ManuallyOperateOutputsNowToolStripMenuItem"
        Me.ManuallyOperateOutputsNowToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.ManuallyOperateOutputsNowToolStripMenuItem.Text = "Manually Operate Outputs Now"
        '
        'cmsOutput1
        '
        Me.cmsOutput1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmuOn1, Me.cmuOff1})
        Me.cmsOutput1.Name = "cmsOutput1"
        Me.cmsOutput1.Size = New System.Drawing.Size(121, 22)
        Me.cmsOutput1.Text = "Output 1"
        '
        'cmuOn1
        '
        Me.cmuOn1.Name = "cmuOn1"
        Me.cmuOn1.Size = New System.Drawing.Size(119, 22)
        Me.cmuOn1.Text = "Turn On"
        '
        'cmuOff1
        '
        Me.cmuOff1.Name = "cmuOff1"
        Me.cmuOff1.Size = New System.Drawing.Size(119, 22)
        Me.cmuOff1.Text = "Turn Off"
        '
        'cmsOutput2
        '
        Me.cmsOutput2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmuOn2, Me.cmuOff2})
        Me.cmsOutput2.Name = "cmsOutput2"
        Me.cmsOutput2.Size = New System.Drawing.Size(121, 22)
        Me.cmsOutput2.Text = "Output 2"
        '
        'cmuOn2
        '
        Me.cmuOn2.Name = "cmuOn2"
        Me.cmuOn2.Size = New System.Drawing.Size(119, 22)
        Me.cmuOn2.Text = "Turn On"
        '
        'cmuOff2
        '
        Me.cmuOff2.Name = "cmuOff2"
        Me.cmuOff2.Size = New System.Drawing.Size(119, 22)
        Me.cmuOff2.Text = "Turn Off"
        '
        'cmsOutput3
        '
        Me.cmsOutput3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmuOn3, Me.cmuOff3})
        Me.cmsOutput3.Name = "cmsOutput3"
        Me.cmsOutput3.Size = New System.Drawing.Size(121, 22)
        Me.cmsOutput3.Text = "Output 3"
        '
        'cmuOn3
        '
        Me.cmuOn3.Name = "cmuOn3"
        Me.cmuOn3.Size = New System.Drawing.Size(119, 22)
        Me.cmuOn3.Text = "Turn On"
        '
        'cmuOff3
        '
        Me.cmuOff3.Name = "cmuOff3"
        Me.cmuOff3.Size = New System.Drawing.Size(119, 22)
        Me.cmuOff3.Text = "Turn Off"
        '
        'cmsOutput4
        '
        Me.cmsOutput4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmuOn4, Me.cmuOff4})
        Me.cmsOutput4.Name = "cmsOutput4"
        Me.cmsOutput4.Size = New System.Drawing.Size(121, 22)
        Me.cmsOutput4.Text = "Output 4"
        '
        'cmuOn4
        '
        Me.cmuOn4.Name = "cmuOn4"
        Me.cmuOn4.Size = New System.Drawing.Size(119, 22)
        Me.cmuOn4.Text = "Turn On"
        '
        'cmuOff4
        '
        Me.cmuOff4.Name = "cmuOff4"
        Me.cmuOff4.Size = New System.Drawing.Size(119, 22)
        Me.cmuOff4.Text = "Turn Off"
        '
        'cmsOutput5
        '
        Me.cmsOutput5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmuOn5, Me.cmuOff5})
        Me.cmsOutput5.Name = "cmsOutput5"
        Me.cmsOutput5.Size = New System.Drawing.Size(121, 22)
        Me.cmsOutput5.Text = "Output 5"
        '
        'cmuOn5
        '
        Me.cmuOn5.Name = "cmuOn5"
        Me.cmuOn5.Size = New System.Drawing.Size(119, 22)
        Me.cmuOn5.Text = "Turn On"
        '
        'cmuOff5
        '
        Me.cmuOff5.Name = "cmuOff5"
        Me.cmuOff5.Size = New System.Drawing.Size(119, 22)
        Me.cmuOff5.Text = "Turn Off"
        '
        'cmsOutput6
        '
        Me.cmsOutput6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmuOn6, Me.cmuOff6})
        Me.cmsOutput6.Name = "cmsOutput6"
        Me.cmsOutput6.Size = New System.Drawing.Size(121, 22)
        Me.cmsOutput6.Text = "Output 6"
        '
        'cmuOn6
        '
        Me.cmuOn6.Name = "cmuOn6"
        Me.cmuOn6.Size = New System.Drawing.Size(119, 22)
        Me.cmuOn6.Text = "Turn On"
        '
        'cmuOff6
        '
        Me.cmuOff6.Name = "cmuOff6"
        Me.cmuOff6.Size = New System.Drawing.Size(119, 22)
        Me.cmuOff6.Text = "Turn Off"
        '
        'lblSystemMessage
        '
        Me.lblSystemMessage.AutoSize = True
        Me.lblSystemMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSystemMessage.ForeColor = System.Drawing.Color.DarkOrange
        Me.lblSystemMessage.Location = New System.Drawing.Point(8, 10)
        Me.lblSystemMessage.Name = "lblSystemMessage"
        Me.lblSystemMessage.Size = New System.Drawing.Size(366, 26)
        Me.lblSystemMessage.TabIndex = 1
        Me.lblSystemMessage.Text = "Searching for conneted meters...."
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabDigitalMeter)
        Me.TabControl1.Controls.Add(Me.tabGraphing)
        Me.TabControl1.Location = New System.Drawing.Point(8, 32)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1164, 688)
        Me.TabControl1.TabIndex = 2
        '
        'tabDigitalMeter
        '
        Me.tabDigitalMeter.BackColor = System.Drawing.Color.Black
        Me.tabDigitalMeter.Controls.Add(Me.gbxFrontChartMeters)
        Me.tabDigitalMeter.Controls.Add(Me.pnlFrontChartScale)
        Me.tabDigitalMeter.Controls.Add(Me.Chart2)
        Me.tabDigitalMeter.Controls.Add(Me.gbxLoggingComment)
        Me.tabDigitalMeter.Controls.Add(Me.lblSystemMessage)
        Me.tabDigitalMeter.Location = New System.Drawing.Point(4, 22)
        Me.tabDigitalMeter.Name = "tabDigitalMeter"
        Me.tabDigitalMeter.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDigitalMeter.Size = New System.Drawing.Size(1156, 662)
        Me.tabDigitalMeter.TabIndex = 0
        Me.tabDigitalMeter.Text = "Digital Display"
        '
        'gbxFrontChartMeters
        '
        Me.gbxFrontChartMeters.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gbxFrontChartMeters.Controls.Add(Me.CheckBox31)
        Me.gbxFrontChartMeters.Controls.Add(Me.CheckBox32)
        Me.gbxFrontChartMeters.Controls.Add(Me.CheckBox33)
        Me.gbxFrontChartMeters.Controls.Add(Me.CheckBox34)
        Me.gbxFrontChartMeters.Controls.Add(Me.CheckBox35)
        Me.gbxFrontChartMeters.Controls.Add(Me.CheckBox36)
        Me.gbxFrontChartMeters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxFrontChartMeters.Location = New System.Drawing.Point(1036, 332)
        Me.gbxFrontChartMeters.Name = "gbxFrontChartMeters"
        Me.gbxFrontChartMeters.Size = New System.Drawing.Size(108, 144)
        Me.gbxFrontChartMeters.TabIndex = 34
        Me.gbxFrontChartMeters.TabStop = False
        Me.gbxFrontChartMeters.Text = "Meters to Plot"
        '
        'CheckBox31
        '
        Me.CheckBox31.AutoSize = True
        Me.CheckBox31.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox31.Enabled = False
        Me.CheckBox31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox31.ForeColor = System.Drawing.Color.Red
        Me.CheckBox31.Location = New System.Drawing.Point(12, 20)
        Me.CheckBox31.Name = "CheckBox31"
        Me.CheckBox31.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox31.TabIndex = 20
        Me.CheckBox31.Tag = "0"
        Me.CheckBox31.Text = "Meter 1"
        Me.CheckBox31.UseVisualStyleBackColor = False
        Me.CheckBox31.Visible = False
        '
        'CheckBox32
        '
        Me.CheckBox32.AutoSize = True
        Me.CheckBox32.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox32.Enabled = False
        Me.CheckBox32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox32.ForeColor = System.Drawing.Color.Lime
        Me.CheckBox32.Location = New System.Drawing.Point(12, 40)
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox32.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox32.TabIndex = 21
        Me.CheckBox32.Tag = "1"
        Me.CheckBox32.Text = "Meter 2"
        Me.CheckBox32.UseVisualStyleBackColor = False
        Me.CheckBox32.Visible = False
        '
        'CheckBox33
        '
        Me.CheckBox33.AutoSize = True
        Me.CheckBox33.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox33.Enabled = False
        Me.CheckBox33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox33.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.CheckBox33.Location = New System.Drawing.Point(12, 60)
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox33.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox33.TabIndex = 22
        Me.CheckBox33.Tag = "2"
        Me.CheckBox33.Text = "Meter 3"
        Me.CheckBox33.UseVisualStyleBackColor = False
        Me.CheckBox33.Visible = False
        '
        'CheckBox34
        '
        Me.CheckBox34.AutoSize = True
        Me.CheckBox34.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox34.Enabled = False
        Me.CheckBox34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox34.ForeColor = System.Drawing.Color.DarkKhaki
        Me.CheckBox34.Location = New System.Drawing.Point(12, 80)
        Me.CheckBox34.Name = "CheckBox34"
        Me.CheckBox34.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox34.TabIndex = 23
        Me.CheckBox34.Tag = "3"
        Me.CheckBox34.Text = "Meter 4"
        Me.CheckBox34.UseVisualStyleBackColor = False
        Me.CheckBox34.Visible = False
        '
        'CheckBox35
        '
        Me.CheckBox35.AutoSize = True
        Me.CheckBox35.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox35.Enabled = False
        Me.CheckBox35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox35.Location = New System.Drawing.Point(12, 100)
        Me.CheckBox35.Name = "CheckBox35"
        Me.CheckBox35.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox35.TabIndex = 24
        Me.CheckBox35.Tag = "4"
        Me.CheckBox35.Text = "Meter 5"
        Me.CheckBox35.UseVisualStyleBackColor = False
        Me.CheckBox35.Visible = False
        '
        'CheckBox36
        '
        Me.CheckBox36.AutoSize = True
        Me.CheckBox36.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox36.Enabled = False
        Me.CheckBox36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox36.ForeColor = System.Drawing.Color.Fuchsia
        Me.CheckBox36.Location = New System.Drawing.Point(12, 120)
        Me.CheckBox36.Name = "CheckBox36"
        Me.CheckBox36.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox36.TabIndex = 25
        Me.CheckBox36.Tag = "5"
        Me.CheckBox36.Text = "Meter 6"
        Me.CheckBox36.UseVisualStyleBackColor = False
        Me.CheckBox36.Visible = False
        '
        'pnlFrontChartScale
        '
        Me.pnlFrontChartScale.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlFrontChartScale.Controls.Add(Me.Label2)
        Me.pnlFrontChartScale.Controls.Add(Me.Label5)
        Me.pnlFrontChartScale.Controls.Add(Me.txbChart2Update)
        Me.pnlFrontChartScale.Controls.Add(Me.Label6)
        Me.pnlFrontChartScale.Controls.Add(Me.txbChart2Ymax)
        Me.pnlFrontChartScale.Controls.Add(Me.txbChart2Ymin)
        Me.pnlFrontChartScale.Controls.Add(Me.txbChart2XLength)
        Me.pnlFrontChartScale.Controls.Add(Me.Label8)
        Me.pnlFrontChartScale.Controls.Add(Me.cbxChart2Autoscale)
        Me.pnlFrontChartScale.Controls.Add(Me.Label9)
        Me.pnlFrontChartScale.Controls.Add(Me.Label10)
        Me.pnlFrontChartScale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFrontChartScale.Location = New System.Drawing.Point(1036, 480)
        Me.pnlFrontChartScale.Name = "pnlFrontChartScale"
        Me.pnlFrontChartScale.Size = New System.Drawing.Size(108, 168)
        Me.pnlFrontChartScale.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(60, 144)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Sec"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(60, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Min"
        '
        'txbChart2Update
        '
        Me.txbChart2Update.Location = New System.Drawing.Point(8, 140)
        Me.txbChart2Update.Name = "txbChart2Update"
        Me.txbChart2Update.Size = New System.Drawing.Size(48, 20)
        Me.txbChart2Update.TabIndex = 15
        Me.txbChart2Update.Text = "10"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 124)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Update Interval"
        '
        'txbChart2Ymax
        '
        Me.txbChart2Ymax.Location = New System.Drawing.Point(51, 50)
        Me.txbChart2Ymax.Name = "txbChart2Ymax"
        Me.txbChart2Ymax.Size = New System.Drawing.Size(36, 20)
        Me.txbChart2Ymax.TabIndex = 13
        Me.txbChart2Ymax.Text = "100"
        '
        'txbChart2Ymin
        '
        Me.txbChart2Ymin.Location = New System.Drawing.Point(52, 28)
        Me.txbChart2Ymin.Name = "txbChart2Ymin"
        Me.txbChart2Ymin.Size = New System.Drawing.Size(36, 20)
        Me.txbChart2Ymin.TabIndex = 12
        Me.txbChart2Ymin.Text = "0"
        '
        'txbChart2XLength
        '
        Me.txbChart2XLength.Location = New System.Drawing.Point(8, 96)
        Me.txbChart2XLength.Name = "txbChart2XLength"
        Me.txbChart2XLength.Size = New System.Drawing.Size(48, 20)
        Me.txbChart2XLength.TabIndex = 7
        Me.txbChart2XLength.Text = "60"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "X-Axis Length"
        '
        'cbxChart2Autoscale
        '
        Me.cbxChart2Autoscale.AutoSize = True
        Me.cbxChart2Autoscale.Checked = True
        Me.cbxChart2Autoscale.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxChart2Autoscale.Location = New System.Drawing.Point(8, 8)
        Me.cbxChart2Autoscale.Name = "cbxChart2Autoscale"
        Me.cbxChart2Autoscale.Size = New System.Drawing.Size(82, 17)
        Me.cbxChart2Autoscale.TabIndex = 8
        Me.cbxChart2Autoscale.Text = "Autoscale"
        Me.cbxChart2Autoscale.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(38, 13)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Y min"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 13)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Y max"
        '
        'Chart2
        '
        Me.Chart2.AlwaysRecreateHotregions = True
        Me.Chart2.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.Chart2.BorderLineColor = System.Drawing.Color.LightSlateGray
        Me.Chart2.BorderLineStyle = Dundas.Charting.WinControl.ChartDashStyle.Solid
        Me.Chart2.BorderSkin.FrameBackColor = System.Drawing.Color.SteelBlue
        Me.Chart2.BorderSkin.FrameBackGradientEndColor = System.Drawing.Color.LightBlue
        Me.Chart2.BorderSkin.FrameBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Chart2.BorderSkin.FrameBorderWidth = 2
        Me.Chart2.BorderSkin.PageColor = System.Drawing.Color.WhiteSmoke
        Me.Chart2.BorderSkin.SkinStyle = Dundas.Charting.WinControl.BorderSkinStyle.Emboss
        ChartArea3.Area3DStyle.WallWidth = 0
        ChartArea3.AxisX.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        ChartArea3.AxisX.MajorGrid.LineStyle = Dundas.Charting.WinControl.ChartDashStyle.Dash
        ChartArea3.AxisX.Margin = False
        ChartArea3.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        ChartArea3.AxisX.MinorTickMark.Size = 2.0!
        ChartArea3.AxisY.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        ChartArea3.AxisY.MajorGrid.LineStyle = Dundas.Charting.WinControl.ChartDashStyle.Dash
        ChartArea3.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        ChartArea3.AxisY.MinorTickMark.Size = 2.0!
        ChartArea3.BackColor = System.Drawing.Color.GhostWhite
        ChartArea3.BackGradientEndColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(247, Byte), Integer))
        ChartArea3.BorderColor = System.Drawing.Color.LightSlateGray
        ChartArea3.BorderStyle = Dundas.Charting.WinControl.ChartDashStyle.Solid
        ChartArea3.InnerPlotPosition.Auto = False
        ChartArea3.InnerPlotPosition.Height = 92.27909!
        ChartArea3.InnerPlotPosition.Width = 85.60559!
        ChartArea3.InnerPlotPosition.X = 4.0!
        ChartArea3.InnerPlotPosition.Y = 1.7877!
        ChartArea3.Name = "Default"
        ChartArea3.ShadowOffset = 1
        Me.Chart2.ChartAreas.Add(ChartArea3)
        Legend1.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
        Legend1.BorderColor = System.Drawing.Color.LightSlateGray
        Legend1.Name = "Default"
        Legend1.ShadowOffset = 1
        Me.Chart2.Legends.Add(Legend1)
        Me.Chart2.Location = New System.Drawing.Point(4, 332)
        Me.Chart2.Name = "Chart2"
        Me.Chart2.Palette = CType(20, Dundas.Charting.WinControl.ChartColorPalette)
        Me.Chart2.Size = New System.Drawing.Size(1144, 324)
        Me.Chart2.TabIndex = 35
        Me.Chart2.Text = "Chart2"
        Title2.Name = "Title1"
        Me.Chart2.Titles.Add(Title2)
        '
        'gbxLoggingComment
        '
        Me.gbxLoggingComment.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gbxLoggingComment.Controls.Add(Me.txbLogComment)
        Me.gbxLoggingComment.Controls.Add(Me.btnAddComment)
        Me.gbxLoggingComment.Controls.Add(Me.Label4)
        Me.gbxLoggingComment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxLoggingComment.Location = New System.Drawing.Point(76, 80)
        Me.gbxLoggingComment.Name = "gbxLoggingComment"
        Me.gbxLoggingComment.Size = New System.Drawing.Size(640, 88)
        Me.gbxLoggingComment.TabIndex = 4
        Me.gbxLoggingComment.TabStop = False
        Me.gbxLoggingComment.Text = "Logging Comment Box"
        Me.gbxLoggingComment.Visible = False
        '
        'txbLogComment
        '
        Me.txbLogComment.BackColor = System.Drawing.SystemColors.Window
        Me.txbLogComment.Location = New System.Drawing.Point(12, 52)
        Me.txbLogComment.Name = "txbLogComment"
        Me.txbLogComment.Size = New System.Drawing.Size(500, 20)
        Me.txbLogComment.TabIndex = 5
        '
        'btnAddComment
        '
        Me.btnAddComment.BackColor = System.Drawing.Color.Lime
        Me.btnAddComment.Location = New System.Drawing.Point(524, 52)
        Me.btnAddComment.Name = "btnAddComment"
        Me.btnAddComment.Size = New System.Drawing.Size(104, 24)
        Me.btnAddComment.TabIndex = 4
        Me.btnAddComment.Text = "Add Comment"
        Me.btnAddComment.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(288, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Type a comment that will be added to the log file."
        '
        'tabGraphing
        '
        Me.tabGraphing.Controls.Add(Me.gbxChartMeters)
        Me.tabGraphing.Controls.Add(Me.pnlChartScale)
        Me.tabGraphing.Controls.Add(Me.Chart1)
        Me.tabGraphing.Location = New System.Drawing.Point(4, 22)
        Me.tabGraphing.Name = "tabGraphing"
        Me.tabGraphing.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGraphing.Size = New System.Drawing.Size(1156, 662)
        Me.tabGraphing.TabIndex = 1
        Me.tabGraphing.Text = "Graphing"
        Me.tabGraphing.UseVisualStyleBackColor = True
        '
        'gbxChartMeters
        '
        Me.gbxChartMeters.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gbxChartMeters.Controls.Add(Me.CheckBox1)
        Me.gbxChartMeters.Controls.Add(Me.CheckBox12)
        Me.gbxChartMeters.Controls.Add(Me.CheckBox2)
        Me.gbxChartMeters.Controls.Add(Me.CheckBox11)
        Me.gbxChartMeters.Controls.Add(Me.CheckBox3)
        Me.gbxChartMeters.Controls.Add(Me.CheckBox10)
        Me.gbxChartMeters.Controls.Add(Me.CheckBox4)
        Me.gbxChartMeters.Controls.Add(Me.CheckBox9)
        Me.gbxChartMeters.Controls.Add(Me.CheckBox5)
        Me.gbxChartMeters.Controls.Add(Me.CheckBox8)
        Me.gbxChartMeters.Controls.Add(Me.CheckBox6)
        Me.gbxChartMeters.Controls.Add(Me.CheckBox7)
        Me.gbxChartMeters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxChartMeters.Location = New System.Drawing.Point(1024, 84)
        Me.gbxChartMeters.Name = "gbxChartMeters"
        Me.gbxChartMeters.Size = New System.Drawing.Size(104, 268)
        Me.gbxChartMeters.TabIndex = 33
        Me.gbxChartMeters.TabStop = False
        Me.gbxChartMeters.Text = "Meters to Plot"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.Enabled = False
        Me.CheckBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.Color.Lime
        Me.CheckBox1.Location = New System.Drawing.Point(12, 20)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox1.TabIndex = 20
        Me.CheckBox1.Tag = "0"
        Me.CheckBox1.Text = "Meter 1"
        Me.CheckBox1.UseVisualStyleBackColor = False
        Me.CheckBox1.Visible = False
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox12.Enabled = False
        Me.CheckBox12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox12.ForeColor = System.Drawing.Color.Purple
        Me.CheckBox12.Location = New System.Drawing.Point(12, 240)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(76, 17)
        Me.CheckBox12.TabIndex = 32
        Me.CheckBox12.Tag = "11"
        Me.CheckBox12.Text = "Meter 12"
        Me.CheckBox12.UseVisualStyleBackColor = False
        Me.CheckBox12.Visible = False
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox2.Enabled = False
        Me.CheckBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2.ForeColor = System.Drawing.Color.Red
        Me.CheckBox2.Location = New System.Drawing.Point(12, 40)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox2.TabIndex = 21
        Me.CheckBox2.Tag = "1"
        Me.CheckBox2.Text = "Meter 2"
        Me.CheckBox2.UseVisualStyleBackColor = False
        Me.CheckBox2.Visible = False
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox11.Enabled = False
        Me.CheckBox11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox11.ForeColor = System.Drawing.Color.Firebrick
        Me.CheckBox11.Location = New System.Drawing.Point(12, 220)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(76, 17)
        Me.CheckBox11.TabIndex = 31
        Me.CheckBox11.Tag = "10"
        Me.CheckBox11.Text = "Meter 11"
        Me.CheckBox11.UseVisualStyleBackColor = False
        Me.CheckBox11.Visible = False
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox3.Enabled = False
        Me.CheckBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox3.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.CheckBox3.Location = New System.Drawing.Point(12, 60)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox3.TabIndex = 22
        Me.CheckBox3.Tag = "2"
        Me.CheckBox3.Text = "Meter 3"
        Me.CheckBox3.UseVisualStyleBackColor = False
        Me.CheckBox3.Visible = False
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox10.Enabled = False
        Me.CheckBox10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox10.ForeColor = System.Drawing.Color.Gold
        Me.CheckBox10.Location = New System.Drawing.Point(12, 200)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(76, 17)
        Me.CheckBox10.TabIndex = 30
        Me.CheckBox10.Tag = "9"
        Me.CheckBox10.Text = "Meter 10"
        Me.CheckBox10.UseVisualStyleBackColor = False
        Me.CheckBox10.Visible = False
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox4.Enabled = False
        Me.CheckBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox4.ForeColor = System.Drawing.Color.DarkKhaki
        Me.CheckBox4.Location = New System.Drawing.Point(12, 80)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox4.TabIndex = 23
        Me.CheckBox4.Tag = "3"
        Me.CheckBox4.Text = "Meter 4"
        Me.CheckBox4.UseVisualStyleBackColor = False
        Me.CheckBox4.Visible = False
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox9.Enabled = False
        Me.CheckBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox9.ForeColor = System.Drawing.Color.MediumOrchid
        Me.CheckBox9.Location = New System.Drawing.Point(12, 180)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox9.TabIndex = 29
        Me.CheckBox9.Tag = "8"
        Me.CheckBox9.Text = "Meter 9"
        Me.CheckBox9.UseVisualStyleBackColor = False
        Me.CheckBox9.Visible = False
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox5.Enabled = False
        Me.CheckBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox5.Location = New System.Drawing.Point(12, 100)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox5.TabIndex = 24
        Me.CheckBox5.Tag = "4"
        Me.CheckBox5.Text = "Meter 5"
        Me.CheckBox5.UseVisualStyleBackColor = False
        Me.CheckBox5.Visible = False
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox8.Enabled = False
        Me.CheckBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox8.ForeColor = System.Drawing.Color.DarkCyan
        Me.CheckBox8.Location = New System.Drawing.Point(12, 160)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox8.TabIndex = 28
        Me.CheckBox8.Tag = "7"
        Me.CheckBox8.Text = "Meter 8"
        Me.CheckBox8.UseVisualStyleBackColor = False
        Me.CheckBox8.Visible = False
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox6.Enabled = False
        Me.CheckBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox6.ForeColor = System.Drawing.Color.Fuchsia
        Me.CheckBox6.Location = New System.Drawing.Point(12, 120)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox6.TabIndex = 25
        Me.CheckBox6.Tag = "5"
        Me.CheckBox6.Text = "Meter 6"
        Me.CheckBox6.UseVisualStyleBackColor = False
        Me.CheckBox6.Visible = False
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox7.Enabled = False
        Me.CheckBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox7.ForeColor = System.Drawing.Color.OrangeRed
        Me.CheckBox7.Location = New System.Drawing.Point(12, 140)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox7.TabIndex = 26
        Me.CheckBox7.Tag = "6"
        Me.CheckBox7.Text = "Meter 7"
        Me.CheckBox7.UseVisualStyleBackColor = False
        Me.CheckBox7.Visible = False
        '
        'pnlChartScale
        '
        Me.pnlChartScale.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlChartScale.Controls.Add(Me.Label3)
        Me.pnlChartScale.Controls.Add(Me.Label1)
        Me.pnlChartScale.Controls.Add(Me.txbChart1Update)
        Me.pnlChartScale.Controls.Add(Me.Label7)
        Me.pnlChartScale.Controls.Add(Me.txbChart1Ymax)
        Me.pnlChartScale.Controls.Add(Me.txbChart1Ymin)
        Me.pnlChartScale.Controls.Add(Me.txbChart1XLength)
        Me.pnlChartScale.Controls.Add(Me.Label25)
        Me.pnlChartScale.Controls.Add(Me.ckbAutoScale)
        Me.pnlChartScale.Controls.Add(Me.Label27)
        Me.pnlChartScale.Controls.Add(Me.Label26)
        Me.pnlChartScale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlChartScale.Location = New System.Drawing.Point(1024, 384)
        Me.pnlChartScale.Name = "pnlChartScale"
        Me.pnlChartScale.Size = New System.Drawing.Size(104, 204)
        Me.pnlChartScale.TabIndex = 19
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(68, 180)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Sec"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(68, 132)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Min"
        '
        'txbChart1Update
        '
        Me.txbChart1Update.Location = New System.Drawing.Point(16, 176)
        Me.txbChart1Update.Name = "txbChart1Update"
        Me.txbChart1Update.Size = New System.Drawing.Size(48, 20)
        Me.txbChart1Update.TabIndex = 15
        Me.txbChart1Update.Text = "10"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(4, 160)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Update Interval"
        '
        'txbChart1Ymax
        '
        Me.txbChart1Ymax.Location = New System.Drawing.Point(51, 62)
        Me.txbChart1Ymax.Name = "txbChart1Ymax"
        Me.txbChart1Ymax.Size = New System.Drawing.Size(36, 20)
        Me.txbChart1Ymax.TabIndex = 13
        Me.txbChart1Ymax.Text = "100"
        '
        'txbChart1Ymin
        '
        Me.txbChart1Ymin.Location = New System.Drawing.Point(51, 38)
        Me.txbChart1Ymin.Name = "txbChart1Ymin"
        Me.txbChart1Ymin.Size = New System.Drawing.Size(36, 20)
        Me.txbChart1Ymin.TabIndex = 12
        Me.txbChart1Ymin.Text = "0"
        '
        'txbChart1XLength
        '
        Me.txbChart1XLength.Location = New System.Drawing.Point(16, 128)
        Me.txbChart1XLength.Name = "txbChart1XLength"
        Me.txbChart1XLength.Size = New System.Drawing.Size(48, 20)
        Me.txbChart1XLength.TabIndex = 7
        Me.txbChart1XLength.Text = "60"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(4, 112)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(85, 13)
        Me.Label25.TabIndex = 6
        Me.Label25.Text = "X-Axis Length"
        '
        'ckbAutoScale
        '
        Me.ckbAutoScale.AutoSize = True
        Me.ckbAutoScale.Checked = True
        Me.ckbAutoScale.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbAutoScale.Location = New System.Drawing.Point(8, 8)
        Me.ckbAutoScale.Name = "ckbAutoScale"
        Me.ckbAutoScale.Size = New System.Drawing.Size(82, 17)
        Me.ckbAutoScale.TabIndex = 8
        Me.ckbAutoScale.Text = "Autoscale"
        Me.ckbAutoScale.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(12, 44)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(38, 13)
        Me.Label27.TabIndex = 9
        Me.Label27.Text = "Y min"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(8, 68)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(41, 13)
        Me.Label26.TabIndex = 11
        Me.Label26.Text = "Y max"
        '
        'Chart1
        '
        Me.Chart1.AlwaysRecreateHotregions = True
        Me.Chart1.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.Chart1.BorderLineColor = System.Drawing.Color.LightSlateGray
        Me.Chart1.BorderLineStyle = Dundas.Charting.WinControl.ChartDashStyle.Solid
        Me.Chart1.BorderSkin.FrameBackColor = System.Drawing.Color.SteelBlue
        Me.Chart1.BorderSkin.FrameBackGradientEndColor = System.Drawing.Color.LightBlue
        Me.Chart1.BorderSkin.FrameBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Chart1.BorderSkin.FrameBorderWidth = 2
        Me.Chart1.BorderSkin.PageColor = System.Drawing.Color.WhiteSmoke
        Me.Chart1.BorderSkin.SkinStyle = Dundas.Charting.WinControl.BorderSkinStyle.Emboss
        ChartArea1.Area3DStyle.WallWidth = 0
        ChartArea1.AxisX.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        ChartArea1.AxisX.MajorGrid.LineStyle = Dundas.Charting.WinControl.ChartDashStyle.Dash
        ChartArea1.AxisX.Margin = False
        ChartArea1.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        ChartArea1.AxisX.MinorTickMark.Size = 2.0!
        ChartArea1.AxisY.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        ChartArea1.AxisY.MajorGrid.LineStyle = Dundas.Charting.WinControl.ChartDashStyle.Dash
        ChartArea1.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        ChartArea1.AxisY.MinorTickMark.Size = 2.0!
        ChartArea1.BackColor = System.Drawing.Color.GhostWhite
        ChartArea1.BackGradientEndColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(247, Byte), Integer))
        ChartArea1.BorderColor = System.Drawing.Color.LightSlateGray
        ChartArea1.BorderStyle = Dundas.Charting.WinControl.ChartDashStyle.Solid
        ChartArea1.InnerPlotPosition.Auto = False
        ChartArea1.InnerPlotPosition.Height = 92.27909!
        ChartArea1.InnerPlotPosition.Width = 85.60559!
        ChartArea1.InnerPlotPosition.X = 4.0!
        ChartArea1.InnerPlotPosition.Y = 1.7877!
        ChartArea1.Name = "Default"
        ChartArea1.ShadowOffset = 1
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Legend2.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
        Legend2.BorderColor = System.Drawing.Color.LightSlateGray
        Legend2.Name = "Default"
        Legend2.ShadowOffset = 1
        Me.Chart1.Legends.Add(Legend2)
        Me.Chart1.Location = New System.Drawing.Point(8, 4)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Palette = CType(20, Dundas.Charting.WinControl.ChartColorPalette)
        Me.Chart1.Size = New System.Drawing.Size(1144, 648)
        Me.Chart1.TabIndex = 0
        Me.Chart1.Text = "Chart1"
        Title1.Name = "Title1"
        Me.Chart1.Titles.Add(Title1)
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(1184, 726)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "J-GARLENOR Sceitific GARLENOR-Net                                                                                 Control Your World"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.cmsMeters.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabDigitalMeter.ResumeLayout(False)
        Me.tabDigitalMeter.PerformLayout()
        Me.gbxFrontChartMeters.ResumeLayout(False)
        Me.gbxFrontChartMeters.PerformLayout()
        Me.pnlFrontChartScale.ResumeLayout(False)
        Me.pnlFrontChartScale.PerformLayout()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxLoggingComment.ResumeLayout(False)
        Me.gbxLoggingComment.PerformLayout()
        Me.tabGraphing.ResumeLayout(False)
        Me.gbxChartMeters.ResumeLayout(False)
        Me.gbxChartMeters.PerformLayout()
        Me.pnlChartScale.ResumeLayout(False)
        Me.pnlChartScale.PerformLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
