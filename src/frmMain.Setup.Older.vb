Namespace TordaNo
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        TestMode = False        'This should normally be set to False 
        AllowProMode = False    'This flag is checked when the pro mode is actually entered

        'Create directories used by this program on this computer
        CreateDataFileFolders()
        SetupForm()
        If TestMode Then
            'NOTE the Pro Mode Flag must be set to true to test using the following code
            CreateTestModeMeter()

            ' Pro mode is only enabled here, in test mode. Otherwise it stays False from the start
            ' of Load.
            AllowProMode = True     'Enable the pro mode menu item
        End If

        ' The timer ticks every 500 ms, twice per second.
        MyTimer.Interval = 500
        MyTimer.Start()

        'Add Handlers for changes in the chart properties
        AddHandler txbChart1XLength.TextChanged, AddressOf txbChartXLength_TextChanged
        ' Chart 1 and Chart 2 boxes share one handler each, so anything chart-specific inside it
        ' has to tell them apart by sender. These are attached only after SetupForm, so text set
        ' while loading the chart controls raises no change events.
        AddHandler txbChart2XLength.TextChanged, AddressOf txbChartXLength_TextChanged

        AddHandler txbChart1Update.TextChanged, AddressOf txbChartUpdate_TextChanged
        AddHandler txbChart2Update.TextChanged, AddressOf txbChartUpdate_TextChanged

        AddHandler txbChart1Ymax.TextChanged, AddressOf txbChartYmax_TextChanged
        AddHandler txbChart2Ymax.TextChanged, AddressOf txbChartYmax_TextChanged

        AddHandler txbChart1Ymin.TextChanged, AddressOf txbChartYmin_TextChanged
        AddHandler txbChart2Ymin.TextChanged, AddressOf txbChartYmin_TextChanged

        AddHandler ckbAutoScale.CheckedChanged, AddressOf ckbAutoScale_CheckedChanged
        AddHandler cbxChart2Autoscale.CheckedChanged, AddressOf ckbAutoScale_CheckedChanged

        AddGraphCheckBoxHandlers()
    End Sub

    Sub SetupForm()

        SizeToScreen()
        'Initialize the controller array
        Dim i As Integer
        ' Eight controller slots, 0 to 7, are cleared before any device is set up.
        For i = 0 To 7
            ControllerArray(i) = Nothing
        Next i
        'Initialize the array and variables
        NextArrayElement = 0
        ' These flags are set through the class name, so they are shared by every meter, not per
        ' instance.
        DeviceDefinitions.MeterInfoClass.RequestIsActive = False
        DeviceDefinitions.MeterInfoClass.TaskIsReady = False

        ' Log columns start at 1, while meter elements start at 0.
        LogInfo.NextOpenColumn = 1
        ' ReDim takes the upper bound, so this gives 32 elements, 0 to 31.
        ReDim LogInfo.MeterData(31)
        LogInfo.NextMeterElement = 0
        LogInfo.Comment = ""
        ' Initialize the hash table
        LogInfo.HashCollection = New Collection

        ' Indices 0 to 11, so up to twelve meters can be graphed. LineColors below has the same
        ' bounds and gives one color per slot; keep the two sizes equal.
        ReDim GraphInfo.Meters(11)
        GraphInfo.GraphInterval = 10
        GraphInfo.NextOpenElement = 0
        ' At these defaults the axis length of 3600 spans 360 intervals of 10.
        GraphInfo.AxisLength = 3600
        ' Date.MaxValue means no graph update is due until a real time is stored here.
        GraphInfo.NextGraphTime = Date.MaxValue
        ReDim GraphInfo.LineColors(11)
        GraphInfo.LineColors(0) = Drawing.Color.Red
        GraphInfo.LineColors(1) = Drawing.Color.Lime
        GraphInfo.LineColors(2) = Drawing.Color.DeepSkyBlue
        GraphInfo.LineColors(3) = Drawing.Color.DarkKhaki
        GraphInfo.LineColors(4) = Drawing.Color.Black
        GraphInfo.LineColors(5) = Drawing.Color.Fuchsia
        GraphInfo.LineColors(6) = Drawing.Color.OrangeRed
        GraphInfo.LineColors(7) = Drawing.Color.DarkCyan
        GraphInfo.LineColors(8) = Drawing.Color.MediumOrchid
        GraphInfo.LineColors(9) = Drawing.Color.Gold
        GraphInfo.LineColors(10) = Drawing.Color.Firebrick
        GraphInfo.LineColors(11) = Drawing.Color.Purple

        LoadChart2Controls(0)   'Load Chart 2 Controls from Meter 0 parameters
    End Sub

    Public Sub SizeToScreen()
        Dim MyRect As New Rectangle()
        MyRect = My.Computer.Screen.WorkingArea
        Location = MyRect.Location
        ' The working area leaves out the taskbar, so the form fills the usable screen.
        Size = MyRect.Size
        TabControl1.Location = New Point(8, 32)
        ' On a working area 1920 wide, the tab control is 1898 wide and Chart1 is 1876.
        TabControl1.Size = New Size(Size.Width - 22, Size.Height - 72)
        Chart1.Location = New System.Drawing.Point(8, 8)
        Chart1.Size = New Size(Size.Width - 44, Size.Height - 116)
        gbxChartMeters.Location = New Point(TabControl1.Width - 146, 24)
        gbxChartMeters.Size = New Size(110, 282)
        ' The meter group box spans 24 to 306, so the scale panel at 316 sits 10 px below it, with
        ' both panels 146 px in from the tab's right edge.
        pnlChartScale.Location = New Point(TabControl1.Width - 146, 316)
        pnlChartScale.Size = New Size(108, 228)
    End Sub

End Class
End Namespace
