Namespace TordaNo
Partial Public Class frmMain

    ''' <summary>
    ''' Carries out the GARLENOR-IO events of each meter of controller, every tick. An event acts
    ''' once when its condition comes true and sets EventHasBeenRespondedTo. A latching event then
    ''' stays as it is; a non-latching one switches its output back (or restores the setpoint)
    ''' when the condition ends, and can act again. Outputs and inputs are order numbers, as
    ''' frmGARLENOR_IO stores them.
    ''' </summary>
    Sub ServiceUserIO(ByVal controller As DeviceDefinitions.Controller)
        Dim Condition As Boolean

        For Each MM As DeviceDefinitions.DigitalMeter In controller.MeterArray
            For x = 0 To MM.Ramp.UserIO_TemperatureEvents.Length - 1
                With MM.Ramp.UserIO_TemperatureEvents(x)
                    If .IsLoaded Then
                        ' A suppressed event stays idle until the temperature has reached the
                        ' setpoint, read from the meter, as Data.Setpoint is not kept up to date.
                        If .Suppressed AndAlso MM.Data.Temperature >= MM.GetSetpoint() Then .Suppressed = False
                        If .Condition = DeviceDefinitions.TemperatureStates.Above Then
                            Condition = MM.Data.Temperature > .Temperature
                        Else
                            Condition = MM.Data.Temperature < .Temperature
                        End If
                        If Condition And Not .Suppressed And Not .EventHasBeenRespondedTo Then
                            SwitchUserOutput(controller, .Output, .OutputState = DeviceDefinitions.IOOutputStates.IO_On)
                            .EventHasBeenRespondedTo = True
                        ElseIf Not Condition And .EventHasBeenRespondedTo And .Action = DeviceDefinitions.StatesEnum.Non_Latching Then
                            SwitchUserOutput(controller, .Output, .OutputState <> DeviceDefinitions.IOOutputStates.IO_On)
                            .EventHasBeenRespondedTo = False
                        End If
                    End If
                End With
            Next

            For x = 0 To MM.Ramp.UserIO_InputEvents.Length - 1
                With MM.Ramp.UserIO_InputEvents(x)
                    If .IsLoaded Then
                        Condition = controller.ReadUserInput(.Input) = .InputState
                        ' An Output of -1 is "Change SP": the setpoint it replaces is kept to put back.
                        If Condition And Not .EventHasBeenRespondedTo Then
                            If .Output < 0 Then
                                .SetpointMemory = MM.GetSetpoint()
                                MM.SetSetpoint(.Setpoint)
                            Else
                                SwitchUserOutput(controller, .Output, .OutputState = DeviceDefinitions.IOOutputStates.IO_On)
                            End If
                            .EventHasBeenRespondedTo = True
                        ElseIf Not Condition And .EventHasBeenRespondedTo And .Action = DeviceDefinitions.StatesEnum.Non_Latching Then
                            If .Output < 0 Then
                                MM.SetSetpoint(.SetpointMemory)
                            Else
                                SwitchUserOutput(controller, .Output, .OutputState <> DeviceDefinitions.IOOutputStates.IO_On)
                            End If
                            .EventHasBeenRespondedTo = False
                        End If
                    End If
                End With
            Next
        Next
    End Sub

    Private Sub SwitchUserOutput(ByVal controller As DeviceDefinitions.Controller, ByVal output As Integer, ByVal turnOn As Boolean)
        If turnOn Then
            controller.TurnOnUserOutput(output)
        Else
            controller.TurnOffUserOutput(output)
        End If
    End Sub

    ''' <summary>
    ''' Opens the GARLENOR-IO program form for meter, or says that its controller has no module.
    ''' </summary>
    Sub LoadGARLENOR_IO_Program(ByVal meter As DeviceDefinitions.DigitalMeter)
        If meter.MyController.UserIO.IsInstalled Then
            Dim frmIO As New frmGARLENOR_IO(meter)
            frmIO.Show()
        Else
            MessageBox.Show("GARLENOR-IO is not installed on this controller.  Contact J-GARLENOR Scientific for upgrade information.", "GARLENOR-IO Not Installed", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    Private Sub cmuKEMIOfrm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuKEMIOfrm.Click
        QueueMeterTask(DeviceDefinitions.MeterInfoClass.MeterTasks.ProgramGARLENOR_IO)
    End Sub

    Private Sub mnuConfigureKEMIO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConfigureKEMIO.Click
        RequestMeterTask(DeviceDefinitions.MeterInfoClass.MeterTasks.ProgramGARLENOR_IO)
    End Sub

    ''' <summary>
    ''' Output n > Turn On switches output n-1 (an output order number, as cmsMeters_Opening
    ''' enables the items) of the controller under the meters' context menu.
    ''' </summary>
    Private Sub cmuOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuOn1.Click, cmuOn2.Click, cmuOn3.Click, cmuOn4.Click, cmuOn5.Click, cmuOn6.Click
        Dim output As Integer = Array.IndexOf(New ToolStripMenuItem() {cmuOn1, cmuOn2, cmuOn3, cmuOn4, cmuOn5, cmuOn6}, sender)
        FindClickedController(New Point(cmsMeters.Left, cmsMeters.Top)).TurnOnUserOutput(output)
    End Sub

    ''' <summary>
    ''' Output n > Turn Off, as cmuOn_Click.
    ''' </summary>
    Private Sub cmuOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuOff1.Click, cmuOff2.Click, cmuOff3.Click, cmuOff4.Click, cmuOff5.Click, cmuOff6.Click
        Dim output As Integer = Array.IndexOf(New ToolStripMenuItem() {cmuOff1, cmuOff2, cmuOff3, cmuOff4, cmuOff5, cmuOff6}, sender)
        FindClickedController(New Point(cmsMeters.Left, cmsMeters.Top)).TurnOffUserOutput(output)
    End Sub

End Class
End Namespace
