Namespace TordaNo
''' <summary>
''' Setup form for a logging run. It writes the chosen meters and options into frmMain.LogInfo when
''' it closes, and only after Begin was clicked.
''' </summary>
Public Class frmLogging

    ''' <summary>
    ''' Holds 16 entries. Index j is the same as the grid row index, so MetersListed(j) is the meter
    ''' shown in row j.
    ''' </summary>
    Private MetersListed(15) As DeviceDefinitions.DigitalMeter
    Private ProModeIsActive As Boolean
    Private LoggingIsRequested As Boolean

    'all digital controllers are added to the dgv
    'All empty meters on a controller are grayed out and disabled in the DGV, and will not be logged
    Private Sub frmLogging_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'setup table
        Dim i, j, k As Integer

        j = 0
        ProModeIsActive = False
        LoggingIsRequested = False
        ' Scans at most 8 controller slots and stops at the first empty one, so controllers after
        ' a gap are never listed.
        For k = 0 To (8 - 1)
            If frmMain.ControllerArray(k) IsNot Nothing Then
                ' If any listed controller is in ProMode, the power column can be unlocked for
                ' every row.
                If frmMain.ControllerArray(k).IsProMode = True Then
                    Me.lblProMode.Visible = False
                    txbProQuestion.Visible = False
                    ProModeIsActive = True
                End If

                ' Adds NumberOfMeters blank rows at once. The loop below fills them in order
                ' through j, which must keep counting across controllers.
                Me.dgvLogging.Rows.Add(frmMain.ControllerArray(k).NumberOfMeters)
                For i = 0 To frmMain.ControllerArray(k).NumberOfMeters - 1
                    Me.dgvLogging.Rows(j).Cells(0).Value = frmMain.ControllerArray(k).ModelName & ", " & frmMain.ControllerArray(k).Name

                    'add list of meters to meter listbox.  Grey out the meters not set to a length
                    MetersListed(j) = frmMain.ControllerArray(k).MeterArray(i)  'controllers can have meter are not connected. These are getting added to the meter listbox anyway.
                    'If the controller/meter is assigned, then gray and don't allow.  
                    If MetersListed(j).IsPowered = True Then            'this determines if there really is a meter connected to the array, which is needed for logging flow rates
                        Me.dgvLogging.Rows(j).Cells(1).Value = MetersListed(j).Name
                    Else        'no meter attached, so can't be selected
                        Me.dgvLogging.Rows(j).Cells(1).Value = MetersListed(j).Name & " -  Not Active"
                        ' Rows without a powered meter are locked. FormClosing also checks
                        ' IsPowered again, so they are never logged even if their box is set.
                        Me.dgvLogging.Rows(j).ReadOnly = True
                    End If
                    j = j + 1
                Next
            Else    'no more controllers in the list
                Exit For
            End If
        Next

        'squish it and disable items that could not be logged
        DGVSupport.SizeTable(Me.dgvLogging, 0, 0, False, False, False)
        For i = 0 To Me.dgvLogging.Rows.Count - 1
            ' Setpoint and power start locked. Checking Log Data in CellClick unlocks them.
            Me.dgvLogging.Rows(i).Cells(3).ReadOnly = True   'log setpoint only works on flow rate meters
            Me.dgvLogging.Rows(i).Cells(4).ReadOnly = True
            Me.dgvLogging.Rows(i).Cells(2).ReadOnly = True  'toggled by dgvLogging_CellClick only, or Mono's cell edit puts back the old value
        Next

        'all the tooltips for the buttons on the form
        ToolTip1.AutoPopDelay = 6000
        ToolTip1.InitialDelay = 100
        ToolTip1.ReshowDelay = 500
        ' dgvLogging_CellClick has no Handles clause, so this line is its only hookup.
        AddHandler dgvLogging.CellClick, AddressOf dgvLogging_CellClick

    End Sub

    'if a meter is selected for logging, then collect all meters together to log
    Private Sub frmLogging_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim j As Integer
        Dim AlreadyListed, AnyMeterToLog As Boolean

        AnyMeterToLog = False
        ' Yes closes without logging. No cancels the close and keeps the form open.
        If LoggingIsRequested = False Then          'start button was not clicked
            If MessageBox.Show("Do you want to exit without starting data logging?", "Logging Closing", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Exit Sub
            Else
                e.Cancel = True
            End If
        Else            'there was a request to start logging, so do all the work.  This is done to the LogInfo structure, where the values are read during logging.  
            ' If validation fails, the close is cancelled but LoggingIsRequested stays True, so a
            ' later close tries validation again instead of asking to exit.
            If TestReady() = True Then          'all data to log was provided
                If ckbSmartLog.Checked = True Then                                  'Smart logging setup
                    frmMain.LogInfo.SmartLoggingActive = True
                    frmMain.LogInfo.SmartChange = CDbl(txbSmartChange.Text)         'how much of a change before logging
                    frmMain.LogInfo.LogInterval = CDbl(txbSmartInterval.Text)       'if no change, then this is the amount of time that goes by before a log entry is created
                Else                                                                'standard data logging
                    frmMain.LogInfo.LogInterval = CDbl(txbStandardInterval.Text)    'is amount of time that goes by before a log entry is created
                    frmMain.LogInfo.SmartLoggingActive = False
                End If
                ' The time boxes are kept mutually exclusive. If none is checked, Seconds is used.
                If ckbTimeofDay.Checked = True Then
                    frmMain.LogInfo.TimeFormat = TimeLogFormat.TimeOfDay            'date
                ElseIf ckbMinutes.Checked = True Then
                    frmMain.LogInfo.TimeFormat = TimeLogFormat.Minutes              'minutes from start
                ElseIf ckbDateAndTime.Checked = True Then
                    frmMain.LogInfo.TimeFormat = TimeLogFormat.DateAndTime          'date and time
                Else
                    frmMain.LogInfo.TimeFormat = TimeLogFormat.Seconds              'seconds from start
                End If

                't start logging process
                Dim HasProModeMeter As Boolean = False          'will be set true if the list has a proMode enabled control
                Dim HasStandardMeter As Boolean = False         'will be set true if the list has a non-proMode enable control
                Dim index As Integer
                For j = 0 To dgvLogging.RowCount - 1             'run through the datagridview by row
                    ' An unset cell gives Nothing, and CBool of Nothing is False, so untouched
                    ' rows are skipped.
                    If CBool(dgvLogging.Rows(j).Cells(2).Value) And MetersListed(j).IsPowered = True Then            'if the element is checked, log the meter.
                        AlreadyListed = False
                        ' Compares by reference. A meter already in LogInfo keeps its earlier
                        ' setpoint and power choices, but it still counts as something to log.
                        For index = 0 To frmMain.LogInfo.NextMeterElement - 1           'searches through the meter list to see if this meter is already on list.  
                            If frmMain.LogInfo.MeterData(index).Meter Is MetersListed(j) Then       'comparing the clases, not by values
                                AlreadyListed = True
                                AnyMeterToLog = True           'got to show that even if there is an error, at least 1 channel can still be logged
                                Exit For
                            End If
                        Next
                        If AlreadyListed = False Then       'Not in the list, so add it to the list.  If AlreadyListed = true, then nothing needs to be done since it is already there.
                            ' LogInfo holds at most 32 meters. Each meter over the cap shows its
                            ' own error and is skipped.
                            If frmMain.LogInfo.NextMeterElement < 32 Then
                                frmMain.LogInfo.MeterData(frmMain.LogInfo.NextMeterElement).Meter = MetersListed(j)
                                frmMain.LogInfo.MeterData(frmMain.LogInfo.NextMeterElement).LogDataPoint = True
                                ' Each meter takes one data column, plus one more for setpoint and
                                ' one for power, in that order. For example, if NextOpenColumn is
                                ' 3 and both extras are checked, data goes in column 3 and the
                                ' next meter starts at 6.
                                frmMain.LogInfo.MeterData(frmMain.LogInfo.NextMeterElement).TableColumn = frmMain.LogInfo.NextOpenColumn
                                frmMain.LogInfo.NextOpenColumn += 1

                                If CBool(dgvLogging.Rows(j).Cells(3).Value) Then            'Log the control setpoint (works on all meters)
                                    frmMain.LogInfo.MeterData(frmMain.LogInfo.NextMeterElement).LogSetpoint = True
                                    frmMain.LogInfo.NextOpenColumn += 1
                                End If
                                If CBool(dgvLogging.Rows(j).Cells(4).Value) Then            'Log the control power output only available on ProMode controllers
                                    frmMain.LogInfo.MeterData(frmMain.LogInfo.NextMeterElement).LogPower = True
                                    frmMain.LogInfo.NextOpenColumn += 1                     'but there is a column for the power, and needs to appear even though no data entered into that column
                                End If

                                'determine which are enabled and not enabled for output in a GMP format that is not modifiable
                                If frmMain.LogInfo.MeterData(frmMain.LogInfo.NextMeterElement).Meter.MyController.IsProMode Or frmMain.LogInfo.RunInProMode = True Then
                                    HasProModeMeter = True
                                Else
                                    HasStandardMeter = True
                                End If

                                frmMain.LogInfo.NextMeterElement += 1                        'added a meter, so increment the location in the array
                                AnyMeterToLog = True
                            Else
                                MessageBox.Show("Maximum number of meters has been added to the logging array", "Meter Addition Cancelled", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            End If
                        End If
                    End If
                Next

                'Determine if the data collected is GMP compliant.
                'if a mix of enabled and non-enabled, then force the logger to record it as non-enabled, and secure data collection is not used.
                If (HasProModeMeter = True) And (HasStandardMeter = True) Then
                    ' A mix of enabled and non-enabled meters always forces standard logging.
                    MessageBox.Show("GMP qualified data can not be collected when Enabled and Nonenabled controllers log data at the same time." & vbCrLf & "Non-GMP data will be collected.", "Standard Data Logging", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    frmMain.LogInfo.RunInProMode = False
                ElseIf (HasProModeMeter = True) And (HasStandardMeter = False) Then
                    ' On Yes, this form only shows the login dialog and leaves RunInProMode as it
                    ' is. On No, it clears RunInProMode.
                    If MessageBox.Show("Do you want to log GMP compliant data?  Select NO for standard data logging.", "Collect Secure Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        Dim frmPW As New frmLogin
                        frmPW.ShowDialog()
                        frmPW.Dispose()
                    Else
                        frmMain.LogInfo.RunInProMode = False
                    End If
                ElseIf (HasProModeMeter = False) And (HasStandardMeter = True) Then
                    frmMain.LogInfo.RunInProMode = False
                End If

                ' AnyMeterToLog is False only when no meter was added or found already listed.
                ' Answering Yes closes with nothing new to log.
                If AnyMeterToLog = False Then
                    If MessageBox.Show("No meters are selected for logging.  Do you want to continue exiting?", "Logging Not Complete", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        e.Cancel = True
                    End If
                End If
            Else
                MessageBox.Show("Logging data is not complete.", "Input Incomplete", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                e.Cancel = True
            End If
            Application.DoEvents()
        End If

    End Sub


    'most of this is used to turn on the checkbox for logging.  If it is a meter that cannot be changed, then no cell click action unless it is the selection of the pro-question.
    Private Sub dgvLogging_CellClick(sender As Object, e As DataGridViewCellEventArgs)

        ' A header click gives RowIndex -1, which would fail when indexing Rows.
        If e.RowIndex < 0 Then Exit Sub        'header row clicked, no row to change
        ' The Log Data value is toggled here on each click rather than left to the checkbox cell.
        If e.ColumnIndex = 2 Then         'uses column to select if data is logged.  This makes the other 2 boxes either gray or selectable autoamatically through the checkbox function
            If CBool(dgvLogging.Rows(e.RowIndex).Cells(2).Value) = False Then
                dgvLogging.Rows(e.RowIndex).Cells(2).Value = True
                dgvLogging.Rows(e.RowIndex).Cells(3).ReadOnly = False
                If ProModeIsActive = True Then
                    dgvLogging.Rows(e.RowIndex).Cells(4).ReadOnly = False
                End If
            Else
                ' Unchecking also clears and locks setpoint and power, so they cannot be logged
                ' without data.
                dgvLogging.Rows(e.RowIndex).Cells(2).Value = False
                dgvLogging.Rows(e.RowIndex).Cells(3).ReadOnly = True
                dgvLogging.Rows(e.RowIndex).Cells(4).ReadOnly = True
                dgvLogging.Rows(e.RowIndex).Cells(3).Value = False
                dgvLogging.Rows(e.RowIndex).Cells(4).Value = False
            End If
        ElseIf e.ColumnIndex = 4 Then
            ' The message only informs the user. The cell stays locked because ProModeIsActive is
            ' False.
            If ProModeIsActive = False Then
                MessageBox.Show("Logging of controller power output is only available in a ProMode enabled controller.   Contact J-GARLENOR for information on how to upgrade GARLENOR-Net to ProMode.", "ProMode Not Found", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        End If

    End Sub

    'if standard logging is selected, cannot do smart logging
    Private Sub ckbStandardLog_CheckedChanged(sender As Object, e As EventArgs) Handles ckbStandardLog.CheckedChanged
        ' Only checking a box acts. Setting ckbSmartLog to False raises its handler, which does
        ' nothing when unchecked, so the two handlers do not loop.
        If ckbStandardLog.Checked = True Then
            txbStandardInterval.Enabled = True
            ckbSmartLog.Checked = False
            txbSmartChange.Enabled = False
            txbSmartInterval.Enabled = False
            ckbSmartLog.Checked = False
        End If
    End Sub

    'cannot do smart with standard logging
    Private Sub ckbSmartLog_CheckedChanged(sender As Object, e As EventArgs) Handles ckbSmartLog.CheckedChanged
        ' Same pattern as ckbStandardLog: checking this box clears the other box, and the cleared
        ' box's handler does nothing.
        If ckbSmartLog.Checked = True Then
            txbStandardInterval.Enabled = False
            ckbStandardLog.Checked = False
            txbSmartChange.Enabled = True
            txbSmartInterval.Enabled = True
            ckbSmartLog.Checked = True
        End If

    End Sub

    'all numeric values in the boxes must be entered before running
    Private Function TestReady() As Boolean
        ' Checks only the boxes of the mode that FormClosing takes: smart logging when its box is
        ' checked, else standard. The minimums of 1 second and 0.1 degree match the form labels.
        Dim IsReady As Boolean = True

        If ckbSmartLog.Checked = False Then             'standard, cannot do smart log
            If GeneralCode.IsDouble(txbStandardInterval.Text, 1, Double.MaxValue) = False Then
                ' Clearing a failed box shows the user which entry to redo.
                Me.txbStandardInterval.Text = ""
                IsReady = False
            End If
        Else                                            'can use smart log
            If GeneralCode.IsDouble(txbSmartInterval.Text, 1, Double.MaxValue) = False Then
                Me.txbSmartInterval.Text = ""
                IsReady = False
            End If
            If GeneralCode.IsDouble(txbSmartChange.Text, 0.1, Double.MaxValue) = False Then
                Me.txbSmartChange.Text = ""
                IsReady = False
            End If
        End If
        Return IsReady

    End Function
    'button causes the form to close, which starts logging
    Private Sub btnBegin_Click(sender As Object, e As EventArgs) Handles btnBegin.Click
        ' Must be set before Close so that FormClosing takes the start path.
        LoggingIsRequested = True
        Me.Close()
    End Sub

    Private Sub ckbSeconds_CheckedChanged(sender As Object, e As EventArgs) Handles ckbSeconds.CheckedChanged
        ' Clearing the other boxes raises their handlers, which do nothing when unchecked.
        If ckbSeconds.Checked = True Then           'everthing off
            ckbMinutes.Checked = False
            ckbTimeofDay.Checked = False            'leave everything off which is second
            ckbDateAndTime.Checked = False
        End If
    End Sub

    Private Sub ckbMinutes_CheckedChanged(sender As Object, e As EventArgs) Handles ckbMinutes.CheckedChanged
        If ckbMinutes.Checked = True Then           'everthing off
            ckbSeconds.Checked = False
            ckbTimeofDay.Checked = False
            ckbDateAndTime.Checked = False
        End If
    End Sub

    Private Sub ckbTimeofDay_CheckedChanged(sender As Object, e As EventArgs) Handles ckbTimeofDay.CheckedChanged
        If ckbTimeofDay.Checked = True Then           'everthing off
            ckbMinutes.Checked = False
            ckbSeconds.Checked = False
            ckbDateAndTime.Checked = False
        End If
    End Sub

    Private Sub ckbDateAndTime_CheckedChanged(sender As Object, e As EventArgs) Handles ckbDateAndTime.CheckedChanged
        If ckbDateAndTime.Checked = True Then           'everthing off
            ckbMinutes.Checked = False
            ckbSeconds.Checked = False
            ckbTimeofDay.Checked = False
        End If
    End Sub

    ' there is a message box displayed that provides a "what is this" answer for the logging of controller power output.
    Private Sub txbProQuestion_MouseUp(sender As Object, e As MouseEventArgs) Handles txbProQuestion.MouseUp

        MessageBox.Show("GARLENOR-Net can log in either standard data collection mode or ProMode.  ProMode enables two features:" & vbCrLf & "1) Data logging becomes GLP/GMP compliant, creating GLP/GMP complient data files." & vbCrLf & "2) Enables logging the power output of the controller as a function of time." & vbCrLf & "   Logging the power output provides information about the endothermic and exothermic nature of a reaction." & vbCrLf & vbCrLf & "Contact J-GARLENOR for information about upgrading to ProMode." & vbCrLf & "www.jkem.example", "What is ProMode?", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

    End Sub
End Class
End Namespace
'if logging of data, on start, then make a data grid view with the type of data to be collected.  Each power meter on each controller is either on or off for logging data.  The initial time increment to collect data
'is set to a value so commands are not sent too often.  This also selects as to when the data appears on a log.  If the temperature changes within this interval, then it will appear on the
'logging file.  Another variable is if changes 
