' Edits up to three temperature rules and three input rules for a meter's ramp, in two grids. Load
' fills each grid's drop-down lists from the controller's enabled user inputs and outputs, shows
' any rules already loaded, and only then attaches the CellValueChanged handlers. The handlers set
' defaults and lock or unlock dependent cells as the user picks values. SaveIOData runs when the
' form closes. It writes every row back to both the UserIO and ProtectedUserIO event arrays, and
' marks rows that are not complete as not loaded.
Namespace TordaNo
Public Class frmGARLENOR_IO

    ''' <summary>
    ''' Meter supplies the controller's user I/O configuration for building the lists, and the Ramp
    ''' event arrays that Load reads and SaveIOData writes.
    ''' </summary>
    Dim Meter As DeviceDefinitions.DigitalMeter

    ''' <summary>
    ''' InitializeComponent must run before Load, so that dgvTemperature, dgvLogic and the labels
    ''' exist. The meter is only stored here and is first read in Load.
    ''' </summary>
    Public Sub New(ByRef rampMeter As DeviceDefinitions.DigitalMeter)
        MyBase.New()
        InitializeComponent()
        Meter = rampMeter
    End Sub


    ''' <summary>
    ''' Every list must be filled before a value is assigned from a loaded rule, because a combo
    ''' cell holding text that is not in its items is not a valid value. The handlers are attached
    ''' last, so none of the filling here runs their default-setting code.
    ''' </summary>
    Private Sub frmGARLENOR_IO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim counta As Integer
        Dim index As Integer
        Dim IONumber As Integer = 0
        dgvTemperature.Rows.Add(3)
        dgvTemperature.RowHeadersWidth = 60
        For counta = 0 To 2
            dgvTemperature.Rows(counta).HeaderCell.Value = "If"
            ' Column 0 reads "None" in each row, and SaveIOData takes that as "no rule". It also
            ' gives SaveIOData's ToString call a value in rows the user never touches.
            dgvTemperature.Rows(counta).Cells(0).Value = "None"
            dgvTemperature.Rows(counta).Cells(5).ReadOnly = True
            ' Output, State and Output Type stay locked until a temperature is entered. They are
            ' locked here, cell by cell, and not in the designer: Mono keeps a cell of a read-only
            ' column read-only whatever the cell is set to.
            dgvTemperature.Rows(counta).Cells(2).ReadOnly = True
            dgvTemperature.Rows(counta).Cells(3).ReadOnly = True
            dgvTemperature.Rows(counta).Cells(4).ReadOnly = True
        Next

        IONumber = 0
        ' Outputs are numbered by how many enabled outputs have been found so far, not by
        ' configuration index. If only indices 1 and 4 are enabled outputs, the lists read "Output
        ' 1" and "Output 2".
        For index = 0 To 5
            If Meter.MyController.UserIO.Configuration(index).Enabled And Meter.MyController.UserIO.Configuration(index).IsOutput Then
                ' "None" is added to the output lists once, before the first enabled output.
                If IONumber = 0 Then
                    DirectCast(dgvTemperature.Rows(0).Cells(2), DataGridViewComboBoxCell).Items.Add("None")
                    DirectCast(dgvTemperature.Rows(1).Cells(2), DataGridViewComboBoxCell).Items.Add("None")
                    DirectCast(dgvTemperature.Rows(2).Cells(2), DataGridViewComboBoxCell).Items.Add("None")
                End If
                IONumber += 1
                DirectCast(dgvTemperature.Rows(0).Cells(2), DataGridViewComboBoxCell).Items.Add("Output " & IONumber.ToString)
                DirectCast(dgvTemperature.Rows(1).Cells(2), DataGridViewComboBoxCell).Items.Add("Output " & IONumber.ToString)
                DirectCast(dgvTemperature.Rows(2).Cells(2), DataGridViewComboBoxCell).Items.Add("Output " & IONumber.ToString)
                ' The grids are enabled, and the no-I/O labels hidden, only when at least one
                ' matching input or output is enabled.
                dgvTemperature.Enabled = True
                lblNoIO.Visible = False
                lblNoIO2.Visible = False
            End If
        Next
        DGVSupport.SizeTable(dgvTemperature, 0, 0, False, False, False)
        dgvLogic.Rows.Add(3)
        dgvLogic.RowHeadersWidth = 80
        For counta = 0 To 2
            dgvLogic.Rows(counta).HeaderCell.Value = "If Input"
            dgvLogic.Rows(counta).Cells(0).Value = "None"
        Next


        ' IONumber starts at 1 here and goes up after each add. The input labels therefore count
        ' enabled inputs from 1, the same way the temperature loop counts outputs.
        IONumber = 1
        For index = 0 To 5
            If Meter.MyController.UserIO.Configuration(index).Enabled And (Not Meter.MyController.UserIO.Configuration(index).IsOutput) Then
                DirectCast(dgvLogic.Rows(0).Cells(0), DataGridViewComboBoxCell).Items.Add("Input " & IONumber.ToString)
                DirectCast(dgvLogic.Rows(1).Cells(0), DataGridViewComboBoxCell).Items.Add("Input " & IONumber.ToString)
                DirectCast(dgvLogic.Rows(2).Cells(0), DataGridViewComboBoxCell).Items.Add("Input " & IONumber.ToString)
                IONumber += 1
                dgvLogic.Enabled = True
                lblNoIO.Visible = False
                lblNoIO2.Visible = False
            End If
        Next

        ' "Turn Outlet N" uses the same count as "Output N" in the temperature grid. Because of
        ' that, the same N is stored as the same zero-based Output in both kinds of rule.
        IONumber = 1
        For index = 0 To 5
            If Meter.MyController.UserIO.Configuration(index).Enabled And Meter.MyController.UserIO.Configuration(index).IsOutput Then
                DirectCast(dgvLogic.Rows(0).Cells(2), DataGridViewComboBoxCell).Items.Add("Turn Outlet " & IONumber.ToString)
                DirectCast(dgvLogic.Rows(1).Cells(2), DataGridViewComboBoxCell).Items.Add("Turn Outlet " & IONumber.ToString)
                DirectCast(dgvLogic.Rows(2).Cells(2), DataGridViewComboBoxCell).Items.Add("Turn Outlet " & IONumber.ToString)
                IONumber += 1
                dgvLogic.Enabled = True
                lblNoIO.Visible = False
                lblNoIO2.Visible = False
            End If
        Next
        DGVSupport.SizeTable(dgvLogic, 0, 0, False, False, False)

        ' Only ProtectedUserIO events are read back into the grids. SaveIOData writes the same
        ' values into UserIO and ProtectedUserIO, so the two agree once the form has saved.
        For counta = 0 To 2
            If Meter.Ramp.ProtectedUserIO_TemperatureEvents(counta).IsLoaded Then
                dgvTemperature.Rows(counta).Cells(0).Value = Meter.Ramp.ProtectedUserIO_TemperatureEvents(counta).Condition.ToString
                dgvTemperature.Rows(counta).Cells(1).Value = Meter.Ramp.ProtectedUserIO_TemperatureEvents(counta).Temperature.ToString
                ' Output is stored zero-based and shown one-based. A stored 2 displays as "Output
                ' 3", and SaveIOData takes 1 off the label's number again.
                dgvTemperature.Rows(counta).Cells(2).Value = "Output " & (Meter.Ramp.ProtectedUserIO_TemperatureEvents(counta).Output + 1).ToString
                If Meter.Ramp.ProtectedUserIO_TemperatureEvents(counta).OutputState = DeviceDefinitions.IOOutputStates.IO_On Then
                    dgvTemperature.Rows(counta).Cells(3).Value = "Turn On"
                Else
                    dgvTemperature.Rows(counta).Cells(3).Value = "Turn Off"
                End If
                If Meter.Ramp.ProtectedUserIO_TemperatureEvents(counta).Action = DeviceDefinitions.StatesEnum.Latching Then
                    dgvTemperature.Rows(counta).Cells(4).Value = "Latching"
                Else
                    dgvTemperature.Rows(counta).Cells(4).Value = "Non-Latching"
                End If
                ' Output, State and Output Type are locked above. A loaded rule unlocks them
                ' here, and a new row unlocks them when its temperature is entered.
                dgvTemperature.Rows(counta).Cells(2).ReadOnly = False
                dgvTemperature.Rows(counta).Cells(3).ReadOnly = False
                dgvTemperature.Rows(counta).Cells(4).ReadOnly = False
                ' Suppress Until SP shows its saved state, and a "Below" rule unlocks it, as the
                ' column 0 handler does.
                dgvTemperature.Rows(counta).Cells(5).Value = Meter.Ramp.ProtectedUserIO_TemperatureEvents(counta).Suppressed
                dgvTemperature.Rows(counta).Cells(5).ReadOnly = Not Meter.Ramp.ProtectedUserIO_TemperatureEvents(counta).Condition = DeviceDefinitions.TemperatureStates.Below
            End If
        Next

        ' Each loaded input rule fills the cells that belong to its kind. A setpoint rule fills
        ' the setpoint in column 4 and leaves the state in column 3 empty. An outlet rule fills
        ' the state in column 3 and leaves column 4 empty.
        For counta = 0 To 2
            If Meter.Ramp.ProtectedUserIO_InputEvents(counta).IsLoaded Then
                dgvLogic.Rows(counta).Cells(0).Value = "Input " & (Meter.Ramp.ProtectedUserIO_InputEvents(counta).Input + 1).ToString
                If Meter.Ramp.ProtectedUserIO_InputEvents(counta).InputState = DeviceDefinitions.IOInputStates.High Then
                    dgvLogic.Rows(counta).Cells(1).Value = "Goes High"
                Else
                    dgvLogic.Rows(counta).Cells(1).Value = "Goes Low"
                End If
                If Meter.Ramp.ProtectedUserIO_InputEvents(counta).Output < 0 Then  'If code is < 0, change the SP
                    dgvLogic.Rows(counta).Cells(2).Value = "Change SP"
                    dgvLogic.Rows(counta).Cells(4).Value = Meter.Ramp.ProtectedUserIO_InputEvents(counta).Setpoint.ToString
                    If Meter.Ramp.ProtectedUserIO_InputEvents(counta).Action = DeviceDefinitions.StatesEnum.Latching Then
                        dgvLogic.Rows(counta).Cells(5).Value = "Latching"
                    Else
                        dgvLogic.Rows(counta).Cells(5).Value = "Non-Latching"
                    End If
                Else
                    ' The stored Output is zero-based, as in the temperature rows, so Output 0
                    ' shows as "Turn Outlet 1".
                    dgvLogic.Rows(counta).Cells(2).Value = "Turn Outlet " & (Meter.Ramp.ProtectedUserIO_InputEvents(counta).Output + 1).ToString
                    If Meter.Ramp.ProtectedUserIO_InputEvents(counta).OutputState = DeviceDefinitions.IOOutputStates.IO_On Then
                        dgvLogic.Rows(counta).Cells(3).Value = "On"
                    Else
                        dgvLogic.Rows(counta).Cells(3).Value = "Off"
                    End If
                    If Meter.Ramp.ProtectedUserIO_InputEvents(counta).Action = DeviceDefinitions.StatesEnum.Latching Then
                        dgvLogic.Rows(counta).Cells(5).Value = "Latching"
                    Else
                        dgvLogic.Rows(counta).Cells(5).Value = "Non-Latching"
                    End If
                End If
            Else
                ' Rows without a loaded rule show "None", which SaveIOData reads as no rule and
                ' the column 0 handler treats as a cleared row.
                dgvLogic.Rows(counta).Cells(0).Value = "None"
            End If
        Next
        ' Under Mono each grid's first cell went into edit at Rows.Add, before its value was set.
        ' RefreshEdit shows the value there, so leaving that cell does not commit a blank.
        dgvTemperature.RefreshEdit()
        dgvLogic.RefreshEdit()
        ' Mono later commits the edit that RefreshEdit refreshed as a change, and dgvLogic's
        ' handler would take the loaded input as a new choice and reset its rule to defaults, so
        ' that edit ends here, before the handler is attached.
        dgvLogic.EndEdit()
        ' The handlers are attached only now, so the values assigned above do not trigger their
        ' default-setting code.
        AddHandler dgvTemperature.CellValueChanged, AddressOf dgvTemperature_CellValueChanged
        AddHandler dgvLogic.CellValueChanged, AddressOf dgvLogic_CellValueChanged
    End Sub

    ''' <summary>
    ''' EndEdit commits any cell still being edited, so SaveIOData reads the user's last entry and
    ''' not the value the cell held before.
    ''' </summary>
    Private Sub frmGARLENOR_IO_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        dgvLogic.EndEdit()
        dgvTemperature.EndEdit()
        SaveIOData()
    End Sub

    ''' <summary>
    ''' Each of the three rows of each grid is written to the same index of the UserIO and
    ''' ProtectedUserIO arrays. A complete row sets IsLoaded to True. Any other row sets IsLoaded to
    ''' False and sets its Output or Input to -1.
    ''' </summary>
    Public Sub SaveIOData()
        Dim counta As Integer = 0
        Dim Input_Output As String
        Dim Temp1 As String
        For counta = 0 To 2
            ' The responded-to flags are cleared for every row, saved or not, so the updated rules
            ' can be acted on again.
            Meter.Ramp.UserIO_TemperatureEvents(counta).EventHasBeenRespondedTo = False
            Meter.Ramp.ProtectedUserIO_TemperatureEvents(counta).EventHasBeenRespondedTo = False
            ' A temperature rule is stored only when a condition is chosen, the temperature parses
            ' as a double, and an output other than "None" is chosen. Choosing "None" for the
            ' state also sets the output to "None" (see the handler), so that row is dropped here
            ' too.
            If Not dgvTemperature.Rows(counta).Cells(0).Value.ToString = "None" AndAlso GeneralCode.IsDouble(dgvTemperature.Rows(counta).Cells(1).Value, Double.MinValue, Double.MaxValue) AndAlso Not dgvTemperature.Rows(counta).Cells(2).Value.ToString = "None" Then
                ' Any condition other than "None" and "Above" is stored as Below.
                If dgvTemperature.Rows(counta).Cells(0).Value.ToString = "Above" Then
                    Meter.Ramp.UserIO_TemperatureEvents(counta).Condition = DeviceDefinitions.TemperatureStates.Above
                    Meter.Ramp.ProtectedUserIO_TemperatureEvents(counta).Condition = DeviceDefinitions.TemperatureStates.Above
                Else
                    Meter.Ramp.UserIO_TemperatureEvents(counta).Condition = DeviceDefinitions.TemperatureStates.Below
                    Meter.Ramp.ProtectedUserIO_TemperatureEvents(counta).Condition = DeviceDefinitions.TemperatureStates.Below
                    If DirectCast(dgvTemperature.Rows(counta).Cells(5), DataGridViewCheckBoxCell).Value Then
                        Meter.Ramp.UserIO_TemperatureEvents(counta).Suppressed = True
                    Else
                        Meter.Ramp.UserIO_TemperatureEvents(counta).Suppressed = False
                    End If
                End If
                Meter.Ramp.UserIO_TemperatureEvents(counta).Temperature = CType(dgvTemperature.Rows(counta).Cells(1).Value, Double)
                Meter.Ramp.ProtectedUserIO_TemperatureEvents(counta).Temperature = CType(dgvTemperature.Rows(counta).Cells(1).Value, Double)
                Temp1 = dgvTemperature.Rows(counta).Cells(2).Value.ToString()
                Input_Output = GeneralCode.ExtractNumberFromString(Temp1)
                ' The output label's number, less one, is the zero-based output that Load adds one
                ' back to. "Output 3" is stored as 2.
                Meter.Ramp.UserIO_TemperatureEvents(counta).Output = CType(Input_Output, Integer) - 1
                Meter.Ramp.ProtectedUserIO_TemperatureEvents(counta).Output = CType(Input_Output, Integer) - 1
                If dgvTemperature.Rows(counta).Cells(3).Value.ToString = "Turn On" Then
                    Meter.Ramp.UserIO_TemperatureEvents(counta).OutputState = DeviceDefinitions.IOOutputStates.IO_On
                Else
                    Meter.Ramp.UserIO_TemperatureEvents(counta).OutputState = DeviceDefinitions.IOOutputStates.IO_Off
                End If
                ' The Protected copy takes the value just set on the UserIO event, so the two
                ' arrays cannot differ for this field.
                Meter.Ramp.ProtectedUserIO_TemperatureEvents(counta).OutputState = Meter.Ramp.UserIO_TemperatureEvents(counta).OutputState
                If dgvTemperature.Rows(counta).Cells(4).Value.ToString = "Latching" Then
                    Meter.Ramp.UserIO_TemperatureEvents(counta).Action = DeviceDefinitions.StatesEnum.Latching
                Else
                    Meter.Ramp.UserIO_TemperatureEvents(counta).Action = DeviceDefinitions.StatesEnum.Non_Latching
                End If
                Meter.Ramp.ProtectedUserIO_TemperatureEvents(counta).Action = Meter.Ramp.UserIO_TemperatureEvents(counta).Action
                'Get suppression flag for use to override Temp SP's
                If dgvTemperature.Rows(counta).Cells(5).Value Then
                    Meter.Ramp.UserIO_TemperatureEvents(counta).Suppressed = True
                Else
                    Meter.Ramp.UserIO_TemperatureEvents(counta).Suppressed = False
                End If
                ' The flag set here holds for Above rules as well as Below rules, and it replaces
                ' the value that the Below branch set earlier.
                Meter.Ramp.ProtectedUserIO_TemperatureEvents(counta).Suppressed = Meter.Ramp.UserIO_TemperatureEvents(counta).Suppressed

                Meter.Ramp.UserIO_TemperatureEvents(counta).IsLoaded = True
                Meter.Ramp.ProtectedUserIO_TemperatureEvents(counta).IsLoaded = True
            Else
                ' A row that is not stored gets Output -1 and IsLoaded False in both arrays. Its
                ' other fields keep their old values.
                Meter.Ramp.UserIO_TemperatureEvents(counta).Output = -1
                Meter.Ramp.ProtectedUserIO_TemperatureEvents(counta).Output = -1
                Meter.Ramp.UserIO_TemperatureEvents(counta).IsLoaded = False
                Meter.Ramp.ProtectedUserIO_TemperatureEvents(counta).IsLoaded = False
            End If
        Next
        ' Input rules follow the same pattern as the temperature rules: complete rows go into both
        ' arrays, and every other row is marked as not loaded.
        For counta = 0 To 2
            Meter.Ramp.UserIO_InputEvents(counta).EventHasBeenRespondedTo = False
            Meter.Ramp.ProtectedUserIO_InputEvents(counta).EventHasBeenRespondedTo = False
            ' Load fills column 0 of every row with "None", so the ToString call here has a value
            ' to read. A "Change SP" row is stored only with a numeric setpoint, as a temperature
            ' row only with a numeric temperature.
            If Not dgvLogic.Rows(counta).Cells(0).Value.ToString = "None" AndAlso (Not dgvLogic.Rows(counta).Cells(2).Value.ToString.Contains("SP") OrElse GeneralCode.IsDouble(dgvLogic.Rows(counta).Cells(4).Value, Double.MinValue, Double.MaxValue)) Then
                Temp1 = dgvLogic.Rows(counta).Cells(0).Value.ToString()
                Input_Output = GeneralCode.ExtractNumberFromString(Temp1)
                ' "Input 2" is stored as 1. Load shows Input + 1, so the row appears again as
                ' "Input 2".
                Meter.Ramp.UserIO_InputEvents(counta).Input = CType(Input_Output, Integer) - 1
                Meter.Ramp.ProtectedUserIO_InputEvents(counta).Input = CType(Input_Output, Integer) - 1
                ' The state list holds "Goes High" and "Goes Low", so any text containing "High"
                ' counts as High and every other value counts as Low.
                If dgvLogic.Rows(counta).Cells(1).Value.ToString.Contains("High") Then
                    Meter.Ramp.UserIO_InputEvents(counta).InputState = DeviceDefinitions.IOInputStates.High
                    Meter.Ramp.ProtectedUserIO_InputEvents(counta).InputState = DeviceDefinitions.IOInputStates.High
                Else
                    Meter.Ramp.UserIO_InputEvents(counta).InputState = DeviceDefinitions.IOInputStates.Low
                    Meter.Ramp.ProtectedUserIO_InputEvents(counta).InputState = DeviceDefinitions.IOInputStates.Low
                End If

                If dgvLogic.Rows(counta).Cells(2).Value.ToString.Contains("SP") Then
                    ' Output -1 marks a setpoint change. Load tests for Output < 0 to show such a
                    ' row as "Change SP".
                    Meter.Ramp.UserIO_InputEvents(counta).Output = -1
                    Meter.Ramp.ProtectedUserIO_InputEvents(counta).Output = -1
                    ' The setpoint was checked as numeric in the row condition, so this conversion
                    ' runs only on text that IsDouble accepted.
                    Meter.Ramp.UserIO_InputEvents(counta).Setpoint = CType(dgvLogic.Rows(counta).Cells(4).Value.ToString, Double)
                    Meter.Ramp.ProtectedUserIO_InputEvents(counta).Setpoint = Meter.Ramp.UserIO_InputEvents(counta).Setpoint
                Else
                    Temp1 = dgvLogic.Rows(counta).Cells(2).Value.ToString()
                    Input_Output = GeneralCode.ExtractNumberFromString(Temp1)
                    Meter.Ramp.UserIO_InputEvents(counta).Output = CType(Input_Output, Integer) - 1
                    Meter.Ramp.ProtectedUserIO_InputEvents(counta).Output = CType(Input_Output, Integer) - 1
                    If dgvLogic.Rows(counta).Cells(3).Value.ToString = "On" Then
                        Meter.Ramp.UserIO_InputEvents(counta).OutputState = DeviceDefinitions.IOOutputStates.IO_On
                        Meter.Ramp.ProtectedUserIO_InputEvents(counta).OutputState = DeviceDefinitions.IOOutputStates.IO_On
                    Else
                        Meter.Ramp.UserIO_InputEvents(counta).OutputState = DeviceDefinitions.IOOutputStates.IO_Off
                        Meter.Ramp.ProtectedUserIO_InputEvents(counta).OutputState = DeviceDefinitions.IOOutputStates.IO_Off
                    End If
                End If

                If dgvLogic.Rows(counta).Cells(5).Value.ToString = "Latching" Then
                    Meter.Ramp.UserIO_InputEvents(counta).Action = DeviceDefinitions.StatesEnum.Latching
                    Meter.Ramp.ProtectedUserIO_InputEvents(counta).Action = DeviceDefinitions.StatesEnum.Latching
                Else
                    Meter.Ramp.UserIO_InputEvents(counta).Action = DeviceDefinitions.StatesEnum.Non_Latching
                    Meter.Ramp.ProtectedUserIO_InputEvents(counta).Action = DeviceDefinitions.StatesEnum.Non_Latching
                End If

                Meter.Ramp.UserIO_InputEvents(counta).IsLoaded = True
                Meter.Ramp.ProtectedUserIO_InputEvents(counta).IsLoaded = True
            Else
                ' A row that is not stored gets Input -1 and IsLoaded False. Its Output and
                ' Setpoint keep their old values.
                Meter.Ramp.UserIO_InputEvents(counta).Input = -1
                Meter.Ramp.ProtectedUserIO_InputEvents(counta).Input = -1
                Meter.Ramp.UserIO_InputEvents(counta).IsLoaded = False
                Meter.Ramp.ProtectedUserIO_InputEvents(counta).IsLoaded = False
            End If
        Next
    End Sub
    'When a cell value is changed on the temperature data grid, this code will occur
    Private Sub dgvTemperature_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' Detached while it runs, as dgvLogic's handler is: under Mono, EndEdit commits the cell
        ' again and raises CellValueChanged again, without end.
        RemoveHandler dgvTemperature.CellValueChanged, AddressOf dgvTemperature_CellValueChanged
        ' The handler is detached first, so the cell values set below do not run this handler
        ' again while it is working.
        dgvTemperature.EndEdit()
        ' The Suppress Until SP checkbox is editable only for a Below condition. Changing the
        ' condition to Above locks it but leaves its value unchanged.
        If e.ColumnIndex = 0 Then 'Column index 0is the first column
            If dgvTemperature.Rows(e.RowIndex).Cells(0).Value.ToString = "Below" Then
                dgvTemperature.Rows(e.RowIndex).Cells(5).ReadOnly = False
            Else
                dgvTemperature.Rows(e.RowIndex).Cells(5).ReadOnly = True
            End If

        ElseIf e.ColumnIndex = 1 Then
            ' Any numeric temperature, including an edit to a loaded rule, resets Output, State
            ' and Output Type to "Output 1", "Turn On" and "Latching" and unlocks them. A value
            ' that is not numeric leaves them as they are.
            If GeneralCode.IsDouble(dgvTemperature.Rows(e.RowIndex).Cells(1).Value, Double.MinValue, Double.MaxValue) Then
                dgvTemperature.Rows(e.RowIndex).Cells(2).Value = "Output 1"
                dgvTemperature.Rows(e.RowIndex).Cells(3).Value = "Turn On"
                dgvTemperature.Rows(e.RowIndex).Cells(4).Value = "Latching"
                dgvTemperature.Rows(e.RowIndex).Cells(2).ReadOnly = False
                dgvTemperature.Rows(e.RowIndex).Cells(3).ReadOnly = False
                dgvTemperature.Rows(e.RowIndex).Cells(4).ReadOnly = False
            End If
        ElseIf e.ColumnIndex = 2 Then
            ' Clearing the output clears the state and type as well. The row then fails
            ' SaveIOData's test, because column 2 reads "None".
            If dgvTemperature.Rows(e.RowIndex).Cells(2).Value.ToString = "None" Then
                dgvTemperature.Rows(e.RowIndex).Cells(3).Value = "None"
                dgvTemperature.Rows(e.RowIndex).Cells(4).Value = "None"
            End If
        ElseIf e.ColumnIndex = 3 Then
            ' Clearing the state also clears the output, and that drops the rule when the form
            ' saves.
            If dgvTemperature.Rows(e.RowIndex).Cells(3).Value.ToString = "None" Then
                dgvTemperature.Rows(e.RowIndex).Cells(2).Value = "None"
                dgvTemperature.Rows(e.RowIndex).Cells(4).Value = "None"
            End If
        End If
        ' The handler is attached again only after all the cell changes above, so the next edit
        ' the user makes is handled once.
        AddHandler dgvTemperature.CellValueChanged, AddressOf dgvTemperature_CellValueChanged
    End Sub
    ''' <summary>
    ''' While this handler is detached, values it sets in column 2 do not run the column 2 branch.
    ''' The column 0 branch therefore sets the cell locks it needs itself.
    ''' </summary>
    Private Sub dgvLogic_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        RemoveHandler dgvLogic.CellValueChanged, AddressOf dgvLogic_CellValueChanged
        If e.ColumnIndex = 0 Then 'Column index 0is the first column
            ' Choosing "None" blanks every other cell. SaveIOData then skips the row because
            ' column 0 reads "None".
            If dgvLogic.Rows(e.RowIndex).Cells(0).Value.ToString = "None" Then
                dgvLogic.Rows(e.RowIndex).Cells(1).Value = ""
                dgvLogic.Rows(e.RowIndex).Cells(2).Value = ""
                dgvLogic.Rows(e.RowIndex).Cells(3).Value = ""
                dgvLogic.Rows(e.RowIndex).Cells(4).Value = ""
                dgvLogic.Rows(e.RowIndex).Cells(5).Value = ""
            Else
                ' A newly chosen input defaults to a latching "Change SP" rule with setpoint 50.0.
                ' That is complete enough for SaveIOData to store without further edits.
                dgvLogic.Rows(e.RowIndex).Cells(1).Value = "Goes Low"
                dgvLogic.Rows(e.RowIndex).Cells(2).Value = "Change SP"
                dgvLogic.Rows(e.RowIndex).Cells(3).Value = ""
                dgvLogic.Rows(e.RowIndex).Cells(3).ReadOnly = True
                dgvLogic.Rows(e.RowIndex).Cells(4).Value = "50.0"
                dgvLogic.Rows(e.RowIndex).Cells(5).Value = "Latching"

            End If
        ElseIf e.ColumnIndex = 2 Then
            ' For "Change SP" the state is blanked and locked and the setpoint is unlocked. For an
            ' outlet the state defaults to "On" and the setpoint is locked and blanked, so each
            ' row holds only the fields its kind of rule uses.
            If dgvLogic.Rows(e.RowIndex).Cells(2).Value.ToString = "Change SP" Then
                dgvLogic.Rows(e.RowIndex).Cells(3).Value = ""
                dgvLogic.Rows(e.RowIndex).Cells(3).ReadOnly = True
                dgvLogic.Rows(e.RowIndex).Cells(4).ReadOnly = False
            Else
                dgvLogic.Rows(e.RowIndex).Cells(3).Value = "On"
                dgvLogic.Rows(e.RowIndex).Cells(3).ReadOnly = False
                dgvLogic.Rows(e.RowIndex).Cells(4).ReadOnly = True
                dgvLogic.Rows(e.RowIndex).Cells(4).Value = ""

            End If
        End If
        AddHandler dgvLogic.CellValueChanged, AddressOf dgvLogic_CellValueChanged
    End Sub

    ''' <summary>
    ''' Closing the form raises FormClosing, which commits the edits and saves. The button needs no
    ''' save of its own, and the form saves however it is closed.
    ''' </summary>
    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        Me.Close()
    End Sub
End Class
End Namespace
