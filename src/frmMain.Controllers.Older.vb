Imports System.IO
Imports DeviceDefinitions

Namespace TordaNo
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Array to hold all the controlleres currently hooked up   

    ''' <summary>
    ''' Shutdown runs in this order: stop polling, finish and close the log file, close every other
    ''' open form, then save meter names on each controller.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim frm As Form

        MyTimer.Stop()


        If SW IsNot Nothing Then
            ' The hash data is appended before Flush and Dispose so it ends up inside the written
            ' log file.
            If LogInfo.RunInProMode Then
                AppendHashData()
            End If
            SW.Flush()
            SW.Dispose()
        End If


        ' ToList takes a snapshot, because closing a form removes it from OpenForms while the loop
        ' is still running over the forms.
        For Each frm In My.Application.OpenForms.Cast(Of Form)().ToList()
            ' Leaves the main form itself open, since it is already closing.
            If Not frm.Name.Contains("frmMain") Then
                ' Errors from closing one form are swallowed so the remaining forms are still
                ' closed.
                Try
                    frm.Close()
                    frm.Dispose()
                Catch ex As Exception

                End Try
            End If
        Next
        ' Unlike the polling loops, this checks all eight slots instead of stopping at the first
        ' empty one.
        For i As Integer = 0 To 7
            If ControllerArray(i) IsNot Nothing Then

                ControllerArray(i).SaveMeterNames()
            End If

        Next

    End Sub

    ''' <summary>
    ''' One polling pass. It reads meters and advances ramps for each live controller, then runs
    ''' logging, graphing, queued meter tasks, lock requests and one serial delegate, and
    ''' occasionally runs USB discovery.
    ''' </summary>
    Private Sub MyTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyTimer.Tick
        ' Starts at 8 so discovery runs on the second tick. After that it takes the value
        ' DiscoverUSBDevices returns: 0 waits ten ticks before the next scan, and 8 (a controller
        ' was just added) rescans after two ticks to pick up further devices quickly.
        Static DiscoveryCounter As Integer = 8

        MyTimer.Stop()


        DiscoveryCounter += 1
        ' Slots are filled with no gaps, so the first empty slot ends the loop.
        For i As Integer = 0 To 7
            If ControllerArray(i) IsNot Nothing Then
                ' Only controllers whose PIC answered are polled. Lost ones are skipped until
                ' discovery restores them.
                If ControllerArray(i).IsPICDetected Then
                    ' A comms lock skips the meter reads and ramp steps but still lets
                    ' ServiceUserIO run for the controller.
                    If Not ControllerArray(i).LockComms Then
                        For j As Integer = 0 To ControllerArray(i).NumberOfMeters - 1
                            With ControllerArray(i).MeterArray(j)
                                ' A meter whose setpoint is being typed in gets no reads and no
                                ' ramp adjustment, so the edit is not overwritten.
                                If Not .EditingSetpoint Then
                                    .GetTemperature()

                                    ' Ramps advance only while running and while the parameter
                                    ' editor is closed for that meter.
                                    If .Ramp.IsRunning And Not .EditingParameters Then
                                        AdjustSetPoint(ControllerArray(i).MeterArray(j))
                                    End If
                                End If

                                'update display when answer comes back
                            End With
                        Next
                    End If

                    ' Runs for every detected controller, whether or not comms are locked.
                    ServiceUserIO(ControllerArray(i))


                End If
            Else
                Exit For
            End If
        Next

        ' Logging, graphing and the meter task run after the reads have been sent, so they work
        ' from the latest values the meters hold.
        ServiceLogging()

        ServiceGraphing() 'this also updates the graphing window 

        'this updates each digital meter info string variables

        ServiceMeterInfoClass()

        ' Runs after this pass's meter reads, so a lock requested now first takes effect on the
        ' next tick.
        ServiceLockCommsRequest()

        '7/4/12 used to send commands to RS232 connected devices
        'ie Arduino
        ServiceDelegateCollection()

        ' Discovery is gated on the counter so USB enumeration does not run on every tick.
        If DiscoveryCounter >= 10 Then
            ' In test mode the counter keeps climbing and discovery never runs.
            If Not TestMode Then
                DiscoveryCounter = DiscoverUSBDevices()
            End If

        End If
        'Reset timer
        MyTimer.Start()
    End Sub

    ''' <summary>
    ''' Scans FTDI devices to match them with known controllers. If none is new, each known
    ''' controller is pinged: a silent one is reopened and its meters rebuilt, and one no longer
    ''' present is removed and logged once. Otherwise the first unmatched device becomes a new
    ''' controller with graph entries and chart controls. Returns 8 after adding a controller,
    ''' otherwise 0; any exception is swallowed and also gives 0.
    ''' </summary>
    Public Function DiscoverUSBDevices() As Integer

        Dim flags As Integer
        Dim NumDevices As Integer
        Dim ID As Integer
        Dim type As Integer
        Dim locid As Integer
        Dim DeviceIndex As Integer
        ' The 64-character buffers receive null-terminated strings from the FTDI detail call.
        Dim SerialNum As String = Space(64)
        Dim Desc As String = Space(64)
        Dim device_detected As Boolean
        Dim IndexOfFTProduct As Integer
        Dim SN As String = ""
        Dim temp As String = ""
        Dim x As Integer
        Dim y As Integer
        ' The device-list index where the scan found each controller's serial, by slot.
        Dim ListIndex(7) As Integer

        Try
            'default all controlleres to usb disconnected
            For x = 0 To 7
                If ControllerArray(x) IsNot Nothing Then
                    ControllerArray(x).IsUSBDetected = False
                Else
                    Exit For
                End If
            Next x

            'check for Dev Board first
            FTDI.FT_CreateDeviceInfoList(NumDevices)
            If NumDevices > 0 Then
                For y = 0 To NumDevices - 1
                    ' The serial buffer is refilled each time, so a shorter serial does not keep
                    ' characters left over from the previous device.
                    SerialNum = Space(64)
                    FTDI.FT_GetDeviceInfoDetail(y, flags, type, ID, locid, SerialNum, Desc, IndexOfFTProduct)
                    ' Only devices reporting this exact ID are treated as controllers. All other
                    ' FTDI devices are ignored.
                    If ID = 67348872 Then
                        device_detected = True
                        ' Keeps the text up to the first null character, then drops leading zeros.
                        ' For example, "000123" followed by nulls becomes "123", the form compared
                        ' with SerialNumber.
                        SN = SerialNum.Substring(0, SerialNum.IndexOf("" & vbNullChar))
                        SN = SN.TrimStart("0"c)
                        For x = 0 To 7
                            If ControllerArray(x) IsNot Nothing Then
                                ' A known serial marks that controller as present and cancels the
                                ' "new device" flag for this device.
                                If ControllerArray(x).SerialNumber = SN Then
                                    ControllerArray(x).IsUSBDetected = True
                                    ListIndex(x) = y
                                    device_detected = False
                                    Exit For
                                End If
                            Else
                                ' Reaching an empty slot without a match makes this a new device.
                                ' Setting y to 100 ends the outer loop, so only one new controller
                                ' is added per call.
                                DeviceIndex = y
                                y = 100
                                Exit For
                            End If
                        Next x   'x loop
                    End If
                Next
            End If

            ' No new device, so this pass only checks the health of controllers already known.
            If Not device_detected Then
                For x = 0 To 7
                    If ControllerArray(x) IsNot Nothing Then
                        ' A controller seen on USB is pinged with "V(0)". No reply means its PIC
                        ' is not answering, so the handle is closed and reopened after a short
                        ' pause.
                        If ControllerArray(x).IsUSBDetected Then  '07/10/12
                            If ControllerArray(x).USB.Send("V(0)", temp, Integer.MaxValue) = False Then
                                ControllerArray(x).IsPICDetected = False

                                FTDI.FT_Close(ControllerArray(x).MyHandle)

                                DelayMS(20)
                                If FTDI.FT_Open(ListIndex(x), IndexOfFTProduct) = FTDI.FT_STATUS.FT_OK Then
                                    ' The controller talks through the newly opened handle.
                                    ControllerArray(x).MyHandle = IndexOfFTProduct
                                    ControllerArray(x).USB.FT_Handle = IndexOfFTProduct
                                    ' Counts as regained only if the reopen reply contains this
                                    ' controller's own serial number. Then every meter is
                                    ' recreated so its state and controls exist again.
                                    If ControllerArray(x).USB.Open_RS232_with_PIC().Contains(ControllerArray(x).SerialNumber) Then
                                        'reset all meters if controller was lost and regained for any reason
                                        For y = 0 To ControllerArray(x).NumberOfMeters - 1
                                            'devicearray belongs to controller and holds the data temp
                                            ControllerArray(x).MeterArray(y).ReCreateMeter()
                                            '10/19/12 update meters showing they are ramping to winform controls exist again
                                            If ControllerArray(x).MeterArray(y).IsRamping Then
                                                ' Meters that were mid-ramp get their ramp info
                                                ' panel brought back to the front after being
                                                ' recreated.
                                                ControllerArray(x).MeterArray(y).txbRampInfoPanel.BringToFront()
                                            End If
                                        Next
                                        ' Restoring both flags lets the timer poll the controller
                                        ' again, and lets a later loss be handled and logged
                                        ' again.
                                        ControllerArray(x).IsPICDetected = True
                                        ControllerArray(x).HasControllerBeenRemoved = False

                                        Dim LogFile As String = DataPath & "\EventLog.txt"
                                        Dim LogNote As String = "Controller " & ControllerArray(x).SerialNumber.ToString & " regained USB connection on " & Now.ToShortDateString & " at " & Now.ToShortTimeString & vbCrLf

                                        WriteTextFile(LogFile, LogNote, False, True)
                                    End If
                                End If
                            End If
                        Else
                            ' HasControllerBeenRemoved makes removal and the "lost" log entry
                            ' happen once per loss, not on every discovery pass. Regaining the
                            ' controller clears the flag.
                            If Not ControllerArray(x).HasControllerBeenRemoved Then
                                For y = 0 To ControllerArray(x).NumberOfMeters - 1
                                    ' Meters are marked unpowered before the controller's controls
                                    ' are removed.
                                    ControllerArray(x).MeterArray(y).IsPowered = False
                                Next
                                'devicearray belongs to controller and holds the data temp
                                ControllerArray(x).RemoveController()
                                ControllerArray(x).HasControllerBeenRemoved = True
                                ControllerArray(x).IsPICDetected = False
                                Dim LogFile As String = DataPath & "\EventLog.txt"
                                Dim LogNote As String = "Controller " & ControllerArray(x).SerialNumber.ToString & " lost USB connection on " & Now.ToShortDateString & " at " & Now.ToShortTimeString & vbCrLf
                                WriteTextFile(LogFile, LogNote, False, True)
                                ' Repaints the form so the removed controller no longer shows.
                                Me.Invalidate()
                            End If
                        End If
                    Else
                        Exit For
                    End If
                Next

            Else
                ' A new device was found in the scan. The system message is hidden and the
                ' controller is placed at the position for its slot.
                Dim MyPoint As Point
                lblSystemMessage.Visible = False
                MyPoint = GetNextScreenLocation(NextArrayElement)
                ' Only eight controller slots exist. Any further devices are not added.
                If NextArrayElement < 8 Then


                    If FTDI.FT_Open(DeviceIndex, IndexOfFTProduct) = FTDI.FT_STATUS.FT_OK Then
                        Dim MyControl As New DeviceDefinitions.Controller(IndexOfFTProduct, MyPoint)
                        ControllerArray(NextArrayElement) = MyControl
                        ' Marked detected immediately, so the next tick starts polling it without
                        ' waiting for the ping logic.
                        ControllerArray(NextArrayElement).IsPICDetected = True   '07/10/12

                        ' Incremented before the chart code below, so NextArrayElement now holds
                        ' the controller count.
                        NextArrayElement += 1
                        '********************************************************
                        'Add each instance of DigitalMeter to graphing structure
                        'Set the color of the graphing series and checkbox
                        '********************************************************
                        For i As Integer = 0 To MyControl.NumberOfMeters - 1
                            ' The graph holds at most 12 meters. Meters beyond that are not added
                            ' to graphing.
                            If GraphInfo.NextOpenElement < 12 Then
                                GraphInfo.Meters(GraphInfo.NextOpenElement).Meter = MyControl.MeterArray(i)
                                GraphInfo.Meters(GraphInfo.NextOpenElement).IsGraphing = False
                                ' Called before NextOpenElement is incremented, so only colours
                                ' already given to earlier meters are counted as taken.
                                GraphInfo.Meters(GraphInfo.NextOpenElement).MyColor = GetSeriesColor()
                                'Grab control from freely defined array
                                GraphInfo.Meters(GraphInfo.NextOpenElement).Mybox = CheckBoxArray(GraphInfo.NextOpenElement)
                                ' A single-meter controller is labelled with just the model name.
                                ' Otherwise a 1-based suffix is added, for example "Model 2" for
                                ' the second meter.
                                If MyControl.NumberOfMeters = 1 Then
                                    GraphInfo.Meters(GraphInfo.NextOpenElement).Mybox.Text = MyControl.ModelName
                                Else
                                    GraphInfo.Meters(GraphInfo.NextOpenElement).Mybox.Text = MyControl.ModelName & " " & (i + 1).ToString
                                End If
                                GraphInfo.Meters(GraphInfo.NextOpenElement).Mybox.ForeColor = GraphInfo.Meters(GraphInfo.NextOpenElement).MyColor
                                GraphInfo.Meters(GraphInfo.NextOpenElement).Mybox.Visible = True
                                GraphInfo.Meters(GraphInfo.NextOpenElement).Mybox.Enabled = True
                                'Add checkbox name text changed method for this checkbox
                                ManageGraphCheckBoxes(GraphInfo.Meters(GraphInfo.NextOpenElement).Mybox)
                                GraphInfo.NextOpenElement += 1
                            End If

                        Next
                        ' Only the local reference is dropped. The controller stays reachable
                        ' through ControllerArray.
                        MyControl = Nothing
                        ' Uses the count after the increment: one to three controllers get the
                        ' multi-chart layout for that count, and four or more get the single-chart
                        ' layout.
                        If NextArrayElement <= 3 Then 'up to 4 controlleres per chart
                            LoadChart2Controls(NextArrayElement)
                        Else
                            LoadChart1Controls()
                        End If
                        ' Returning 8 sets the discovery counter so the next scan runs after two
                        ' ticks.
                        Return 8
                    End If
                End If
            End If


        Catch ex As Exception

        End Try
        ' Reached when nothing new was added, or when an exception was caught.
        Return 0
    End Function 'working 06/18/13

    ''' <summary>
    ''' Returns the first palette colour that no graphed meter uses yet. For example, if meters hold
    ''' LineColors(0) and LineColors(1), the search settles on index 2. Colours freed by other code
    ''' are reused first.
    ''' </summary>
    Public Function GetSeriesColor() As Color
        Dim NewColor As Boolean
        Dim i As Integer
        ' With no meters assigned yet, the first palette colour is used directly.
        If GraphInfo.NextOpenElement = 0 Then
            i = 0
        Else
            For i = 0 To 11
                NewColor = True
                For u As Integer = 0 To GraphInfo.NextOpenElement - 1
                    If GraphInfo.LineColors(i) = GraphInfo.Meters(u).MyColor Then
                        NewColor = False
                        Exit For
                    End If
                Next
                If NewColor Then
                    Exit For
                End If
            Next
        End If
        Return GraphInfo.LineColors(i)
    End Function

    'this is for development only
    Public Sub CreateTestModeMeter()
        ' Puts a controller with product index 0 into slot 0 at the first screen position. It does
        ' not advance NextArrayElement or add graph entries, and it swallows any error.
        Try
            lblSystemMessage.Visible = False
            Dim MyPoint As Point
            MyPoint = GetNextScreenLocation(0)

            Dim MyControl As New DeviceDefinitions.Controller(0, MyPoint)
            ControllerArray(0) = MyControl
            MyControl = Nothing
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Stacks controllers vertically, 120 pixels apart: X is always 10 and Y is 25 + 120 × slot, so
    ''' slot 0 sits at Y 25 and slot 3 at Y 385.
    ''' </summary>
    Public Function GetNextScreenLocation(ByVal element As Integer) As Point
        Dim MyPoint As Point
        MyPoint.X = 10
        'this will allow each subsequent meter
        'to apear under the last one
        MyPoint.Y = 25
        MyPoint.Y += element * 120

        Return MyPoint
    End Function

    ''' <summary>
    ''' The graphing tab uses the single-chart controls. Any other tab uses the multi-chart
    ''' controls, sized by the number of controllers.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'determine what chart load controles should be
        'ChrtGraph1 has minimum controles for single graph
        'ChrtGraph2 has minimum controles for setpoints
        If TabControl1.SelectedTab.Name = "tabGraphing" Then
            LoadChart1Controls()

        Else 'chart 2 multiple charts
            Dim i As Integer
            ' Ends with i equal to the first empty slot, or 8 when all slots are full, which gives
            ' the controller count.
            For i = 0 To 7
                If ControllerArray(i) Is Nothing Then Exit For
            Next
            LoadChart2Controls(i)

        End If
    End Sub

    ''' <summary>
    ''' Invokes the oldest queued delegate and then removes it. Collection indexes start at 1, so
    ''' Item(1) is always the front of the queue.
    ''' </summary>
    Public Sub ServiceDelegateCollection()
        Dim Myobject As Object  '7/5/12

        'temp var
        Dim Del As MyDelegate                                 '7/4/12
        ' An empty queue does nothing. One delegate per tick spaces out commands sent to serial
        ' devices.
        If SerialDelegateCollection.Count > 0 Then
            Myobject = SerialDelegateCollection.Item(1)
            Del = CType(Myobject, MyDelegate)
            'invokes method created
            Del.SerialDelegateSub()
            SerialDelegateCollection.Remove(1)
        End If
    End Sub

    ''' <summary>
    ''' Turns each pending comms-lock request into an active lock. It stops at the first empty slot,
    ''' matching how the slots are filled.
    ''' </summary>
    Public Sub ServiceLockCommsRequest()
        For i As Integer = 0 To 7
            If ControllerArray(i) IsNot Nothing Then
                If ControllerArray(i).LockCommsRequested Then
                    ControllerArray(i).LockComms = True
                    ControllerArray(i).LockCommsRequested = False
                End If
            Else
                Exit Sub
            End If
        Next
    End Sub

#Region "menu routines"
    ''' <summary>
    ''' Maps a screen point, taken into the Digital Display tab's coordinates, to the first
    ''' controller, in slot order, whose 120-pixel band from its StartingLocation.Y reaches below
    ''' it. For example, with controllers at Y 25 and 145, a point at Y 200 matches the second. A
    ''' point below every band stops at the first empty slot and returns its Nothing.
    ''' </summary>
    Private Function FindClickedController(ByVal myPoint As Point) As Controller
        Dim i As Integer

        myPoint = tabDigitalMeter.PointToClient(myPoint)
        For i = 0 To 7
            'this targeted the controller being right clicked on
            ' within a certain number of pixsils
            If ControllerArray(i) IsNot Nothing Then

                ' Controllers stand 120 pixels apart, so each band ends where the next begins.
                If myPoint.Y - ControllerArray(i).StartingLocation.Y < 120 Then
                    Exit For
                End If
            Else
                Exit For
            End If
        Next

        Return ControllerArray(i)
    End Function

    ''' <summary>
    ''' Finds the controller first, then returns the index of the first of meters 0 to 5 whose
    ''' Location.X is within 152 pixels of the point, in the tab's coordinates too.
    ''' </summary>
    Private Function FindClickedMeter(ByVal myPoint As Point) As Integer

        Dim MyController As Controller
        MyController = FindClickedController(myPoint)      'grab right clicked object
        myPoint = tabDigitalMeter.PointToClient(myPoint)
        Dim i As Integer
        'Now find meter by locating where the cursor was clicked
        For i = 0 To 5
            If Math.Abs(MyController.MeterArray(i).Location.X - myPoint.X) <= 152 Then Exit For
        Next
        Return i   'i now has the element for meterarray
    End Function 'works 06/18/13

    'cmsEditParameters.Click
    Private Sub cmsEditParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Refused while any other form is open, so a second editing process cannot start on top of
        ' one already in progress.
        If My.Application.OpenForms.Count > 1 Then
            MessageBox.Show("Complete open process, then try this option again.")
            Exit Sub
        End If

        Dim cms As ToolStripMenuItem
        cms = CType(sender, ToolStripMenuItem)
        Dim myPoint As Point
        ' The owning context menu's position is used as the click point, and both controller and
        ' meter are looked up from it.
        myPoint = cms.Owner.Location
        'This makes it easer so i don't have to
        'pass myPoint into FindClickedMeter
        Dim MyController As Controller
        MyController = FindClickedController(myPoint)      'grab right clicked object
        Dim MyMeter As Integer = FindClickedMeter(myPoint)
        'Now find meter by locating where the cursor was clicked
        MeterInfoClass.ThisMeter = MyController.MeterArray(MyMeter)
        ' Only queues the task. ServiceMeterInfoClass carries it out on the next tick, and the
        ' request expires after 15 seconds if it is not picked up.
        MeterInfoClass.PendingTask = MeterInfoClass.MeterTasks.EditParameters  '***changed from MeterTasks.LoadRegisters
        MeterInfoClass.TaskRequestAbortTime = Now.AddSeconds(15)
        MeterInfoClass.RequestIsActive = True
        ' Both flags must be set for the task to run. Active alone just waits for the abort time.
        MeterInfoClass.TaskIsReady = True

    End Sub

    ''' <summary>
    ''' Queues setpoint entry for the clicked meter, the same way parameter editing is queued, but
    ''' with a 10-second expiry.
    ''' </summary>
    Private Sub cmsEnterSetpoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim cms As ToolStripMenuItem
        cms = CType(sender, ToolStripMenuItem)
        Dim myPoint As Point
        myPoint = cms.Owner.Location
        'This makes it easer so i don't have to
        'pass myPoint into FindClickedMeter
        Dim MyController As Controller
        MyController = FindClickedController(myPoint)      'grab right clicked object
        Dim MyMeter As Integer = FindClickedMeter(myPoint)
        'Now find meter by locating where the cursor was clicked
        MeterInfoClass.ThisMeter = MyController.MeterArray(MyMeter)
        MeterInfoClass.PendingTask = MeterInfoClass.MeterTasks.EditSetPoint
        MeterInfoClass.TaskRequestAbortTime = Now.AddSeconds(10)
        MeterInfoClass.RequestIsActive = True
        MeterInfoClass.TaskIsReady = True

    End Sub


    ''' <summary>
    ''' Before the meter menu shows, finds the meter under it and enables only the items that fit
    ''' its logging, ramp, output and alarm state.
    ''' </summary>
    Private Sub cmsMeters_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

        Dim myPoint As Point
        'Just makes the code easier to write, just stuff it into a point with 
        'x and y coords
        myPoint.X = cmsMeters.Left
        ' The menu's top-left corner is used as the click point for the controller and meter
        ' lookup.
        myPoint.Y = cmsMeters.Top

        Dim MyController As Controller
        MyController = FindClickedController(myPoint)      'grab right clicked object
        Dim MyMeter As Integer = FindClickedMeter(myPoint)
        'use temp var to make code easer to read
        Dim tmp As DigitalMeter
        tmp = MyController.MeterArray(MyMeter)
        'Set Stop logging to enabled if item is in the logging
        Try
            ' Starts from "not logging" and flips the logging items if this meter object is
            ' already in LogInfo. A lookup error leaves the defaults in place.
            cmsStopLogging.Enabled = False
            cmsStartLogging.Enabled = True
            cmsEnterComment.Enabled = False
            For i As Integer = 0 To LogInfo.NextMeterElement - 1
                If LogInfo.MeterData(i).Meter Is tmp Then
                    cmsStopLogging.Enabled = True
                    cmsEnterComment.Enabled = True
                    cmsStartLogging.Enabled = False
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try

        'Ramp menu item cms... named
        'ramping section of menu
        cmsCreatRamp.Enabled = True
        ' All ramp actions start disabled. The checks below enable only those that fit the ramp's
        ' state.
        cmsStartRamp.Enabled = False
        cmsCancelRamp.Enabled = False
        cmsPauseRamp.Enabled = False
        cmsAdvanceRampStep.Enabled = False
        cmsPauseRamp.Text = "Pause Ramp"

        ' Loaded and idle allows Start. Running allows Cancel, Pause and Advance. Paused allows
        ' Resume and Advance, but not Cancel. With no ramp loaded, only Create is offered.
        If tmp.Ramp.IsLoaded Then
            cmsCreatRamp.Text = "Examine Ramp"   'lets the user see how the ramp is loaded
            If Not tmp.Ramp.IsRunning And Not tmp.Ramp.IsPaused Then
                cmsStartRamp.Enabled = True
            ElseIf tmp.Ramp.IsRunning And Not tmp.Ramp.IsPaused Then

                cmsCancelRamp.Enabled = True
                cmsPauseRamp.Enabled = True
                cmsAdvanceRampStep.Enabled = True
            ElseIf tmp.Ramp.IsPaused Then
                cmsPauseRamp.Text = "Resume Ramp"
                cmsPauseRamp.Enabled = True
                cmsAdvanceRampStep.Enabled = True
            End If
        Else
            cmsCreatRamp.Text = "Create Ramp"   'switches to create a ramp
        End If
        'Section for managing Keme fast i/o module
        If tmp.MyController.UserIO.IsInstalled Then
            ' All six output items start disabled. The loop enables only lines configured as
            ' outputs.
            cmsOutput1.Enabled = False
            cmsOutput2.Enabled = False
            cmsOutput3.Enabled = False
            cmsOutput4.Enabled = False
            cmsOutput5.Enabled = False
            cmsOutput6.Enabled = False
            'scan the Fast I/O membership to determine which output line are available for
            'use then enable them to be seen
            For i As Integer = 0 To 5
                ' The menu item is chosen by the line's OrderNumber, not by its position in
                ' Configuration. For example, OrderNumber 2 enables cmsOutput3.
                If tmp.MyController.UserIO.Configuration(i).IsOutput Then
                    Select Case tmp.MyController.UserIO.Configuration(i).OrderNumber
                        Case 0
                            cmsOutput1.Enabled = True
                        Case 1
                            cmsOutput2.Enabled = True
                        Case 2
                            cmsOutput3.Enabled = True
                        Case 3
                            cmsOutput4.Enabled = True
                        Case 4
                            cmsOutput5.Enabled = True
                        Case 5
                            cmsOutput6.Enabled = True
                    End Select

                End If
            Next

        End If


        ' Reset Alarm is offered only while the high or low temperature alarm is triggered.
        If tmp.HighTempAlarm.IsTriggered Or tmp.LowTempAlarm.IsTriggered Then
            cmsResetAlarm.Enabled = True
        Else
            cmsResetAlarm.Enabled = False
        End If
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.Close()

    End Sub

    Private Sub mnuTordaNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim MyForm As New frmAbout
        ' Shown without blocking, so the main form keeps polling while About is open.
        MyForm.Show()

    End Sub

#End Region

    'this sub services the METERTASKS enumeration
    Public Sub ServiceMeterInfoClass()

        ' Runs the single pending meter task queued by the menu handlers. It is called once per
        ' tick.
        If MeterInfoClass.RequestIsActive Then
            ' A request still active but not ready by its abort time is dropped without running,
            ' and the system message is hidden.
            If Now >= MeterInfoClass.TaskRequestAbortTime Then
                MeterInfoClass.RequestIsActive = False
                MeterInfoClass.TaskIsReady = False
                lblSystemMessage.Visible = False
                Exit Sub
            End If
            If MeterInfoClass.TaskIsReady Then
                ' Both flags are cleared before the task runs, so a task that shows a message box
                ' or fails is not repeated on the next tick.
                MeterInfoClass.RequestIsActive = False
                MeterInfoClass.TaskIsReady = False
                Dim TmpDevice As DigitalMeter = MeterInfoClass.ThisMeter
                Dim i As Integer
                If MeterInfoClass.PendingTask = MeterInfoClass.MeterTasks.CreateRamp Then
                    LoadRampProgram(TmpDevice)
                ElseIf MeterInfoClass.PendingTask = MeterInfoClass.MeterTasks.StartRamp Then
                    If Not TmpDevice.Ramp.IsRunning And TmpDevice.Ramp.IsLoaded Then
                        ' A ramp whose first step no longer has data is treated as completed and
                        ' must be reloaded before it can start.
                        If TmpDevice.Ramp.RampData(0).StepHasData Then
                            ' Restores the 16 working steps from ProtectedRampData, because
                            ' pausing overwrites StepDurationSeconds and StepDeltaTemp in
                            ' RampData.
                            For i = 0 To 15
                                TmpDevice.Ramp.RampData(i).StepDurationSeconds = TmpDevice.Ramp.ProtectedRampData(i).StepDurationSeconds
                                TmpDevice.Ramp.RampData(i).StepDeltaTemp = TmpDevice.Ramp.ProtectedRampData(i).StepDeltaTemp
                                TmpDevice.Ramp.RampData(i).HoldDurationSeconds = TmpDevice.Ramp.ProtectedRampData(i).HoldDurationSeconds
                            Next
                            'start ramp
                            TmpDevice.SetSetpointRampState(DeviceDefinitions.RampState.Off)
                            ' Marks the ramp running and not paused, then applies step 0's power
                            ' limit and start temperature to the meter.
                            TmpDevice.Ramp.IsRunning = True
                            TmpDevice.Ramp.IsPaused = False
                            'reset setpoint and temp power
                            ' pids which will respond with temps
                            TmpDevice.SetPowerLimitOne(TmpDevice.Ramp.RampData(0).PercentPower)
                            TmpDevice.SetSetpoint(TmpDevice.Ramp.RampData(0).StartTemp)
                            TmpDevice.Ramp.CurrentStep = 0   'set start to beginng of ramp
                            ' Step 0 ends its duration after now. For example, a 600-second step
                            ' ends ten minutes after Start.
                            TmpDevice.Ramp.RampData(0).RampEndTime = Now.AddSeconds(TmpDevice.Ramp.RampData(0).StepDurationSeconds)
                            ' IsRamping is kept alongside Ramp.IsRunning, and the stop task clears
                            ' both.
                            TmpDevice.IsRamping = True
                        Else
                            MessageBox.Show("The ramp for this meter has completed.  You must reload the ramp to run it again.", _
                                            "Ramp Request Denigned", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        End If
                    Else
                        MessageBox.Show("A ramp is not loaded for this meter.", "Ramp Not Loaded", MessageBoxButtons.OK, _
                                        MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End If

                ElseIf MeterInfoClass.PendingTask = MeterInfoClass.MeterTasks.PauseRamp Then
                    ' The pause task toggles: pause a running ramp, resume a paused one, and
                    ' refuse otherwise.
                    If Not TmpDevice.Ramp.IsPaused And TmpDevice.Ramp.IsRunning Then
                        TmpDevice.Ramp.IsPaused = True
                        'Tmp time stores the amount of time remaining in the current ramp step
                        Dim TmpTime As TimeSpan = TmpDevice.Ramp.RampData(TmpDevice.Ramp.CurrentStep).RampEndTime.Subtract(Now)
                        ' Saves the time left in the step. For example, an end time of 10:05:00
                        ' paused at 10:02:30 stores 150 seconds, and resuming sets the end 150
                        ' seconds after the resume.
                        TmpDevice.Ramp.RampData(TmpDevice.Ramp.CurrentStep).StepDurationSeconds = TmpTime.TotalSeconds
                        'remeber delta temp is relative to current setpoint
                        TmpDevice.Ramp.RampData(TmpDevice.Ramp.CurrentStep).StepDeltaTemp = TmpDevice.Ramp.RampData(TmpDevice.Ramp.CurrentStep).EndTemp - TmpDevice.Data.Setpoint
                        'Display a P next to resume ramp
                        TmpDevice.txbRampLetter.Text = " P"
                    ElseIf TmpDevice.Ramp.IsPaused Then
                        ' Resuming rebuilds the step end time from the seconds saved at pause, so
                        ' time spent paused does not count.
                        TmpDevice.Ramp.IsPaused = False
                        'reset end time to equal current time plus time remaining befor pause
                        TmpDevice.Ramp.RampData(TmpDevice.Ramp.CurrentStep).RampEndTime = Now.AddSeconds(TmpDevice.Ramp.RampData(TmpDevice.Ramp.CurrentStep).StepDurationSeconds)
                        'Display a R next to pause ramp
                        TmpDevice.txbRampLetter.Text = " R"
                    Else
                        MessageBox.Show("This meter is not currently ramping.", "Meter Not Ramping", MessageBoxButtons.OK, _
                                        MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End If


                ElseIf MeterInfoClass.PendingTask = MeterInfoClass.MeterTasks.StopRamp Then
                    ' Stopping clears the running, ramping and paused flags. The ramp stays
                    ' loaded, so it can be started again.
                    If TmpDevice.Ramp.IsRunning Then
                        TmpDevice.Ramp.IsRunning = False
                        TmpDevice.IsRamping = False
                        'exit pause routine
                        TmpDevice.Ramp.IsPaused = False

                    Else
                        MessageBox.Show("This meter is not running an active ramp.", "Ramp Request Denigned", MessageBoxButtons.OK, _
                                        MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End If

                ElseIf MeterInfoClass.PendingTask = MeterInfoClass.MeterTasks.AdvanceStep Then
                    'AdvanceStep
                    If TmpDevice.Ramp.IsRunning Then
                        ' Advancing also unpauses the ramp and sets the step end time to now, so
                        ' the current step counts as finished.
                        TmpDevice.Ramp.IsPaused = False
                        TmpDevice.txbRampLetter.Text = " R"
                        TmpDevice.Ramp.RampData(TmpDevice.Ramp.CurrentStep).RampEndTime = Now
                    Else
                        MessageBox.Show("This meter is not running an active ramp.", "Ramp Request Denigned", MessageBoxButtons.OK, _
                                        MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End If
                ElseIf MeterInfoClass.PendingTask = MeterInfoClass.MeterTasks.EditSetPoint Then
                    ' Setpoint entry is split into begin and end tasks, and the polling loop skips
                    ' the meter while EditingSetpoint is set.
                    TmpDevice.BeginEditSetpoint()
                ElseIf MeterInfoClass.PendingTask = MeterInfoClass.MeterTasks.LoadSetPoint Then
                    TmpDevice.EndEditSetpoint()
                ElseIf MeterInfoClass.PendingTask = MeterInfoClass.MeterTasks.EditParameters Then
                    ' Parameters cannot be edited during setpoint entry. The request flags are
                    ' already cleared, so this request is discarded.
                    If TmpDevice.EditingSetpoint Then  '10/02/12
                        MessageBox.Show("A meters parameters can not be edited while entering a setpoint.", "Exit Parameters Cancelled", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                    TmpDevice.BeginEditParameters()
                ElseIf MeterInfoClass.PendingTask = MeterInfoClass.MeterTasks.ProgramGARLENOR_IO Then
                    LoadGARLENOR_IO_Program(TmpDevice)
                End If

            End If
        End If


    End Sub

   
End Class
End Namespace
