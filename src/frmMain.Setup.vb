Option Explicit On
Option Strict On

Imports TordaNo.GeneralCode

Namespace TordaNo
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order here matters: SetupForm empties the controller, log and graph state before the
    ''' timer starts. The shared text box and check box handlers are attached only after that, so
    ''' the values SetupForm writes do not reach them through these handlers.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TestMode = False
        AllowProMode = False
        CreateDataFileFolders()
        SetupForm()
        If TestMode Then
            CreateTestModeMeter()
            AllowProMode = True
        End If

        ' 500 ms means two ticks per second.
        MyTimer.Interval = 500
        MyTimer.Start()

        'make axis information exclusive between the two charts.
        AddHandler txbChart1XLength.TextChanged, AddressOf txbChartXLength_TextChanged
        ' Each chart 1 box and its chart 2 counterpart feed one shared handler, so that handler
        ' receives either box as its sender.
        AddHandler txbChart2XLength.TextChanged, AddressOf txbChartXLength_TextChanged

        AddHandler txbChart1Update.TextChanged, AddressOf txbChartUpdate_TextChanged
        AddHandler txbChart2Update.TextChanged, AddressOf txbChartUpdate_TextChanged

        AddHandler txbChart1Ymax.TextChanged, AddressOf txbChartYmax_TextChanged
        AddHandler txbChart2Ymax.TextChanged, AddressOf txbChartYmax_TextChanged

        AddHandler txbChart1Ymin.TextChanged, AddressOf txbChartYmin_TextChanged
        AddHandler txbChart2Ymin.TextChanged, AddressOf txbChartYmin_TextChanged

        AddHandler ckbAutoScale.CheckedChanged, AddressOf ckbAutoScale_CheckedChanged
        ' The chart 1 autoscale box is named ckbAutoScale, not cbxChart1Autoscale, yet it shares
        ' the handler with cbxChart2Autoscale.
        AddHandler cbxChart2Autoscale.CheckedChanged, AddressOf ckbAutoScale_CheckedChanged

        AddGraphCheckBoxHandlers()
    End Sub

    ''' <summary>
    ''' Resets all shared state to an empty start. Calling it again drops every controller, logged
    ''' meter and graph trace already held, because the arrays are cleared or re-dimensioned without
    ''' Preserve.
    ''' </summary>
    Public Sub SetupForm()
        'fit the form to the screen size/resolution.
        SizeToScreen()
        'clear all controllers array
        For i = 0 To 7
            ' Clears slots 0 through 7, which is eight controller entries.
            ControllerArray(i) = Nothing
        Next i
        ' Starting at zero means the next controller added goes into slot 0.
        NextArrayElement = 0

        DeviceDefinitions.MeterInfoClass.RequestIsActive = False
        DeviceDefinitions.MeterInfoClass.TaskIsReady = False

        LogInfo.NextOpenColumn = 1 'first column will be the time stamp
        ' ReDim without Preserve gives 32 fresh elements, 0 to 31, and discards any earlier meter
        ' data.
        ReDim LogInfo.MeterData(31)  'allow for comm with every possible meter
        LogInfo.NextMeterElement = 0
        LogInfo.Comment = ""
        ' A new collection empties any hashes stored before.
        LogInfo.HashCollection = New Microsoft.VisualBasic.Collection

        ' There are 12 trace slots, 0 to 11, which match the 12 entries in LineColors, so trace
        ' index n is drawn in LineColors(n).
        ReDim GraphInfo.Meters(11)
        GraphInfo.GraphInterval = 10 'seconds
        GraphInfo.NextOpenElement = 0
        GraphInfo.AxisLength = 60 * 60 '3600 seconds ie. one hour
        ' Date.MaxValue lies later than any real clock time, so a comparison of the current time
        ' against it cannot pass until a real time is stored.
        GraphInfo.NextGraphTime = Date.MaxValue
        'colour for each trace
        ReDim GraphInfo.LineColors(11)
        GraphInfo.LineColors(0) = Drawing.Color.Lime
        GraphInfo.LineColors(1) = Drawing.Color.Red
        GraphInfo.LineColors(2) = Drawing.Color.DeepSkyBlue
        GraphInfo.LineColors(3) = Drawing.Color.DarkKhaki
        GraphInfo.LineColors(4) = Drawing.Color.Black
        GraphInfo.LineColors(5) = Drawing.Color.Fuchsia
        GraphInfo.LineColors(6) = Drawing.Color.OrangeRed
        GraphInfo.LineColors(7) = Drawing.Color.DarkCyan
        GraphInfo.LineColors(8) = Drawing.Color.MediumOrchid
        GraphInfo.LineColors(9) = Drawing.Color.Gold 'dark yellow
        GraphInfo.LineColors(10) = Drawing.Color.Firebrick
        GraphInfo.LineColors(11) = Drawing.Color.Purple

        ' Called last, so GraphInfo already holds its defaults when the chart 2 controls are
        ' loaded.
        LoadChart2Controls(0)
    End Sub

    ''' <summary>
    ''' Fills the screen's working area, then lays the controls out from the form size. For a 1280
    ''' by 984 working area, TabControl1 is 1258 by 912, Chart1 is 1236 by 868, and both side panels
    ''' start at x = 1258 - 146 = 1112.
    ''' </summary>
    Public Sub SizeToScreen()
        'fit the window to the screen
        Dim r As Rectangle
        r = My.Computer.Screen.WorkingArea

        ' Placing the form at the working-area origin, with the same size, makes it cover that
        ' area exactly.
        Me.Location = r.Location
        Me.Size = r.Size

        'Members of TabControl1
        TabControl1.Location = New Point(8, 32)
        TabControl1.Size = New Size(Me.Size.Width - 22, Me.Size.Height - 72)
        'members of TabPage1
        Chart1.Location = New Point(8, 8)
        Chart1.Size = New Size(Me.Size.Width - 44, _
                               Me.Size.Height - 116)
        ' Both side panels are anchored 146 pixels in from the tab control's right edge, so they
        ' stay inside it at any width.
        gbxChartMeters.Location = New Point(TabControl1.Width - 146, 24)
        gbxChartMeters.Size = New Size(110, 282)
        pnlChartScale.Location = New Point(TabControl1.Width - 146, 316)
        pnlChartScale.Size = New Size(108, 228)
        ' Chart area position values are percentages of the chart control, not pixels.
        Chart1.ChartAreas("Default").Position.X = 0
        Chart1.ChartAreas("Default").Position.Y = 2
        'set the width based on form width proportion
        Dim WhatTheWidthIs As Double
        'resolution of 1280 is 98, resolution of 1600 should be so it doesn't cut off.
        WhatTheWidthIs = (Me.Width / 1280) * 98
        ' Capping at 98 keeps wide screens from pushing the area past the chart's edge, so the
        ' 1600 case becomes 98.
        If WhatTheWidthIs > 98 Then WhatTheWidthIs = 98
        Chart1.ChartAreas("Default").Position.Width = CType(WhatTheWidthIs, Single)
        Dim WhatTheHeightIs As Double
        ' The height percentage is set equal to the width percentage.
        WhatTheHeightIs = WhatTheWidthIs
        Chart1.ChartAreas("Default").Position.Height = CType(WhatTheHeightIs, Single)
    End Sub

End Class
End Namespace
