' Event handlers for the parameters form cover unlocking protected levels, resetting temperature
' alarms, showing a device warning, exiting and saving. Unlocking takes two steps: confirming the
' warning dialog swaps the lock label for a button, and clicking that button makes the lock-level
' field editable and enables the three level tabs. Choosing the first entry in either alarm list
' clears that alarm's flags on MeterInEdit.
Namespace TordaNo
Partial Class frmparameters
    Inherits System.Windows.Forms.Form


    Private Sub llbLockLevel_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbLockLevel.LinkClicked
        ' Only a Yes answer goes on; No, Cancel or closing the dialog leaves the levels locked,
        ' and No is the default button.
        If MessageBox.Show("Lock Level is used to prevent critical operating parameters from being changed on specific levels of the controller's memory.   Because the parameters on locked levels control the way this insturment performs, which may include safety features of this instrument, J-GARLENOR recommends that you do not unlock locked programming levels and that you do not change any of the parameters on locked levels.   Do you want to continue to unlock protected levels?", "Unlock Protected Levels", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            lblLockLevel.Visible = False
            btnLockLevel.Visible = True
        End If

    End Sub


    Private Sub btnLockLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLockLevel.Click
        ' Reached only after the confirmation above has shown this button; it then hides itself
        ' and brings the label back.
        dataLockLevel.ReadOnly = False
        btnLockLevel.Visible = False
        lblLockLevel.Visible = True

        TabLevel1.Enabled = True
        TabLevel2.Enabled = True
        TabLevel3.Enabled = True
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub


    Private Sub dataHTAlarm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dataHTAlarm.SelectedIndexChanged
        ' Index 0 counts as the alarm being off, so its armed, triggered and lock-forever flags
        ' are all cleared together; other indexes change nothing here.
        If dataHTAlarm.SelectedIndex = 0 Then
            MeterInEdit.HighTempAlarm.Armed = False
            MeterInEdit.HighTempAlarm.IsTriggered = False
            MeterInEdit.HighTempAlarm.LockForever = False
        End If
    End Sub


    Private Sub dataLTAlarm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dataLTAlarm.SelectedIndexChanged
        ' Same reset as the high-temperature alarm, plus the suppression flag, which only this
        ' alarm clears.
        If dataLTAlarm.SelectedIndex = 0 Then
            MeterInEdit.LowTempAlarm.Armed = False
            MeterInEdit.LowTempAlarm.IsTriggered = False
            MeterInEdit.LowTempAlarm.LockForever = False
            MeterInEdit.LowTempAlarm.IsSupresses = False
        End If
    End Sub

    Private Sub lblSP1Device_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblSP1Device.LinkClicked
        MessageBox.Show("The setpoint 1 device controls how electricity is delivered to the power outlet and should not be changed from J-GARLENOR's settings.", "Setpoint 1 Device", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
    End Sub
    ''' <summary>
    ''' All three level save buttons call the same routine, so saving from any tab follows one path.
    ''' </summary>
    Private Sub btnSaveSet1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSet1.Click
        SavePrivateParameters()

    End Sub

    Private Sub btnSaveSet2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSet2.Click
        SavePrivateParameters()

    End Sub

    Private Sub btnSaveSet3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSet3.Click
        SavePrivateParameters()
    End Sub


End Class
End Namespace
