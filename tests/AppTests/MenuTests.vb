''' <summary>
''' The meters' context menu and the main menu: Enter Setpoint with the red star, Name Meter, Reset
''' Alarm and the ProMode upgrade key, on board 80001 with one meter; About.
''' </summary>
Public Class MenuTests

    Private Shared ReadOnly Board As DeviceDefinitions.Controller = PlugIn("00080001:210-K-SF-1-071412-`(")
    Private Shared ReadOnly Meter As DeviceDefinitions.DigitalMeter = Board.MeterArray(0)

    ''' <summary>Raises a left-button mouse event (OnMouseUp, OnMouseDown) on control at x, y.</summary>
    Private Sub BeginSetpointEntry()
        ClickMeterMenu(Meter, Main.cmsEnterSetpoint)
        Assert.True(WaitFor(Function() Meter.EditingSetpoint AndAlso Not Meter.txbTemperature.ReadOnly), "the setpoint box did not open")
    End Sub

    <Fact>
    Public Sub EnterSetpoint_TypedValueAndRedStar_LoadTheMeter()
        Dim Before As Double = OnUi(Function() Meter.Data.Temperature)
        BeginSetpointEntry()
        OnUi(Sub() Meter.txbTemperature.Text = "40")
        RaiseMouse(Meter.RedStar, "OnMouseUp", 5, 5)

        Assert.True(WaitFor(Function() Not Meter.EditingSetpoint AndAlso Meter.Data.Setpoint = 40))
        Assert.True(OnUi(Function() Meter.txbTemperature.ReadOnly))
        Assert.Equal(40.0, OnUi(Function() Meter.GetSetpoint()))
        ' The reading heads to 40: its distance from 40 halves.
        Assert.True(WaitFor(Function() Math.Abs(Meter.Data.Temperature - 40) <= Math.Abs(Before - 40) / 2))
    End Sub

    <Fact>
    Public Sub EnterSetpoint_NotANumber_IsRefusedAndTheSetpointStays()
        Dim Before As Double = OnUi(Function() Meter.GetSetpoint())
        BeginSetpointEntry()
        OnUi(Sub() Meter.txbTemperature.Text = "abc")
        RaiseMouse(Meter.RedStar, "OnMouseUp", 5, 5)

        Assert.False(OnUi(Function() Meter.EditingSetpoint))
        Assert.True(OnUi(Function() Meter.txbTemperature.ReadOnly))
        ' The reading comes back in the box, and the meter keeps its setpoint.
        Assert.True(WaitFor(Function() IsNumeric(Meter.txbTemperature.Text)))
        Assert.Equal(Before, OnUi(Function() Meter.GetSetpoint()))
    End Sub

    ''' <summary>
    ''' The names are saved from an empty list, as at a first start, and read back as the
    ''' controller does when it is found at the next start.
    ''' </summary>
    <Fact>
    Public Sub NameMeter_SavesTheName_WhichTheControllerRecalls()
        Dim Saved As String() = OnUi(Function() Global.My.MySettings.Default.MeterNames.Cast(Of String)().ToArray())
        Dim Corner As Drawing.Point = OnUi(Function() Main.Location)
        Try
            OnUi(Sub() Global.My.MySettings.Default.MeterNames.Clear())
            ClickMeterMenu(Meter, Main.cmsNameMeter)
            AnswerInput("Oven A")
            Assert.True(WaitFor(Function() Meter.Name = "Oven A"))
            Assert.Equal("Oven A", OnUi(Function() Meter.txbName.Text))
            OnUi(Sub()
                     Meter.Name = ""
                     Board.RecallMeterNames()
                 End Sub)
            Assert.Equal("Oven A", OnUi(Function() Meter.Name))

            ' A new name replaces the board's entry.
            ClickMeterMenu(Meter, Main.cmsNameMeter)
            AnswerInput("Oven B")
            Assert.True(WaitFor(Function() Meter.Name = "Oven B"))
            Assert.Equal({"80001,Oven B"}, OnUi(Function() Global.My.MySettings.Default.MeterNames.Cast(Of String)().ToArray()))

            ' An empty answer keeps the name.
            ClickMeterMenu(Meter, Main.cmsNameMeter)
            AnswerInput("")
            Assert.True(WaitFor(Function() Not Application.OpenForms.Cast(Of Form).Any(Function(f) f.Modal)))
            Assert.Equal("Oven B", OnUi(Function() Meter.Name))

            ' The menu names its own meter with the window away from the screen's corner.
            OnUi(Sub() Main.Location = New Drawing.Point(Corner.X + 150, Corner.Y + 80))
            ClickMeterMenu(Meter, Main.cmsNameMeter)
            AnswerInput("Oven C")
            Assert.True(WaitFor(Function() Meter.Name = "Oven C"))
        Finally
            OnUi(Sub()
                     Main.Location = Corner
                     Global.My.MySettings.Default.MeterNames.Clear()
                     Global.My.MySettings.Default.MeterNames.AddRange(Saved)
                 End Sub)
        End Try
    End Sub

    ''' <summary>
    ''' A latching high alarm lowers the setpoint and keeps it low; Reset Alarm clears it and puts
    ''' back the setpoint of the moment it tripped.
    ''' </summary>
    <Fact>
    Public Sub ResetAlarm_ClearsATrippedHighAlarm_AndPutsTheSetpointBack()
        Dim Room As Double = Math.Round(OnUi(Function() Meter.Data.Temperature))
        Try
            OnUi(Sub()
                     Meter.SetSetpoint(Room + 10)
                     Meter.HighTempAlarm.TriggerValue = Room + 3
                     Meter.HighTempAlarm.Action = DeviceDefinitions.DigitalMeter.AlarmActions.Latching
                     Meter.HighTempAlarm.Armed = True
                 End Sub)
            Assert.True(WaitFor(Function() Meter.HighTempAlarm.IsTriggered))
            Assert.Equal(Room + 10, OnUi(Function() Meter.HighTempAlarm.SetPointWhenAlarmOccured))
            Assert.Equal(OnUi(Function() Meter.Data.MinimumSetpoint), OnUi(Function() Meter.GetSetpoint()))
            Assert.Equal(Drawing.Color.Red, OnUi(Function() Meter.txbTemperature.ForeColor))
            ' Well below the trigger, so the reading can't reach it again at once after the reset.
            Assert.True(WaitFor(Function() Meter.Data.Temperature < Room - 5))

            ClickMeterMenu(Meter, Main.cmsResetAlarm)
            Assert.True(WaitFor(Function() Not Meter.HighTempAlarm.IsTriggered))
            Assert.False(OnUi(Function() Meter.HighTempAlarm.LockForever))
            Assert.Equal(Drawing.Color.LimeGreen, OnUi(Function() Meter.txbTemperature.ForeColor))
            Assert.Equal(Room + 10, OnUi(Function() Meter.GetSetpoint()))
        Finally
            OnUi(Sub() Meter.HighTempAlarm.Armed = False)
        End Try
    End Sub

    ''' <summary>
    ''' A low alarm acts with the high alarm unarmed: live once the reading has been a degree above
    ''' it, it lowers the setpoint when the reading falls to it; Reset Alarm puts the setpoint back.
    ''' </summary>
    <Fact>
    Public Sub ResetAlarm_ClearsATrippedLowAlarm_ArmedWithoutTheHighAlarm()
        Dim Room As Double = Math.Round(OnUi(Function() Meter.Data.Temperature))
        Try
            OnUi(Sub()
                     Meter.LowTempAlarm.TriggerValue = Room - 3
                     Meter.LowTempAlarm.Armed = True
                 End Sub)
            Assert.True(WaitFor(Function() Not Meter.LowTempAlarm.IsSupresses))
            OnUi(Sub() Meter.SetSetpoint(Room - 10))
            Assert.True(WaitFor(Function() Meter.LowTempAlarm.IsTriggered))
            Assert.Equal(Room - 10, OnUi(Function() Meter.LowTempAlarm.SetPointWhenAlarmOccured))
            Assert.Equal(OnUi(Function() Meter.Data.MinimumSetpoint), OnUi(Function() Meter.GetSetpoint()))

            ClickMeterMenu(Meter, Main.cmsResetAlarm)
            Assert.True(WaitFor(Function() Not Meter.LowTempAlarm.IsTriggered))
            Assert.Equal(Room - 10, OnUi(Function() Meter.GetSetpoint()))
        Finally
            OnUi(Sub() Meter.LowTempAlarm.Armed = False)
        End Try
    End Sub

    <Fact>
    Public Sub ProModeKey_IsSentToTheClickedBoard_WhichRefusesIt()
        Dim Message As String = OnUi(Function() Main.lblSystemMessage.Text)
        Try
            OnUi(Sub() Main.mnuProMode.PerformClick())
            Assert.True(OnUi(Function() Main.lblSystemMessage.Visible))
            ClickMeterPhoto(Meter)
            AnswerInput("KEY-1234-5678")

            Assert.Equal("ProMode Upgrade: Controller 80001 did not accept the key and is not in ProMode.", AnswerMessage(DialogResult.OK))
            Assert.False(OnUi(Function() Board.IsProMode))
            Assert.False(Main.AllowProMode)
        Finally
            ' The request's "Click the meter..." stays in the label, which the start test reads.
            OnUi(Sub() Main.lblSystemMessage.Text = Message)
        End Try
    End Sub

    <Fact>
    Public Sub About_OpensWithTheProgramsNameAndVersion()
        OnUi(Sub() Main.mnuTordaNo.PerformClick())
        Dim About As Form = Nothing
        Assert.True(WaitFor(Function()
                                About = Application.OpenForms.OfType(Of frmAbout).FirstOrDefault()
                                Return About IsNot Nothing
                            End Function))
        Assert.Equal("GARLENOR-Net" & vbCrLf & "Version 1.0.0.0", OnUi(Function() About.Controls.OfType(Of Label).Single().Text))
        OnUi(Sub() About.Close())
    End Sub

End Class
