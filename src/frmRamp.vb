Namespace TordaNo
''' <summary>
''' The ramp window of a meter: up to 16 steps, each a start and end temperature, a step and a hold
''' time in minutes, a percent power and optionally a GARLENOR-IO output to switch as the step
''' starts. It shows the loaded ramp (Examine Ramp), read only while the ramp runs. OK loads the
''' filled rows, in order, as the ramp's steps.
''' </summary>
Public Class frmRamp
    Inherits System.Windows.Forms.Form

    Friend WithEvents dgvSteps As New DataGridView
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Dim Meter As DeviceDefinitions.DigitalMeter

    Public Sub New(ByVal rampMeter As DeviceDefinitions.DigitalMeter)
        Meter = rampMeter
        Text = "Ramp Program - " & Meter.Name
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(680, 470)
        dgvSteps.SetBounds(12, 12, 656, 412)
        dgvSteps.AllowUserToAddRows = False
        dgvSteps.AllowUserToDeleteRows = False
        dgvSteps.AllowUserToResizeRows = False
        dgvSteps.RowHeadersWidth = 70
        For Each Header In {"Start Temp", "End Temp", "Step (min)", "Hold (min)", "% Power"}
            dgvSteps.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = Header, .Width = 75})
        Next

        ' Outputs go by their order number, as TurnOnUserOutput takes it: "Output 1" is 0.
        Dim Output As New DataGridViewComboBoxColumn With {.HeaderText = "Output", .Width = 90}
        Output.Items.Add("None")
        For Each Config In Meter.MyController.UserIO.Configuration
            If Config.Enabled And Config.IsOutput Then Output.Items.Add("Output " & (Config.OrderNumber + 1).ToString)
        Next
        Dim State As New DataGridViewComboBoxColumn With {.HeaderText = "State", .Width = 60}
        State.Items.AddRange("On", "Off")
        dgvSteps.Columns.AddRange(Output, State)

        dgvSteps.Rows.Add(16)
        For Cnt = 0 To 15
            dgvSteps.Rows(Cnt).HeaderCell.Value = "Step " & (Cnt + 1).ToString
            With Meter.Ramp.ProtectedRampData(Cnt)
                If .StepHasData Then
                    dgvSteps.Rows(Cnt).SetValues(.StartTemp, .EndTemp, .StepDurationSeconds / 60, .HoldDurationSeconds / 60, .PercentPower)
                End If
                dgvSteps.Rows(Cnt).Cells(5).Value = If(.IO_Output < 0, "None", "Output " & (.IO_Output + 1).ToString)
                dgvSteps.Rows(Cnt).Cells(6).Value = If(.IO_State = DeviceDefinitions.IOOutputStates.IO_Off, "Off", "On")
            End With
        Next
        dgvSteps.ReadOnly = Meter.Ramp.IsRunning

        btnOK.SetBounds(512, 435, 75, 25)
        btnOK.Text = "OK"
        btnOK.Enabled = Not Meter.Ramp.IsRunning
        btnCancel.SetBounds(593, 435, 75, 25)
        btnCancel.Text = "Cancel"
        Controls.AddRange({dgvSteps, btnOK, btnCancel})
        CancelButton = btnCancel
    End Sub

    ''' <summary>
    ''' A row is a step when any of its numbers is filled in; then all five must be numbers, times not
    ''' below 0 and power 0 to 100, or nothing is loaded. Durations are kept in seconds.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim Steps(15) As DeviceDefinitions.DigitalMeter.RampProtoData
        Dim Count As Integer = 0

        dgvSteps.EndEdit()
        For Each Row As DataGridViewRow In dgvSteps.Rows
            If Enumerable.Range(0, 5).All(Function(c) String.IsNullOrEmpty(CStr(Row.Cells(c).Value))) Then Continue For

            If Not (GeneralCode.IsDouble(Row.Cells(0).Value, Double.MinValue, Double.MaxValue) And _
                    GeneralCode.IsDouble(Row.Cells(1).Value, Double.MinValue, Double.MaxValue) And _
                    GeneralCode.IsDouble(Row.Cells(2).Value, 0, Double.MaxValue) And _
                    GeneralCode.IsDouble(Row.Cells(3).Value, 0, Double.MaxValue) And _
                    GeneralCode.IsDouble(Row.Cells(4).Value, 0, 100)) Then
                MessageBox.Show("Step " & (Row.Index + 1).ToString & " needs numbers: temperatures, times of 0 minutes or more and a power of 0 to 100 percent.", "Ramp Not Loaded", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            With Steps(Count)
                .StartTemp = CDbl(Row.Cells(0).Value)
                .EndTemp = CDbl(Row.Cells(1).Value)
                .StepDeltaTemp = .EndTemp - .StartTemp
                .StepDurationSeconds = CDbl(Row.Cells(2).Value) * 60
                .HoldDurationSeconds = CDbl(Row.Cells(3).Value) * 60
                .PercentPower = CInt(Row.Cells(4).Value)
                .StepHasData = True
                ' "Output 2" is 1; "None" (or nothing chosen) has no number and is -1.
                .IO_Output = CInt(Val(GeneralCode.ExtractNumberFromString(CStr(Row.Cells(5).Value)))) - 1
                .IO_State = If(CStr(Row.Cells(6).Value) = "Off", DeviceDefinitions.IOOutputStates.IO_Off, DeviceDefinitions.IOOutputStates.IO_On)
            End With
            Count += 1
        Next
        For Cnt = Count To 15
            Steps(Cnt).IO_Output = -1
        Next

        Meter.Ramp.RampData = Steps
        Meter.Ramp.ProtectedRampData = CType(Steps.Clone(), DeviceDefinitions.DigitalMeter.RampProtoData())
        Meter.Ramp.IsLoaded = Count > 0
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
End Namespace
