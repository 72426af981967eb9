Namespace TordaNo
Partial Public Class frmMain

    ''' <summary>
    ''' Names the meter under the meters' context menu and saves the controller's names, which
    ''' RecallMeterNames reads back at the next start. An empty answer (or Cancel) keeps the name.
    ''' </summary>
    Private Sub cmsNameMeter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsNameMeter.Click

        Dim myPoint As New Point(cmsMeters.Left, cmsMeters.Top)
        Dim MyMeter As DeviceDefinitions.DigitalMeter = FindClickedController(myPoint).MeterArray(FindClickedMeter(myPoint))
        Dim NewName As String

        NewName = InputBox("Enter a name for this meter.", "Name Meter", MyMeter.Name)
        If NewName <> "" Then
            MyMeter.Name = NewName
            MyMeter.MyController.SaveMeterNames()
        End If

    End Sub

    Private Sub cmsResetAlarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsResetAlarm.Click
        QueueMeterTask(DeviceDefinitions.MeterInfoClass.MeterTasks.ResetAlarm)
    End Sub

    ''' <summary>
    ''' Clears the meter's triggered alarms and puts back the setpoint each had when it tripped. A
    ''' reset low alarm is suppressed again, as at the start, so a meter still below its trigger
    ''' does not trip at the next reading.
    ''' </summary>
    Sub ResetAlarm(ByVal meter As DeviceDefinitions.DigitalMeter)

        If meter.LowTempAlarm.IsTriggered Then
            meter.LowTempAlarm.IsTriggered = False
            meter.LowTempAlarm.LockForever = False
            meter.LowTempAlarm.IsSupresses = True
            meter.SetSetpoint(meter.LowTempAlarm.SetPointWhenAlarmOccured)
        End If
        If meter.HighTempAlarm.IsTriggered Then
            meter.HighTempAlarm.IsTriggered = False
            meter.HighTempAlarm.LockForever = False
            meter.SetSetpoint(meter.HighTempAlarm.SetPointWhenAlarmOccured)
        End If
        meter.txbTemperature.ForeColor = Color.LimeGreen

    End Sub

    ''' <summary>
    ''' The board is picked by a click on one of its meters; ServiceMeterInfoClass then calls
    ''' EnterUpgradeKey.
    ''' </summary>
    Private Sub mnuProMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProMode.Click
        RequestMeterTask(DeviceDefinitions.MeterInfoClass.MeterTasks.EnterUpgradeKey)
    End Sub

    ''' <summary>
    ''' Sends the upgrade key the user types to the board and reads its identify reply again: the
    ''' board alone decides, and a reply ending in "a" means it is now in ProMode.
    ''' </summary>
    Sub EnterUpgradeKey(ByVal controller As DeviceDefinitions.Controller)

        Dim Key As String

        Key = InputBox("Enter the upgrade key for controller " & controller.SerialNumber & ".", "ProMode Upgrade Key")
        If Key = "" Then Exit Sub

        controller.USB.ReprogramEEProm(Key)
        If controller.USB.Open_RS232_with_PIC().EndsWith("a") Then
            MessageBox.Show("Controller " & controller.SerialNumber & " accepted the key and is now in ProMode.", "ProMode Upgrade", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            MessageBox.Show("Controller " & controller.SerialNumber & " did not accept the key and is not in ProMode.", "ProMode Upgrade", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End If

    End Sub

End Class
End Namespace
