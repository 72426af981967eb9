' Tests ramp programs on one meter: loading steps through the ramp window or in code, then
' starting, pausing, advancing, ending and refusing bad entries. DoTask puts a task into the
' shared MeterInfoClass fields and services it at once instead of waiting for a tick. LoadAndStart
' fills RampData, copies it to ProtectedRampData and starts the ramp through DoTask. The tests
' then move RampEndTime by hand and call Main.AdjustSetPoint, so the setpoint along a step is
' checked without waiting on the clock. Several tests clear the ramp data of the shared meter
' before or after their work.
Imports System.Threading
Imports MeterTasks = TordaNo.DeviceDefinitions.MeterInfoClass.MeterTasks

''' <summary>Ramps on the one meter of board 40001.</summary>
Public Class RampTests

    ''' <summary>
    ''' Set by the first call to RampMeter and kept for all later tests; one test also reads its
    ''' UserIO.
    ''' </summary>
    Private Shared Board As DeviceDefinitions.Controller

    Private Shared Function RampMeter() As DeviceDefinitions.DigitalMeter
        If Board Is Nothing Then Board = PlugIn("00040001:210-K-SF-1-071412-`(")
        Return Board.MeterArray(0)
    End Function

    ''' <summary>Carries out task for meter as the next tick would. On the UI thread.</summary>
    Private Shared Sub DoTask(ByVal meter As DeviceDefinitions.DigitalMeter, ByVal task As MeterTasks)
        ' These fields are Shared on MeterInfoClass, so they hold one request at a time for all
        ' meters, and ThisMeter names the meter it is for. The abort time is set ten seconds
        ' ahead.
        DeviceDefinitions.MeterInfoClass.ThisMeter = meter
        DeviceDefinitions.MeterInfoClass.PendingTask = task
        DeviceDefinitions.MeterInfoClass.TaskRequestAbortTime = Now.AddSeconds(10)
        DeviceDefinitions.MeterInfoClass.RequestIsActive = True
        DeviceDefinitions.MeterInfoClass.TaskIsReady = True
        Main.ServiceMeterInfoClass()
    End Sub

    ''' <summary>
    ''' Loads steps, each {start, end, seconds, hold seconds}, as the ramp window does, and starts
    ''' the ramp. On the UI thread.
    ''' </summary>
    Private Shared Sub LoadAndStart(ByVal meter As DeviceDefinitions.DigitalMeter, ByVal ParamArray steps As Double()())
        ' Clearing first means that any step past the ones given is left without data.
        meter.InitializeRampData()
        For Cnt = 0 To steps.Length - 1
            With meter.Ramp.RampData(Cnt)
                .StartTemp = steps(Cnt)(0)
                .EndTemp = steps(Cnt)(1)
                ' The change in temperature is worked out, not passed in: a step of {30, 28, 60,
                ' 0} gives -2.
                .StepDeltaTemp = .EndTemp - .StartTemp
                .StepDurationSeconds = steps(Cnt)(2)
                .HoldDurationSeconds = steps(Cnt)(3)
                ' Every step gets full power here; a test that needs another limit sets
                ' PercentPower after this call, as the step-advance test does with 40.
                .PercentPower = 100
                .StepHasData = True
            End With
        Next
        ' The end-of-ramp test shows ProtectedRampData still holding step 1 after RampData(0) has
        ' lost its data.
        meter.Ramp.ProtectedRampData = CType(meter.Ramp.RampData.Clone(), DeviceDefinitions.DigitalMeter.RampProtoData())
        meter.Ramp.IsLoaded = True
        DoTask(meter, MeterTasks.StartRamp)
    End Sub

    <Fact>
    Public Sub ARampEnteredInItsWindow_RunsPausesAndStopsFromTheMenus()
        Dim Meter = RampMeter()
        OnUi(Sub() Meter.InitializeRampData())

        ClickMeterMenu(Meter, Main.cmsCreatRamp)
        Dim Window As frmRamp = Nothing
        Assert.True(WaitFor(Function()
                                Window = Application.OpenForms.OfType(Of frmRamp).LastOrDefault()
                                Return Window IsNot Nothing
                            End Function))
        OnUi(Sub()
                 ' A row holds start, end, minutes, hold minutes and percent power. The window
                 ' turns 1 minute into 60 seconds, a 0.5 minute hold into 30 seconds, and a step
                 ' from 30 to 28 into a change of -2, while step 3 stays empty.
                 Window.dgvSteps.Rows(0).SetValues("25", "30", "1", "0.5", "100")
                 Window.dgvSteps.Rows(1).SetValues("30", "28", "1", "0", "100")
                 Window.btnOK.PerformClick()
             End Sub)
        Assert.True(OnUi(Function() Meter.Ramp.IsLoaded AndAlso Meter.Ramp.RampData(0).StepDurationSeconds = 60 AndAlso
                             Meter.Ramp.ProtectedRampData(0).HoldDurationSeconds = 30 AndAlso Meter.Ramp.ProtectedRampData(1).StepDeltaTemp = -2 AndAlso
                             Not Meter.Ramp.ProtectedRampData(2).StepHasData))

        ClickMeterMenu(Meter, Main.cmsStartRamp)
        Assert.True(WaitFor(Function() Meter.IsRamping))
        Assert.Equal(" R", OnUi(Function() Meter.txbRampLetter.Text))
        ' Step 1 rises 5 degrees over 60 seconds, so the setpoint passes 25.2 after about 2.4
        ' seconds; the panel shows the setpoint to one decimal.
        Assert.True(WaitFor(Function() Meter.Data.Setpoint > 25.2 AndAlso Meter.txbRampInfoPanel.Text.StartsWith("Step 1" & vbCrLf & "SP = 25.")))

        ' Pause Ramp toggles: the first click shows P and the second resumes with R.
        ClickMeterMenu(Meter, Main.cmsPauseRamp)
        Assert.True(WaitFor(Function() Meter.txbRampLetter.Text = " P"))
        Dim Paused As Double = OnUi(Function() Meter.Data.Setpoint)
        ' In 1.5 seconds the running step would move the setpoint by about 0.125 degrees, so an
        ' unchanged value shows that the pause holds it.
        Thread.Sleep(1500)
        Assert.Equal(Paused, OnUi(Function() Meter.Data.Setpoint))
        ClickMeterMenu(Meter, Main.cmsPauseRamp)
        Assert.True(WaitFor(Function() Meter.txbRampLetter.Text = " R" AndAlso Meter.Data.Setpoint > Paused))

        ClickMeterMenu(Meter, Main.cmsCancelRamp)
        Assert.True(WaitFor(Function() Not Meter.Ramp.IsRunning AndAlso Not Meter.IsRamping))

        ' A main-menu item waits for the user to click the meter. Its request replaces the start's
        ' message, which is put back after.
        Dim StartMessage As String = OnUi(Function() Main.lblSystemMessage.Text)
        ' The main-menu item does nothing until ClickMeterPhoto picks the meter; after that, the
        ' label is hidden.
        OnUi(Sub() Main.mnuStartRamp.PerformClick())
        Assert.True(OnUi(Function() Main.lblSystemMessage.Visible))
        ClickMeterPhoto(Meter)
        Assert.True(WaitFor(Function() Meter.Ramp.IsRunning AndAlso Meter.IsRamping))
        Assert.False(OnUi(Function() Main.lblSystemMessage.Visible))
        OnUi(Sub() Main.mnuCancelRamp.PerformClick())
        ClickMeterPhoto(Meter)
        Assert.True(WaitFor(Function() Not Meter.Ramp.IsRunning))
        OnUi(Sub() Main.lblSystemMessage.Text = StartMessage)
    End Sub

    <Fact>
    Public Sub AlongAStep_TheSetpointFollowsTheLine_AndAPauseHoldsIt()
        Dim Meter = RampMeter()
        ' Half way through the step. (Each part is checked before the next, whose task would
        ' otherwise open a message box on a stopped ramp.)
        Dim HalfWay = OnUi(Function()
                               ' Step 1 goes from 20 to 30 over 100 seconds, with its end time 50
                               ' seconds away, so it is half way: 20 + 10 × 50/100 = 25.
                               LoadAndStart(Meter, {20, 30, 100, 0})
                               Meter.Ramp.RampData(0).RampEndTime = Now.AddSeconds(50)
                               Main.AdjustSetPoint(Meter)
                               Return {Meter.Data.Setpoint, Meter.txbRampInfoPanel.Text}
                           End Function)
        Assert.InRange(CDbl(HalfWay(0)), 24.95, 25.05)
        Assert.Equal("Step 1" & vbCrLf & "SP = 25.0", HalfWay(1))

        ' Paused, nothing moves, even past the step's end time.
        Dim Paused = OnUi(Function()
                              ' PauseRamp toggles, so the same task is used again below to resume.
                              DoTask(Meter, MeterTasks.PauseRamp)
                              Dim AtPause As Double = Meter.Data.Setpoint
                              ' The end time is moved into the past; because the ramp is paused,
                              ' the setpoint still does not move.
                              Meter.Ramp.RampData(0).RampEndTime = Now.AddSeconds(-1)
                              Main.AdjustSetPoint(Meter)
                              Return {AtPause, Meter.Data.Setpoint}
                          End Function)
        Assert.Equal(Paused(0), Paused(1))
        Assert.True(Meter.Ramp.IsRunning AndAlso Meter.Ramp.IsPaused)

        ' Resumed, the rest of the step takes the time that was left: half of it later, the
        ' setpoint is half way from 25 to 30.
        Dim Resumed As Double = OnUi(Function()
                                         DoTask(Meter, MeterTasks.PauseRamp)
                                         ' At the pause, 50 seconds were left to go from 25 to 30.
                                         ' Moving the end time 25 seconds earlier leaves 25
                                         ' seconds: 30 - 5 × 25/50 = 27.5.
                                         Meter.Ramp.RampData(0).RampEndTime = Meter.Ramp.RampData(0).RampEndTime.AddSeconds(-25)
                                         Main.AdjustSetPoint(Meter)
                                         ' The ramp data is cleared in the same call, after the
                                         ' setpoint has been read, so no step is left on the
                                         ' shared meter.
                                         Meter.InitializeRampData()
                                         Return Meter.Data.Setpoint
                                     End Function)
        Assert.InRange(Resumed, 27.45, 27.55)
    End Sub

    <Fact>
    Public Sub AtAStepsEnd_ItHolds_AndAdvanceStartsTheNextStepWithItsPowerAndOutput()
        Dim Meter = RampMeter()
        ' The hold: still step 1, at its end temperature, for its 30 seconds.
        Dim HoldLeft As Double = OnUi(Function()
                                          LoadAndStart(Meter, {20, 30, 60, 30}, {30, 28, 60, 0})
                                          Meter.Ramp.RampData(1).PercentPower = 40
                                          ' Step 2 sets output 0 of the board's UserIO to IO_On,
                                          ' which is checked later through
                                          ' Board.UserIO.OutputStates(0).
                                          Meter.Ramp.RampData(1).IO_Output = 0
                                          Meter.Ramp.RampData(1).IO_State = DeviceDefinitions.IOOutputStates.IO_On
                                          ' Step 1's end is put in the past and AdjustSetPoint is
                                          ' called twice. Afterwards step 1 is still current, at
                                          ' its end temperature of 30, with RampEndTime about 30
                                          ' seconds ahead: its hold.
                                          Meter.Ramp.RampData(0).RampEndTime = Now.AddSeconds(-1)
                                          Main.AdjustSetPoint(Meter)
                                          Main.AdjustSetPoint(Meter)
                                          Return Meter.Ramp.RampData(0).RampEndTime.Subtract(Now).TotalSeconds
                                      End Function)
        Assert.InRange(HoldLeft, 29, 30)
        Assert.True(Meter.Ramp.IsRunning AndAlso Meter.Ramp.CurrentStep = 0)
        Assert.Equal(30.0, Meter.Data.Setpoint)

        ' Step 2 from its start temperature, over its minute, with its power limit and output.
        Dim NextStep = OnUi(Function()
                                ' AdvanceStep moves on to step 2 at once, before the hold has run
                                ' out.
                                DoTask(Meter, MeterTasks.AdvanceStep)
                                Main.AdjustSetPoint(Meter)
                                Return {Meter.Ramp.RampData(1).RampEndTime.Subtract(Now).TotalSeconds, Meter.Data.Setpoint, Meter.txbRampInfoPanel.Text}
                            End Function)
        ' The range allows for the time that passes between setting the end time and reading it.
        Assert.InRange(CDbl(NextStep(0)), 59, 60)
        Assert.Equal(30.0, NextStep(1))
        Assert.Equal("Step 2" & vbCrLf & "SP = 30.0", NextStep(2))
        Assert.Equal(1, Meter.Ramp.CurrentStep)
        ' The 40 set on RampData(1) after loading reaches the meter's power limit.
        Assert.Equal(40, OnUi(Function() Meter.GetPowerLimitOne()))
        Assert.Equal(DeviceDefinitions.IOOutputStates.IO_On, Board.UserIO.OutputStates(0))
        OnUi(Sub() Meter.InitializeRampData())
    End Sub

    <Fact>
    Public Sub AfterTheLastStep_TheRampEnds_AndStartAsksForAReload()
        Dim Meter = RampMeter()
        OnUi(Sub()
                 ' A single step whose end time has already passed, with no hold and no next step,
                 ' so one AdjustSetPoint call ends the ramp.
                 LoadAndStart(Meter, {20, 30, 60, 0})
                 Meter.Ramp.RampData(0).RampEndTime = Now.AddSeconds(-1)
                 Main.AdjustSetPoint(Meter)
             End Sub)
        Assert.False(Meter.Ramp.IsRunning)
        Assert.False(Meter.IsRamping)
        Assert.Equal("", OnUi(Function() Meter.txbRampLetter.Text))
        Assert.Equal(30.0, Meter.Data.Setpoint)
        Assert.False(Meter.Ramp.RampData(0).StepHasData)
        Assert.True(Meter.Ramp.IsLoaded AndAlso Meter.Ramp.ProtectedRampData(0).StepHasData)

        ' Starting again in this state shows a message asking for a reload, and the ramp stays
        ' stopped. DoTask is queued with OnUiLater so that this thread can answer the modal box.
        OnUiLater(Sub() DoTask(Meter, MeterTasks.StartRamp))
        Assert.Contains("You must reload the ramp", AnswerMessage(DialogResult.OK))
        Assert.False(Meter.Ramp.IsRunning)
    End Sub

    <Fact>
    Public Sub TheRampWindow_RefusesAnEntryThatIsNotANumber()
        Dim Meter = RampMeter()
        Dim Window = OnUi(Function()
                              Meter.InitializeRampData()
                              ' LoadRampProgram opens a frmRamp window straight away, without
                              ' going through the meter's menu.
                              Main.LoadRampProgram(Meter)
                              Return Application.OpenForms.OfType(Of frmRamp).Last()
                          End Function)
        ' The text "thirty" is entered in the end column of step 1.
        OnUi(Sub() Window.dgvSteps.Rows(0).SetValues("25", "thirty", "1", "0", "100"))
        ' OK is queued because the refusal comes up in a modal box. After that box is answered,
        ' the window stays open and no ramp is loaded.
        OnUiLater(Sub() Window.btnOK.PerformClick())
        Assert.StartsWith("Ramp Not Loaded: Step 1 ", AnswerMessage(DialogResult.OK))
        Assert.True(OnUi(Function() Window.Visible))
        Assert.False(Meter.Ramp.IsLoaded)
        OnUi(Sub() Window.Close())
    End Sub

End Class
