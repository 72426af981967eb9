' Runs the main form's polling cycle for up to eight USB controllers, kept without gaps in
' ControllerArray. Each timer tick reads meter temperatures and advances running ramps, then
' services logging, graphing, queued meter tasks and one queued serial delegate. It also
' periodically rescans the USB device list. DiscoverUSBDevices matches attached devices to
' controllers by serial, reconnects controllers that stop answering and retires ones that vanish.
' It builds at most one new controller per scan and gives that controller's meters graph slots and
' colours. Context-menu handlers find the controller and meter under the menu and post a task to
' MeterInfoClass, which the next tick runs once unless its abort time has passed.
Namespace TordaNo
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stopping the timer first keeps any further tick from polling controllers while the writer
    ''' and the other forms are being torn down.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        MyTimer.Stop()

        If (Not (SW Is Nothing)) Then
            ' In pro mode the hash data is appended while the writer is still open, so it is
            ' flushed out with the rest before disposal.
            If LogInfo.RunInProMode Then AppendHashData()
            SW.Flush()
            SW.Dispose()
        End If

        ' The loop walks a copy made by ToList because closing a form removes it from OpenForms.
        ' Errors from any single form are swallowed so the remaining forms still close.
        For Each F As Form In My.Application.OpenForms.Cast(Of Form)().ToList()
            If Not F.Name.Contains("frmMain") Then
                Try
                    F.Close()
                    F.Dispose()
                Catch ex As Exception
                End Try
            End If
        Next

        ' Unlike the other slot loops, this one checks all eight slots instead of stopping at the
        ' first empty one.
        For x = 0 To 7
            If (Not (ControllerArray(x) Is Nothing)) Then
                ControllerArray(x).SaveMeterNames()
            End If
        Next

    End Sub

    ''' <summary>
    ''' The timer is stopped on entry and restarted on exit. A slow pass, such as serial I/O or a
    ''' message box shown by a service, therefore never overlaps the next tick, and the interval
    ''' counts from the end of this pass.
    ''' </summary>
    Private Sub MyTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyTimer.Tick

        ' ScanCounter starts at 8 and is incremented before the check, so the first discovery runs
        ' on the second tick, when ScanCounter reaches 10.
        Static ScanCounter As Integer = 8

        MyTimer.Stop()
        ScanCounter += 1

        ' Controllers fill slots from 0 upward with no gaps, so the first empty slot ends the
        ' loop.
        For x = 0 To 7
            If (Not (ControllerArray(x) Is Nothing)) Then
                If (ControllerArray(x).IsPICDetected) Then
                    ' A controller whose comms are locked is not polled, but its user IO is still
                    ' serviced below.
                    If (Not ControllerArray(x).LockComms) Then

                        Dim MyMeter As DeviceDefinitions.DigitalMeter
                        For Y = 0 To ControllerArray(x).NumberOfMeters - 1

                            MyMeter = ControllerArray(x).MeterArray(Y)

                            ' A meter that is having its setpoint entered is skipped entirely: it
                            ' is neither read nor ramped.
                            If Not MyMeter.EditingSetpoint Then

                                MyMeter.GetTemperature()
                                MyMeter.Data.PowerPercent = -1

                                ' Ramps advance only for meters that are not in parameter editing.
                                If MyMeter.Ramp.IsRunning And Not MyMeter.EditingParameters Then
                                    AdjustSetPoint(MyMeter)
                                End If

                            End If

                        Next

                    End If
                    ServiceUserIO(ControllerArray(x))
                End If
            Else
                Exit For
            End If
        Next

        ServiceLogging()
        ServiceGraphing()
        ServiceMeterInfoClass()
        ' Lock requests are promoted after this tick's polling, so a controller first stops being
        ' polled on the following tick.
        ServiceLockCommsRequest()

        ' the delegate collection is used to delegate all viewable control changes to the main thread,
        ' delegates are added to the collection by the meter serial command class then serviced here
        ' CYCLE MARKER.  This is the only place that delegates from serial events are serviced.
        ServiceDelegateCollection()

        ' Look for a new controller 
        If ScanCounter >= 10 Then
            ' DiscoverUSBDevices returns 8 after building a controller and 0 otherwise, so the
            ' next scan comes two ticks later after a new controller and ten ticks later
            ' otherwise. In TestMode no scan runs and the counter just keeps climbing.
            If Not TestMode Then ScanCounter = DiscoverUSBDevices()
        End If

        MyTimer.Start()

    End Sub


    ''' <summary>
    ''' Returns 8 only when a new controller was opened and built. Every other path, including a
    ''' caught exception, falls off the end and returns the Integer default of 0.
    ''' </summary>
    Function DiscoverUSBDevices() As Integer

        Dim TmpStr As String
        Dim HW As Integer
        Dim noOfDevices As Integer
        Dim i As Integer
        Dim ftHandle As Integer
        Dim ftType As Integer
        Dim ftID As Integer
        Dim LocID As Integer
        Dim NewController As Boolean
        Dim sSerial As String = Space(64)
        Dim sDescription As String = Space(64)
        Dim myFT_String As String = ""
        Dim outStr As String = ""
        Dim storedIndex As Integer
        ' The device-list index where the scan found each controller's serial, by slot.
        Dim listIndex(7) As Integer
        Dim Loc As Point

        Try

            ' Every known controller starts the scan unmarked, and only those whose serial is seen
            ' again are marked.
            For x = 0 To 7
                If (Not (ControllerArray(x) Is Nothing)) Then
                    ControllerArray(x).IsUSBDetected = False
                Else
                    Exit For
                End If
            Next

            ' With no attached devices, no controller gets marked, and the known-controller pass
            ' below retires each one not already removed.
            FTDI.FT_CreateDeviceInfoList(noOfDevices)

            If (noOfDevices > 0) Then

                For i = 0 To noOfDevices - 1
                    ' The buffer is refilled with 64 spaces before each query so a shorter serial
                    ' never keeps the tail of the previous one. The serial is the text up to the
                    ' first null character.
                    sSerial = Space(64)
                    FTDI.FT_GetDeviceInfoDetail(i, HW, ftType, ftID, LocID, sSerial, sDescription, ftHandle)

                    ' Only devices reporting this ID are treated as controllers; all others are
                    ' ignored.
                    If (ftID = 67348872) Then

                        NewController = True

                        TmpStr = sSerial.Substring(0, sSerial.IndexOf(vbNullChar))
                        ' Leading zeros are trimmed before comparing with SerialNumber, so a
                        ' device serial "0042" matches a controller whose SerialNumber is "42".
                        myFT_String = TmpStr.TrimStart("0"c)

                        ' A match marks the controller and remembers its list index for a possible
                        ' reopen. Reaching an empty slot first means the device is new: its index
                        ' is kept and i is set to 100, ending the device loop, so at most one new
                        ' device is taken per scan. With all slots filled and no match,
                        ' NewController stays True, but creation below is gated by
                        ' NextArrayElement < 8.
                        For x = 0 To 7
                            If (Not (ControllerArray(x) Is Nothing)) Then
                                If ControllerArray(x).SerialNumber = myFT_String Then
                                    ControllerArray(x).IsUSBDetected = True
                                    listIndex(x) = i
                                    NewController = False
                                    Exit For
                                End If
                            Else
                                storedIndex = i
                                i = 100
                                Exit For
                            End If
                        Next

                    End If

                Next i

            End If

            ' Known controllers are checked only on scans that found no new device.
            If Not NewController Then
                'No new controllers, is an known detected?
                For x = 0 To 7
                    If (Not (ControllerArray(x) Is Nothing)) Then
                        If ControllerArray(x).IsUSBDetected Then
                            ' A controller still listed on USB is pinged with "V(0)". If the send
                            ' fails, its old handle is closed and, after 20 ms, the device is
                            ' reopened by the list index recorded in this scan.
                            If Not ControllerArray(x).USB.Send("V(0)", outStr, Integer.MaxValue) Then

                                ControllerArray(x).IsPICDetected = False
                                FTDI.FT_Close(ControllerArray(x).MyHandle)
                                GeneralCode.DelayMS(20)

                                If FTDI.FT_Open(listIndex(x), ftHandle) = FTDI.FT_OK Then
                                    ' The controller talks through the newly opened handle.
                                    ControllerArray(x).MyHandle = ftHandle
                                    ControllerArray(x).USB.FT_Handle = ftHandle
                                    ' The reconnect counts only if the PIC's reply contains this
                                    ' controller's serial. Its meters are then recreated, and any
                                    ' ramping meter has its ramp panel brought to the front.
                                    If ControllerArray(x).USB.Open_RS232_with_PIC().Contains(ControllerArray(x).SerialNumber) Then

                                        For Y = 0 To ControllerArray(x).NumberOfMeters - 1

                                            ControllerArray(x).MeterArray(Y).ReCreateMeter()

                                            If ControllerArray(x).MeterArray(Y).IsRamping Then
                                                ControllerArray(x).MeterArray(Y).txbRampInfoPanel.BringToFront()
                                            End If

                                        Next

                                        ControllerArray(x).IsPICDetected = True
                                        ControllerArray(x).HasControllerBeenRemoved = False

                                        ' post message to the log file.
                                        FileIO.WriteTextFile(DataPath & "\EventLog.txt", "Controller " & ControllerArray(x).SerialNumber.ToString _
                                                & " regained USB connection on " & Now.ToShortDateString _
                                                & " at " & Now.ToShortTimeString & vbNewLine, _
                                                False, True)

                                    End If
                                End If
                            End If
                        Else
                            ' HasControllerBeenRemoved makes the removal and its log entry happen
                            ' once per loss; a later successful reconnect clears the flag.
                            If Not ControllerArray(x).HasControllerBeenRemoved Then

                                For Y = 0 To ControllerArray(x).NumberOfMeters - 1
                                    ControllerArray(x).MeterArray(Y).IsPowered = False
                                Next

                                ControllerArray(x).RemoveController()
                                ControllerArray(x).HasControllerBeenRemoved = True
                                ControllerArray(x).IsPICDetected = False

                                ' post message to the log file.
                                FileIO.WriteTextFile(DataPath & "\EventLog.txt", "Controller " & ControllerArray(x).SerialNumber.ToString _
                                        & " lost USB connection on " & Now.ToShortDateString _
                                        & " at " & Now.ToShortTimeString & vbNewLine, _
                                        False, True)

                                ' Invalidate requests a repaint of the form after the removal.
                                Invalidate()

                            End If
                        End If

                    Else
                        Exit For
                    End If
                Next

            Else
                lblSystemMessage.Visible = False

                ' Find a location for the new controller
                Loc = GetNextScreenLocation(NextArrayElement)

                ' Instantiate a new controller.
                If NextArrayElement < 8 Then
                    ' The device is opened by the list index kept during the scan. If the open
                    ' fails, nothing is created, 0 is returned and a later scan tries again.
                    If FTDI.FT_Open(storedIndex, ftHandle) = FTDI.FT_OK Then

                        ' The new controller takes slot NextArrayElement and a screen place 120 px
                        ' below the previous one; the third controller (element 2) sits at (10,
                        ' 265).
                        Dim MyController As DeviceDefinitions.Controller = New DeviceDefinitions.Controller(ftHandle, Loc)

                        ControllerArray(NextArrayElement) = MyController


                        ControllerArray(NextArrayElement).IsPICDetected = True
                        NextArrayElement += 1

                        For j = 0 To MyController.NumberOfMeters - 1
                            ' Graph slots stop at 12, and meters beyond that get no slot. Each
                            ' registered meter takes the checkbox at the same index in
                            ' CheckBoxArray and the first colour not yet in use.
                            If GraphInfo.NextOpenElement < 12 Then
                                GraphInfo.Meters(GraphInfo.NextOpenElement).Meter = MyController.MeterArray(j)
                                GraphInfo.Meters(GraphInfo.NextOpenElement).IsGraphing = False
                                GraphInfo.Meters(GraphInfo.NextOpenElement).IsGraphingPower = False
                                GraphInfo.Meters(GraphInfo.NextOpenElement).MyColor = GetSeriesColor()
                                GraphInfo.Meters(GraphInfo.NextOpenElement).Mybox = CheckBoxArray(GraphInfo.NextOpenElement)

                                ' A single-meter controller's box shows only the model name;
                                ' otherwise the 1-based meter number follows it, so the second
                                ' meter reads as the model name then "2".
                                If MyController.NumberOfMeters = 1 Then
                                    GraphInfo.Meters(GraphInfo.NextOpenElement).Mybox.Text = MyController.ModelName
                                Else
                                    GraphInfo.Meters(GraphInfo.NextOpenElement).Mybox.Text = MyController.ModelName & " " & (j + 1).ToString
                                End If

                                GraphInfo.Meters(GraphInfo.NextOpenElement).Mybox.ForeColor = GraphInfo.Meters(GraphInfo.NextOpenElement).MyColor
                                GraphInfo.Meters(GraphInfo.NextOpenElement).Mybox.Visible = True
                                GraphInfo.Meters(GraphInfo.NextOpenElement).Mybox.Enabled = True
                                ManageGraphCheckBoxes(GraphInfo.Meters(GraphInfo.NextOpenElement).Mybox)
                                GraphInfo.NextOpenElement += 1
                            End If
                        Next

                        ' NextArrayElement now equals the number of controllers. Up to three
                        ' controllers load the Chart2 controls with that count, and a fourth or
                        ' later loads the Chart1 controls.
                        If NextArrayElement <= 3 Then
                            LoadChart2Controls(NextArrayElement)
                        Else
                            LoadChart1Controls()
                        End If

                        ' Returning 8 makes the timer scan again two ticks later, so several newly
                        ' plugged controllers are taken one per scan in quick succession.
                        Return 8

                    End If
                End If

            End If

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns the first of the 12 LineColors not used by any meter in GraphInfo.Meters(0 ..
    ''' NextOpenElement - 1). For example, if meters use LineColors(0) and LineColors(2), it returns
    ''' LineColors(1). Callers ask only while NextOpenElement &lt; 12, so at most 11 colours are
    ''' already taken.
    ''' </summary>
    Function GetSeriesColor() As Color

        Dim ColorIsFree As Boolean
        Dim nextAvailableColor As Integer
        Dim y As Integer

        If GraphInfo.NextOpenElement = 0 Then
            nextAvailableColor = 0
        Else

            For nextAvailableColor = 0 To 11
                ColorIsFree = True

                For y = 0 To GraphInfo.NextOpenElement - 1
                    If GraphInfo.LineColors(nextAvailableColor) = GraphInfo.Meters(y).MyColor Then
                        ColorIsFree = False
                        Exit For
                    End If
                Next
                If ColorIsFree = True Then Exit For
            Next

        End If

        Return GraphInfo.LineColors(nextAvailableColor)

    End Function

    ''' <summary>
    ''' Builds one controller with handle 0 in slot 0 at the top position and registers only its
    ''' first meter for graphing, without a power series flag or a meter number in the label.
    ''' </summary>
    Sub CreateTestModeMeter()

        Try
            Dim Loc As Point
            lblSystemMessage.Visible = False
            Loc = GetNextScreenLocation(0)

            Dim MyController As DeviceDefinitions.Controller
            MyController = New DeviceDefinitions.Controller(0, Loc)
            ControllerArray(0) = MyController
            If GraphInfo.NextOpenElement < 12 Then
                GraphInfo.Meters(GraphInfo.NextOpenElement).Meter = MyController.MeterArray(0)
                GraphInfo.Meters(GraphInfo.NextOpenElement).IsGraphing = False
                GraphInfo.Meters(GraphInfo.NextOpenElement).MyColor = GetSeriesColor()
                GraphInfo.Meters(GraphInfo.NextOpenElement).Mybox = CheckBoxArray(GraphInfo.NextOpenElement)
                GraphInfo.Meters(GraphInfo.NextOpenElement).Mybox.Text = MyController.ModelName
                GraphInfo.Meters(GraphInfo.NextOpenElement).Mybox.ForeColor = GraphInfo.Meters(GraphInfo.NextOpenElement).MyColor
                GraphInfo.Meters(GraphInfo.NextOpenElement).Mybox.Visible = True
                GraphInfo.Meters(GraphInfo.NextOpenElement).Mybox.Enabled = True
                ManageGraphCheckBoxes(GraphInfo.Meters(GraphInfo.NextOpenElement).Mybox)
                GraphInfo.NextOpenElement += 1
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Places controllers in one column 120 px apart, starting at (10, 25); element 3 gives (10,
    ''' 385).
    ''' </summary>
    Function GetNextScreenLocation(ByVal element As Integer) As Point

        Dim Loc As Point

        Loc.X = 10
        Loc.Y = 25

        Loc.Y = Loc.Y + (element * 120)

        Return Loc

    End Function

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab.Name = "tabGraphing" Then
            LoadChart1Controls()
        Else
            ' For any other tab, x ends as the number of filled slots, which is the index of the
            ' first empty slot or 8 when all are filled. For example, three controllers pass 3.
            Dim x As Integer
            For x = 0 To 7

                If ControllerArray(x) Is Nothing Then
                    Exit For
                End If
            Next
            LoadChart2Controls(x)
        End If
    End Sub

    ''' <summary>
    ''' Runs at most one delegate per tick, the oldest. The Collection is 1-based, so item 1 is the
    ''' first one added, and it is removed only after it has run.
    ''' </summary>
    Sub ServiceDelegateCollection()

        If SerialDelegateCollection.Count > 0 Then
            Dim x As MyDelegate
            x = CType(SerialDelegateCollection(1), MyDelegate)
            x.SerialDelegateSub.Invoke()
            SerialDelegateCollection.Remove(1)
        End If

    End Sub

    Sub ServiceLockCommsRequest()

        ' Nothing in this method clears LockComms; it only turns a pending request into the lock.
        For x = 0 To 7
            If (Not (ControllerArray(x) Is Nothing)) Then
                If ControllerArray(x).LockCommsRequested Then
                    ControllerArray(x).LockComms = True
                    ControllerArray(x).LockCommsRequested = False
                End If
            Else
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' myPoint is the menu's place on the screen, taken here into the Digital Display tab's
    ''' coordinates. Controllers stand 120 px apart, so the point is on the first one, in slot
    ''' order, whose 120 px band from its StartingLocation.Y reaches below the point.
    ''' </summary>
    Private Function FindClickedController(ByVal myPoint As Point) As DeviceDefinitions.Controller
        ' If no band reaches below the point, the loop stops at the first empty slot and Nothing
        ' is returned. Example: with controllers at Y 25, 145 and 265 and a point at Y 200, slot 0
        ' gives 175, while slot 1 gives 55, which is under 120, so slot 1 is chosen.
        Dim X As Integer
        myPoint = tabDigitalMeter.PointToClient(myPoint)
        For X = 0 To 7
            If (Not (ControllerArray(X) Is Nothing)) Then
                If (myPoint.Y - ControllerArray(X).StartingLocation.Y < 120) Then
                    Exit For
                End If
            Else
                Exit For
            End If
        Next
        Return ControllerArray(X)
    End Function

    ''' <summary>
    ''' The first of the controller's meters whose Location.X is within 152 px of the point, in the
    ''' tab's coordinates too.
    ''' </summary>
    Private Function FindClickedMeter(ByVal myPoint As Point) As Integer
        ' myPoint is passed ByVal, so the conversion inside FindClickedController leaves this
        ' method's screen point untouched, and it converts the point itself. If no meter lies
        ' within 152 px, z ends at 6.
        Dim MyController As DeviceDefinitions.Controller
        Dim z As Integer
        MyController = FindClickedController(myPoint)
        myPoint = tabDigitalMeter.PointToClient(myPoint)
        For z = 0 To 5
            If (Math.Abs((MyController.MeterArray(z).Location.X - myPoint.X)) <= 152) Then
                Exit For
            End If
        Next
        Return z
    End Function

    Private Sub cmsEditParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsEditParameters.Click

        ' OpenForms includes this form, so any second open form blocks the request.
        If My.Application.OpenForms.Count > 1 Then
            MessageBox.Show("Complete open process, then try this option again.")
            Exit Sub
        End If

        Dim myPoint As Point
        Dim ItemClicked As ToolStripMenuItem
        Dim MyController As DeviceDefinitions.Controller
        Dim z As Integer

        ItemClicked = CType(sender, ToolStripMenuItem)
        ' The owning menu's screen location is used as the click point for both lookups.
        myPoint = (ItemClicked.Owner.Location)
        MyController = FindClickedController(myPoint)
        z = FindClickedMeter(myPoint)

        DeviceDefinitions.MeterInfoClass.ThisMeter = MyController.MeterArray(z)

        ' The request is only queued here. The next tick's ServiceMeterInfoClass runs it, or drops
        ' it unrun once 15 seconds have passed.
        DeviceDefinitions.MeterInfoClass.PendingTask = DeviceDefinitions.MeterInfoClass.MeterTasks.EditParameters
        DeviceDefinitions.MeterInfoClass.TaskRequestAbortTime = Now.AddSeconds(15)
        DeviceDefinitions.MeterInfoClass.RequestIsActive = True
        DeviceDefinitions.MeterInfoClass.TaskIsReady = True

    End Sub

    Private Sub cmsEnterSetpoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsEnterSetpoint.Click

        Dim myPoint As Point
        Dim ItemClicked As ToolStripMenuItem
        Dim MyController As DeviceDefinitions.Controller
        Dim z As Integer

        ItemClicked = CType(sender, ToolStripMenuItem)
        myPoint = (ItemClicked.Owner.Location)
        MyController = FindClickedController(myPoint)
        z = FindClickedMeter(myPoint)

        DeviceDefinitions.MeterInfoClass.ThisMeter = MyController.MeterArray(z)

        ' This uses the same queueing with a 10-second abort window, and unlike parameter editing
        ' it does not check for other open forms.
        DeviceDefinitions.MeterInfoClass.PendingTask = DeviceDefinitions.MeterInfoClass.MeterTasks.EditSetPoint
        DeviceDefinitions.MeterInfoClass.TaskRequestAbortTime = Now.AddSeconds(10)
        DeviceDefinitions.MeterInfoClass.RequestIsActive = True
        DeviceDefinitions.MeterInfoClass.TaskIsReady = True

    End Sub

    Private Sub cmsMeters_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsMeters.Opening

        Dim myPoint As Point
        ' The menu's own Left and Top, in screen coordinates, locate the meter whose menu items
        ' are rebuilt on each opening.
        myPoint.X = cmsMeters.Left
        myPoint.Y = cmsMeters.Top
        Dim MyController As DeviceDefinitions.Controller
        Dim z As Integer
        Dim MyMeter As DeviceDefinitions.DigitalMeter

        MyController = FindClickedController(myPoint)
        z = FindClickedMeter(myPoint)
        MyMeter = MyController.MeterArray(z)
        Try
            ' The logging items start in the not-logging state and flip when the meter is found
            ' among LogInfo's first NextMeterElement entries.
            cmsStopLogging.Enabled = False
            cmsStartLogging.Enabled = True
            cmsEnterComment.Enabled = False

            For y = 0 To LogInfo.NextMeterElement - 1
                If LogInfo.MeterData(y).Meter Is MyMeter Then
                    cmsStopLogging.Enabled = True
                    cmsEnterComment.Enabled = True
                    cmsStartLogging.Enabled = False
                    Exit For
                End If
            Next

        Catch ex As Exception

        End Try
        ' force new ramp
        cmsCreatRamp.Enabled = True
        cmsStartRamp.Enabled = False
        cmsCancelRamp.Enabled = False
        cmsPauseRamp.Enabled = False
        cmsAdvanceRampStep.Enabled = False
        cmsPauseRamp.Text = "Pause Ramp"

        ' The ramp items follow the ramp state. A loaded idle ramp allows Start; a running ramp
        ' allows Cancel, Pause and Advance; a paused ramp offers Resume and Advance. Without a
        ' loaded ramp, only Create is offered.
        If MyMeter.Ramp.IsLoaded Then
            cmsCreatRamp.Text = "Examine Ramp"
            If Not MyMeter.Ramp.IsRunning And Not MyMeter.Ramp.IsPaused Then
                cmsStartRamp.Enabled = True
            ElseIf MyMeter.Ramp.IsRunning And Not MyMeter.Ramp.IsPaused Then
                cmsCancelRamp.Enabled = True
                cmsPauseRamp.Enabled = True
                cmsAdvanceRampStep.Enabled = True
            ElseIf MyMeter.Ramp.IsPaused Then
                cmsPauseRamp.Text = "Resume Ramp"
                cmsPauseRamp.Enabled = True
                cmsAdvanceRampStep.Enabled = True
            End If
        Else
            cmsCreatRamp.Text = "Create Ramp"
        End If

        If MyMeter.MyController.UserIO.IsInstalled Then


            ' All six output items are disabled first. Each configured output then enables the
            ' item matching its OrderNumber, from 0 for Output1 to 5 for Output6. Without user IO
            ' installed, the items keep their previous state.
            cmsOutput1.Enabled = False
            cmsOutput2.Enabled = False
            cmsOutput3.Enabled = False
            cmsOutput4.Enabled = False
            cmsOutput5.Enabled = False
            cmsOutput6.Enabled = False

            For x = 0 To 5
                If MyMeter.MyController.UserIO.Configuration(x).IsOutput Then
                    Select Case MyMeter.MyController.UserIO.Configuration(x).OrderNumber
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

        If MyMeter.HighTempAlarm.IsTriggered Or MyMeter.LowTempAlarm.IsTriggered Then
            cmsResetAlarm.Enabled = True
        Else
            cmsResetAlarm.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Close raises FormClosing, which stops the timer and saves state as above.
    ''' </summary>
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    Private Sub mnuTordaNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTordaNo.Click

        Dim newAbout As New frmAbout()
        newAbout.Show()

    End Sub

    Sub ServiceMeterInfoClass()

        ' The request expires at its abort time: it is cleared, the system message is hidden and
        ' nothing runs. When ready, both flags are cleared before dispatch, so the task runs once
        ' even if it shows a message box.
        If DeviceDefinitions.MeterInfoClass.RequestIsActive Then
            If Now >= DeviceDefinitions.MeterInfoClass.TaskRequestAbortTime Then
                DeviceDefinitions.MeterInfoClass.RequestIsActive = False
                DeviceDefinitions.MeterInfoClass.TaskIsReady = False
                lblSystemMessage.Visible = False
                Exit Sub
            End If
            If DeviceDefinitions.MeterInfoClass.TaskIsReady Then

                ' STOP ALL GROUP FUNCTIONS.
                DeviceDefinitions.MeterInfoClass.RequestIsActive = False
                DeviceDefinitions.MeterInfoClass.TaskIsReady = False

                Dim ThisMeter As DeviceDefinitions.DigitalMeter
                ThisMeter = DeviceDefinitions.MeterInfoClass.ThisMeter

                If DeviceDefinitions.MeterInfoClass.PendingTask = DeviceDefinitions.MeterInfoClass.MeterTasks.CreateRamp Then
                    LoadRampProgram(ThisMeter)

                ElseIf DeviceDefinitions.MeterInfoClass.PendingTask = DeviceDefinitions.MeterInfoClass.MeterTasks.StartRamp Then
                    ' A start needs a loaded, stopped ramp whose step 0 still has data. Otherwise
                    ' the ramp counts as completed and must be reloaded.
                    If (Not ThisMeter.Ramp.IsRunning) And (ThisMeter.Ramp.IsLoaded) Then

                        If ThisMeter.Ramp.RampData(0).StepHasData Then
                            ' All 16 steps get their duration, delta and hold restored from
                            ' ProtectedRampData, because pausing and advancing overwrite those
                            ' values in RampData.
                            For Cnt = 0 To 15
                                ThisMeter.Ramp.RampData(Cnt).StepDurationSeconds = ThisMeter.Ramp.ProtectedRampData(Cnt).StepDurationSeconds
                                ThisMeter.Ramp.RampData(Cnt).StepDeltaTemp = ThisMeter.Ramp.ProtectedRampData(Cnt).StepDeltaTemp
                                ThisMeter.Ramp.RampData(Cnt).HoldDurationSeconds = ThisMeter.Ramp.ProtectedRampData(Cnt).HoldDurationSeconds
                            Next

                            'Turn Off Ramp Mode
                            ThisMeter.SetSetpointRampState(DeviceDefinitions.RampState.Off)
                            ThisMeter.Ramp.IsRunning = True
                            ThisMeter.Ramp.IsPaused = False
                            ' The first step begins at its StartTemp under its power limit, and
                            ' its end time is set StepDurationSeconds from now.
                            ThisMeter.SetPowerLimitOne(ThisMeter.Ramp.RampData(0).PercentPower)
                            ThisMeter.SetSetpoint(ThisMeter.Ramp.RampData(0).StartTemp)
                            ThisMeter.Ramp.CurrentStep = 0
                            ThisMeter.Ramp.RampData(0).RampEndTime = Now.AddSeconds(ThisMeter.Ramp.RampData(0).StepDurationSeconds)
                            SwitchStepOutput(ThisMeter, 0)
                            ThisMeter.IsRamping = True
                        Else

                            MessageBox.Show("The ramp for this meter has completed.  You must reload the ramp to run it again.", "Ramp Request Denigned", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

                        End If
                    Else
                        MessageBox.Show("A ramp is not loaded for this meter.", "Ramp Not Loaded", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End If

                ElseIf DeviceDefinitions.MeterInfoClass.PendingTask = DeviceDefinitions.MeterInfoClass.MeterTasks.PauseRamp Then
                    If (Not ThisMeter.Ramp.IsPaused) And (ThisMeter.Ramp.IsRunning) Then
                        ThisMeter.Ramp.IsPaused = True
                        ' Pausing freezes the time and rise left in the step. For example, with
                        ' the step end 90 s away, a setpoint of 60 and an EndTemp of 100, the step
                        ' is stored as 90 s and 40. Resuming sets the end 90 s after the resume,
                        ' so paused time is not counted.
                        ThisMeter.Ramp.RampData(ThisMeter.Ramp.CurrentStep).StepDurationSeconds = _
                        ThisMeter.Ramp.RampData(ThisMeter.Ramp.CurrentStep).RampEndTime.Subtract(Now).TotalSeconds
                        ThisMeter.Ramp.RampData(ThisMeter.Ramp.CurrentStep).StepDeltaTemp = ThisMeter.Ramp.RampData(ThisMeter.Ramp.CurrentStep).EndTemp - ThisMeter.Data.Setpoint
                        ThisMeter.txbRampLetter.Text = " P"
                    ElseIf ThisMeter.Ramp.IsPaused Then
                        ThisMeter.Ramp.IsPaused = False
                        ThisMeter.Ramp.RampData(ThisMeter.Ramp.CurrentStep).RampEndTime = Now.AddSeconds(ThisMeter.Ramp.RampData(ThisMeter.Ramp.CurrentStep).StepDurationSeconds)
                        ThisMeter.txbRampLetter.Text = " R"
                    Else
                        MessageBox.Show("This meter is not currently ramping.", "Meter Not Ramping", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End If

                ElseIf DeviceDefinitions.MeterInfoClass.PendingTask = DeviceDefinitions.MeterInfoClass.MeterTasks.StopRamp Then
                    ' Stopping clears the running, ramping and paused flags; the setpoint is not
                    ' changed here.
                    If ThisMeter.Ramp.IsRunning Then
                        ThisMeter.Ramp.IsRunning = False
                        ThisMeter.IsRamping = False
                        ThisMeter.Ramp.IsPaused = False
                    Else
                        MessageBox.Show("This meter is not running an active ramp.", "Ramp Request Denigned", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End If

                ElseIf DeviceDefinitions.MeterInfoClass.PendingTask = DeviceDefinitions.MeterInfoClass.MeterTasks.AdvanceStep Then
                    If ThisMeter.Ramp.IsRunning Then
                        ThisMeter.Ramp.IsPaused = False
                        ThisMeter.txbRampLetter.Text = " R"
                        ' Setting the end time to now, with no hold left, lets the next tick's
                        ' AdjustSetPoint treat the step as finished. Advancing also clears a pause.
                        ThisMeter.Ramp.RampData(ThisMeter.Ramp.CurrentStep).RampEndTime = Now
                        ThisMeter.Ramp.RampData(ThisMeter.Ramp.CurrentStep).HoldDurationSeconds = 0
                    Else
                        MessageBox.Show("This meter is not running an active ramp.", "Ramp Request Denigned", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End If

                ElseIf DeviceDefinitions.MeterInfoClass.PendingTask = DeviceDefinitions.MeterInfoClass.MeterTasks.EditSetPoint Then
                    ThisMeter.BeginEditSetpoint()

                ElseIf DeviceDefinitions.MeterInfoClass.PendingTask = DeviceDefinitions.MeterInfoClass.MeterTasks.LoadSetPoint Then
                    ThisMeter.EndEditSetpoint()

                ElseIf DeviceDefinitions.MeterInfoClass.PendingTask = DeviceDefinitions.MeterInfoClass.MeterTasks.EditParameters Then
                    If ThisMeter.EditingSetpoint Then
                        MessageBox.Show("A meters parameters can not be edited while entering a setpoint.", "Exit Parameters Cancelled", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Else
                        ThisMeter.BeginEditParameters()
                    End If

                ElseIf DeviceDefinitions.MeterInfoClass.PendingTask = DeviceDefinitions.MeterInfoClass.MeterTasks.ProgramGARLENOR_IO Then
                    LoadGARLENOR_IO_Program(ThisMeter)

                ElseIf DeviceDefinitions.MeterInfoClass.PendingTask = DeviceDefinitions.MeterInfoClass.MeterTasks.ResetAlarm Then
                    ResetAlarm(ThisMeter)

                ElseIf DeviceDefinitions.MeterInfoClass.PendingTask = DeviceDefinitions.MeterInfoClass.MeterTasks.EnterUpgradeKey Then
                    EnterUpgradeKey(ThisMeter.MyController)
                End If
            End If

        End If
    End Sub

End Class
End Namespace
