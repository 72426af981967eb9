Namespace TordaNo
Partial Friend Class frmparameters

    ''' <summary>
    ''' Fills the tabs from MeterInEdit, one progress step a value: the address, name and alarms
    ''' from the meter object, the rest through its Get* methods, enumerated values as their names.
    ''' The caller holds the comms lock. The level tabs that the meter's lock level locks are
    ''' disabled: Lev3 locks level 3, Lev2 levels 2 and 3, All levels 1 to 3.
    ''' </summary>
    Sub ReadCalData()
        Dim Lock As LockUnits

        ProgressBar.Value = 0
        With MeterInEdit
            ShowValue(dataAddress, .Address)
            ShowValue(dataMeterName, .Name)
            ShowValue(dataHighTemperatureAlarm, .HighTempAlarm.TriggerValue)
            dataHTAlarm.SelectedIndex = If(.HighTempAlarm.Armed, 1, 0)
            dataHTAction.SelectedIndex = .HighTempAlarm.Action
            ShowValue(dataLowTemperatureAlarm, .LowTempAlarm.TriggerValue)
            dataLTAlarm.SelectedIndex = If(.LowTempAlarm.Armed, 1, 0)

            ShowValue(dataPropBand, .GetBand())
            ShowValue(dataIntTime, .GetIntegralTime())
            ShowValue(dataDerTime, .GetDerivativeTime())
            ShowValue(DataDAC, .GetDAC())
            ShowValue(DataCycleTime, .GetCycleTime())
            ShowValue(dataOffset, .GetOffset())
            ShowValue(dataSetpointLock, .GetSetpointLock())
            ShowValue(dataSetPoint2, .GetSetpoint2())
            ShowValue(dataBand2, .GetBand2())
            ShowValue(dataCycleTime2, .GetCycleTime2())
            ShowValue(dataAutoTune, .GetTune())
            ShowValue(dataRampRate, .GetSetpointRampRate())
            ShowValue(dataRampingState, .GetSetpointRampState())
            ShowValue(dataSoakTime, .GetSoakTime())

            ShowValue(dataManualOutput, .GetManualOutputPower())
            ShowValue(dataSP1OutputLimit, .GetPowerLimitOne())
            ShowValue(dataSP2OutputLimit, .GetPowerLimitTwo())
            ShowValue(dataSP2Mode, .GetSetPointTwoMode())
            ShowValue(dataSecondSP2Mode, .GetSetpointTwoSecondMode())
            ShowValue(dataResolution, .GetDisplayResolution())
            ShowValue(dataMeterMax, .GetMaximumSetpoint())
            ShowValue(dataMeterMin, .GetMinimumSetpoint())
            ShowValue(dataSensor, .GetSensorType())
            ' GetTemperature converts the readings by Data.Units, so a change of units shows there.
            .Data.Units = .GetUnits()
            ShowValue(dataUnits, .Data.Units)

            ShowValue(dataSP1Device, .GetSetpointOneDevice())
            ShowValue(dataSP2Device, .GetSetpointTwoDevice())
            ShowValue(dataBurnOut, .GetBurnout())
            ShowValue(dataOutputMode, .GetOutputAction())
            ShowValue(dataLEDMode, .GetOutputLEDs())
            ShowValue(dataSpan, .GetSpan())
            ShowValue(dataZero, .GetZero())

            Lock = .GetLock()
            ShowValue(dataLockLevel, Lock)
            ShowValue(dataAlarmMode, .GetDisableAlarm())
            ShowValue(dataDisplayAveraging, .GetDisplayAveraging())
            ShowValue(dataDerivativeSensitivity, .GetDerivativeSensitivity())
        End With

        TabLevel1.Enabled = Lock < LockUnits.All
        TabLevel2.Enabled = Lock < LockUnits.Lev2
        TabLevel3.Enabled = Lock = LockUnits.None
    End Sub

    ''' <summary>
    ''' Puts value in box (an enumerated value as its name), keeps the text in the box's Tag so that
    ''' Changed can tell an edited box, and steps the progress bar.
    ''' </summary>
    Private Sub ShowValue(ByVal box As TextBox, ByVal value As Object)
        box.Text = Convert.ToString(value)
        box.Tag = box.Text
        ProgressBar.PerformStep()
    End Sub

    ''' <summary>
    ''' The fixed set of values a box takes, as Lb offers them; Nothing for a box that takes a
    ''' number.
    ''' </summary>
    Private Function Choices(ByVal box As TextBox) As String()
        If box Is dataAutoTune Then Return [Enum].GetNames(GetType(TuneSetting))
        If box Is dataRampingState Then Return [Enum].GetNames(GetType(RampState))
        If box Is dataSP2Mode Then Return [Enum].GetNames(GetType(SetPointTwoModes))
        If box Is dataSecondSP2Mode Then Return [Enum].GetNames(GetType(SetPointSecondModes))
        If box Is dataResolution Then Return [Enum].GetNames(GetType(Resolution))
        If box Is dataUnits Then Return [Enum].GetNames(GetType(DisplayUnits))
        If box Is dataBurnOut Then Return [Enum].GetNames(GetType(BurnoutMode))
        If box Is dataOutputMode Then Return [Enum].GetNames(GetType(OutputActionUnits))
        If box Is dataLEDMode Then Return [Enum].GetNames(GetType(OutputLEDAction))
        If box Is dataLockLevel Then Return [Enum].GetNames(GetType(LockUnits))
        ' The meter's device code: 0 none, 1 SSD, 2 relay.
        If box Is dataSP1Device Then Return {"0", "1", "2"}
        If box Is dataSetpointLock OrElse box Is dataAlarmMode Then Return {"0", "1"}
        Return Nothing
    End Function

    ''' <summary>
    ''' True when box no longer holds what ReadCalData put in it and holds a value its setter
    ''' takes: one of its choices, or a number. Other text is not sent.
    ''' </summary>
    Private Function Changed(ByVal box As TextBox) As Boolean
        If box.Text = CStr(box.Tag) Then Return False
        If Choices(box) Is Nothing Then Return IsDouble(box.Text, Double.MinValue, Double.MaxValue)
        Return Choices(box).Contains(box.Text)
    End Function

    ''' <summary>
    ''' Writes each changed value to the meter through its Set* method, under the comms lock as
    ''' Timer1_Tick takes it, then reads every value back into the boxes. The name and the alarms
    ''' go to the meter object, and the name is saved with the controller's names.
    ''' </summary>
    Private Sub btnLoadParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadParameters.Click
        MeterInEdit.MyController.LockCommsRequested = True
        Do
            Application.DoEvents()
        Loop Until MeterInEdit.MyController.LockComms
        lblSaving.Visible = True
        lblSaving.Refresh()

        With MeterInEdit
            .Name = dataMeterName.Text
            .MyController.SaveMeterNames()
            If IsDouble(dataHighTemperatureAlarm.Text, Double.MinValue, Double.MaxValue) Then .HighTempAlarm.TriggerValue = CDbl(dataHighTemperatureAlarm.Text)
            .HighTempAlarm.Armed = dataHTAlarm.SelectedIndex = 1
            .HighTempAlarm.Action = dataHTAction.SelectedIndex
            If IsDouble(dataLowTemperatureAlarm.Text, Double.MinValue, Double.MaxValue) Then .LowTempAlarm.TriggerValue = CDbl(dataLowTemperatureAlarm.Text)
            .LowTempAlarm.Armed = dataLTAlarm.SelectedIndex = 1

            If Changed(dataPropBand) Then .SetBand(CDbl(dataPropBand.Text))
            If Changed(dataIntTime) Then .SetIntegralTime(CDbl(dataIntTime.Text))
            If Changed(dataDerTime) Then .SetDerivativeTime(CInt(dataDerTime.Text))
            If Changed(DataDAC) Then .SetDAC(CDbl(DataDAC.Text))
            If Changed(DataCycleTime) Then .SetCycleTime(CDbl(DataCycleTime.Text))
            If Changed(dataOffset) Then .SetOffset(CDbl(dataOffset.Text))
            If Changed(dataSetpointLock) Then .SetSetpointLock(CInt(dataSetpointLock.Text))
            If Changed(dataSetPoint2) Then .SetSetpoint2(CDbl(dataSetPoint2.Text))
            If Changed(dataBand2) Then .SetBand2(CDbl(dataBand2.Text))
            If Changed(dataCycleTime2) Then .SetCycleTime2(CDbl(dataCycleTime2.Text))
            If Changed(dataAutoTune) Then .SetTune([Enum].Parse(GetType(TuneSetting), dataAutoTune.Text))
            If Changed(dataRampRate) Then .SetSetpointRampRate(CInt(dataRampRate.Text))
            If Changed(dataRampingState) Then .SetSetpointRampState([Enum].Parse(GetType(RampState), dataRampingState.Text))
            If Changed(dataSoakTime) Then .SetSoakTime(CInt(dataSoakTime.Text))

            If Changed(dataManualOutput) Then .SetManualOutputPower(CInt(dataManualOutput.Text))
            If Changed(dataSP1OutputLimit) Then .SetPowerLimitOne(CInt(dataSP1OutputLimit.Text))
            If Changed(dataSP2OutputLimit) Then .SetPowerLimitTwo(CInt(dataSP2OutputLimit.Text))
            If Changed(dataSP2Mode) Then .SetSetpointTwoMode([Enum].Parse(GetType(SetPointTwoModes), dataSP2Mode.Text))
            If Changed(dataSecondSP2Mode) Then .SetSetpointTwoSecondMode([Enum].Parse(GetType(SetPointSecondModes), dataSecondSP2Mode.Text))
            If Changed(dataResolution) Then .SetDisplayResolution([Enum].Parse(GetType(Resolution), dataResolution.Text))
            If Changed(dataMeterMax) Then .SetMaximumSetpoint(CDbl(dataMeterMax.Text))
            If Changed(dataMeterMin) Then .SetMinimumSetpoint(CDbl(dataMeterMin.Text))
            If Changed(dataUnits) Then .SetUnits([Enum].Parse(GetType(DisplayUnits), dataUnits.Text))

            If Changed(dataSP1Device) Then .SetSetpointOneDevice(CInt(dataSP1Device.Text))
            If Changed(dataBurnOut) Then .SetBurnout([Enum].Parse(GetType(BurnoutMode), dataBurnOut.Text))
            If Changed(dataOutputMode) Then .SetOutputAction([Enum].Parse(GetType(OutputActionUnits), dataOutputMode.Text))
            If Changed(dataLEDMode) Then .SetOutputLEDs([Enum].Parse(GetType(OutputLEDAction), dataLEDMode.Text))
            If Changed(dataSpan) Then .SetSpan(CDbl(dataSpan.Text))
            If Changed(dataZero) Then .SetZero(CDbl(dataZero.Text))

            If Changed(dataLockLevel) Then .SetLock([Enum].Parse(GetType(LockUnits), dataLockLevel.Text))
            If Changed(dataAlarmMode) Then .SetDisableAlarm(CInt(dataAlarmMode.Text))
            If Changed(dataDisplayAveraging) Then .SetDisplayAveraging(CInt(dataDisplayAveraging.Text))
            If Changed(dataDerivativeSensitivity) Then .SetDerivativeSensitivity(CDbl(dataDerivativeSensitivity.Text))
        End With

        ReadCalData()
        lblSaving.Visible = False
        MeterInEdit.MyController.LockComms = False
    End Sub

    ''' <summary>
    ''' Entering a value box hides Lb. A box whose value is one of a fixed set, unless it is
    ''' read-only, then shows Lb under it with those choices.
    ''' </summary>
    Private Sub Value_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataCycleTime.Enter, DataDAC.Enter, dataAlarmMode.Enter, dataAutoTune.Enter, dataBand2.Enter, dataBurnOut.Enter, dataCycleTime2.Enter, dataDerTime.Enter, dataDerivativeSensitivity.Enter, dataDisplayAveraging.Enter, dataIntTime.Enter, dataLEDMode.Enter, dataLockLevel.Enter, dataManualOutput.Enter, dataMeterMax.Enter, dataMeterMin.Enter, dataOffset.Enter, dataOutputMode.Enter, dataPropBand.Enter, dataRampRate.Enter, dataRampingState.Enter, dataResolution.Enter, dataSP1Device.Enter, dataSP2Mode.Enter, dataSP2OutputLimit.Enter, dataSP1OutputLimit.Enter, dataSecondSP2Mode.Enter, dataSetPoint2.Enter, dataSetpointLock.Enter, dataSoakTime.Enter, dataSpan.Enter, dataUnits.Enter, dataZero.Enter, paraSet1CycleTime.Enter, paraSet2CycleTime.Enter, paraSet3CycleTime.Enter
        EditingLb = False
        Lb.Hide()
        TextboxBeingEdited = CType(sender, TextBox)
        If TextboxBeingEdited.ReadOnly OrElse Choices(TextboxBeingEdited) Is Nothing Then Exit Sub

        Lb.Items.Clear()
        Lb.Items.AddRange(Choices(TextboxBeingEdited))
        Lb.Location = PointToClient(TextboxBeingEdited.PointToScreen(New Point(0, TextboxBeingEdited.Height)))
        Lb.Height = Lb.ItemHeight * (Lb.Items.Count + 1)
        Lb.BringToFront()
        Lb.Show()
        EditingLb = True
    End Sub

    ''' <summary>
    ''' The choice made in Lb goes into the box being edited, and Lb hides.
    ''' </summary>
    Private Sub Lb_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lb.SelectedIndexChanged
        If EditingLb AndAlso Lb.SelectedIndex >= 0 Then
            TextboxBeingEdited.Text = Lb.SelectedItem.ToString
            EditingLb = False
            Lb.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Keeps a number in the box to what the meter takes for that value, as its setter in
    ''' DeviceDefinitions.vb shows. Text that is not a number is left for Changed to refuse.
    ''' </summary>
    Private Sub Value_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataCycleTime.TextChanged, dataCycleTime2.TextChanged, dataManualOutput.TextChanged, dataSoakTime.TextChanged, dataSP1Device.TextChanged, paraSet1CycleTime.TextChanged, paraSet2CycleTime.TextChanged, paraSet3CycleTime.TextChanged
        Dim box As TextBox = CType(sender, TextBox)
        Dim typed As Double
        Dim taken As Double

        If Not Double.TryParse(box.Text, typed) Then Exit Sub
        If box Is dataManualOutput Then
            taken = EnforceLimits(CInt(typed), 0, 100)
        ElseIf box Is dataSP1Device Then
            taken = EnforceLimits(CInt(typed), 0, 2)
        ElseIf box Is dataSoakTime Then
            ' Whole minutes, 0 to 1440, to the nearest 5 above 120 and the nearest 10 above 300;
            ' -256 is kept as it is.
            taken = CInt(typed)
            If taken <> -256 Then
                taken = EnforceLimits(taken, 0, 1440)
                If taken > 300 Then
                    taken = ((taken + 5) \ 10) * 10
                ElseIf taken > 120 Then
                    taken = ((taken + 2) \ 5) * 5
                End If
            End If
        Else
            ' Cycle times: 0 to 81 seconds, in tenths up to 9.9 and in whole seconds above.
            taken = EnforceLimits(typed, 0, 81)
            If taken <= 9.9 Then taken = CInt(taken * 10) / 10 Else taken = CInt(taken)
        End If

        If taken <> typed Then
            box.Text = taken.ToString
            box.SelectionStart = box.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' "Load to Form": copies user set 1, 2 or 3 into the Level 1 tuning boxes.
    ''' </summary>
    Private Sub btnUploadSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUploadSet1.Click, btnUploadSet2.Click, btnUploadSet3.Click
        Dim UserSet() As TextBox

        If sender Is btnUploadSet1 Then
            UserSet = {paraSet1PropBand, paraSet1IntTime, paraSet1DerTime, paraSet1DAC, paraSet1CycleTime}
        ElseIf sender Is btnUploadSet2 Then
            UserSet = {paraSet2PropBand, paraSet2IntTime, paraSet2DerTime, paraSet2DAC, paraSet2CycleTime}
        Else
            UserSet = {paraSet3Propband, paraSet3IntTime, paraSet3DerTime, paraSet3DAC, paraSet3CycleTime}
        End If
        dataPropBand.Text = UserSet(0).Text
        dataIntTime.Text = UserSet(1).Text
        dataDerTime.Text = UserSet(2).Text
        DataDAC.Text = UserSet(3).Text
        DataCycleTime.Text = UserSet(4).Text
    End Sub

    ''' <summary>
    ''' As with the lock level, a Yes to the warning shows the unlock button in place of the
    ''' value's message.
    ''' </summary>
    Private Sub llbSpan_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbSpan.LinkClicked, llbZeroOffset.LinkClicked
        If MessageBox.Show("Span Adjust and Zero Offset calibrate the temperature that this instrument displays and controls to.   J-GARLENOR recommends that you do not change them.   Do you want to continue to unlock this calibration value?", "Unlock Calibration", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            If sender Is llbSpan Then
                lblSpanMessage.Visible = False
                btnUnlockSpan.Visible = True
            Else
                lblZeroMessage.Visible = False
                btnUnlockZero.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes dataSpan or dataZero editable; its message returns in place of the button.
    ''' </summary>
    Private Sub btnUnlockSpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnlockSpan.Click, btnUnlockZero.Click
        If sender Is btnUnlockSpan Then
            dataSpan.ReadOnly = False
            lblSpanMessage.Visible = True
        Else
            dataZero.ReadOnly = False
            lblZeroMessage.Visible = True
        End If
        CType(sender, Button).Visible = False
    End Sub

    ''' <summary>
    ''' "Load Meter Defaults": fills the boxes with the meter's plainest default values, each within
    ''' its setter's range (the setpoint limits are the sensor's own), ready for Load Parameters to
    ''' Meter. The setpoint 1 device, the calibration (span, zero) and the lock level keep their
    ''' settings, which are changed only after their warnings.
    ''' </summary>
    Private Sub mnuLoadDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoadDefaults.Click
        Dim Defaults As New Dictionary(Of TextBox, Object) From {
            {dataPropBand, 10.0}, {dataIntTime, 5.0}, {dataDerTime, 25}, {DataDAC, 1.5}, {DataCycleTime, 20},
            {dataOffset, 0}, {dataSetpointLock, 0}, {dataBand2, 2.0}, {dataCycleTime2, 20},
            {dataAutoTune, TuneSetting.Off}, {dataRampRate, 0}, {dataRampingState, RampState.Off}, {dataSoakTime, 0},
            {dataManualOutput, 0}, {dataSP1OutputLimit, 100}, {dataSP2OutputLimit, 100},
            {dataSP2Mode, SetPointTwoModes.None}, {dataSecondSP2Mode, SetPointSecondModes.None},
            {dataResolution, Resolution.ZeroPointOne}, {dataUnits, DisplayUnits.C},
            {dataMeterMax, MeterInEdit.Data.SensorMaximum}, {dataMeterMin, MeterInEdit.Data.SensorMinimum},
            {dataBurnOut, BurnoutMode.UpSc}, {dataOutputMode, OutputActionUnits.OUT_1r_2d},
            {dataLEDMode, OutputLEDAction.LED_1n_2n}, {dataAlarmMode, 0}, {dataDisplayAveraging, 4},
            {dataDerivativeSensitivity, 0.5}}

        For Each Value In Defaults
            Value.Key.Text = Convert.ToString(Value.Value)
        Next
    End Sub

    Private Sub tabParameters_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabParameters.SelectedIndexChanged
        EditingLb = False
        Lb.Hide()
    End Sub

    ''' <summary>
    ''' Ends the edit, so the meter shows its temperature and gets its context menu back at the
    ''' next reading.
    ''' </summary>
    Private Sub frmparameters_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        MeterInEdit.EditingParameters = False
    End Sub

End Class
End Namespace
