Namespace TordaNo
Partial Public Class frmMain

    ''' <summary>
    ''' Runs every tick for a running ramp. The setpoint moves in a line to the step's EndTemp,
    ''' reached at RampEndTime; StepDeltaTemp and StepDurationSeconds are what is left of the step,
    ''' the way a pause stores them. At RampEndTime the hold starts as a flat part of the same step
    ''' and uses up HoldDurationSeconds (Start restores it). After the hold the next step starts; after
    ''' the last step the ramp ends and the working steps lose StepHasData, so Start asks for a reload.
    ''' Advance ends the step, hold included.
    ''' </summary>
    Sub AdjustSetPoint(ByVal meter As DeviceDefinitions.DigitalMeter)

        If meter.Ramp.IsPaused Then Exit Sub

        Dim NextStep As Integer = meter.Ramp.CurrentStep + 1

        With meter.Ramp.RampData(meter.Ramp.CurrentStep)
            If Now < .RampEndTime Then
                meter.SetSetpoint(.EndTemp - .StepDeltaTemp * .RampEndTime.Subtract(Now).TotalSeconds / .StepDurationSeconds)
            ElseIf .HoldDurationSeconds > 0 Then
                meter.SetSetpoint(.EndTemp)
                .StepDeltaTemp = 0
                .StepDurationSeconds = .HoldDurationSeconds
                .RampEndTime = Now.AddSeconds(.HoldDurationSeconds)
                .HoldDurationSeconds = 0
            ElseIf NextStep > 15 OrElse Not meter.Ramp.RampData(NextStep).StepHasData Then
                meter.SetSetpoint(.EndTemp)
                meter.Ramp.IsRunning = False
                meter.IsRamping = False
                For Cnt = 0 To 15
                    meter.Ramp.RampData(Cnt).StepHasData = False
                Next
            Else
                meter.Ramp.CurrentStep = NextStep
                With meter.Ramp.RampData(NextStep)
                    meter.SetPowerLimitOne(.PercentPower)
                    meter.SetSetpoint(.StartTemp)
                    .RampEndTime = Now.AddSeconds(.StepDurationSeconds)
                End With
                SwitchStepOutput(meter, NextStep)
            End If
        End With

        meter.txbRampInfoPanel.Text = "Step " & (meter.Ramp.CurrentStep + 1).ToString & vbCrLf & "SP = " & meter.Data.Setpoint.ToString("0.0")

    End Sub

    ''' <summary>
    ''' Switches the GARLENOR-IO output that step rampStep names, if any, to its state.
    ''' </summary>
    Sub SwitchStepOutput(ByVal meter As DeviceDefinitions.DigitalMeter, ByVal rampStep As Integer)
        With meter.Ramp.RampData(rampStep)
            If .IO_Output >= 0 Then SwitchUserOutput(meter.MyController, .IO_Output, .IO_State = DeviceDefinitions.IOOutputStates.IO_On)
        End With
    End Sub

    ''' <summary>
    ''' Opens the ramp window for meter, to enter a ramp or to examine the loaded one.
    ''' </summary>
    Sub LoadRampProgram(ByVal meter As DeviceDefinitions.DigitalMeter)
        Dim newRamp As New frmRamp(meter)
        newRamp.Show()
    End Sub

    Private Sub cmsCreatRamp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsCreatRamp.Click
        QueueMeterTask(DeviceDefinitions.MeterInfoClass.MeterTasks.CreateRamp)
    End Sub

    Private Sub cmsStartRamp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsStartRamp.Click
        QueueMeterTask(DeviceDefinitions.MeterInfoClass.MeterTasks.StartRamp)
    End Sub

    Private Sub cmsPauseRamp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsPauseRamp.Click
        QueueMeterTask(DeviceDefinitions.MeterInfoClass.MeterTasks.PauseRamp)
    End Sub

    Private Sub cmsAdvanceRampStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsAdvanceRampStep.Click
        QueueMeterTask(DeviceDefinitions.MeterInfoClass.MeterTasks.AdvanceStep)
    End Sub

    Private Sub cmsCancelRamp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsCancelRamp.Click
        QueueMeterTask(DeviceDefinitions.MeterInfoClass.MeterTasks.StopRamp)
    End Sub

    Private Sub mnuCreateRamp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCreateRamp.Click
        RequestMeterTask(DeviceDefinitions.MeterInfoClass.MeterTasks.CreateRamp)
    End Sub

    Private Sub mnuStartRamp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStartRamp.Click
        RequestMeterTask(DeviceDefinitions.MeterInfoClass.MeterTasks.StartRamp)
    End Sub

    Private Sub mnuPauseRamp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPauseRamp.Click
        RequestMeterTask(DeviceDefinitions.MeterInfoClass.MeterTasks.PauseRamp)
    End Sub

    Private Sub mnuAdvanceRampStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdvanceRampStep.Click
        RequestMeterTask(DeviceDefinitions.MeterInfoClass.MeterTasks.AdvanceStep)
    End Sub

    Private Sub mnuCancelRamp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCancelRamp.Click
        RequestMeterTask(DeviceDefinitions.MeterInfoClass.MeterTasks.StopRamp)
    End Sub

End Class
End Namespace
