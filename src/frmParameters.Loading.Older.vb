' On load, the form selects the first tab, adds and hides Lb, styles the progress bar, refills
' eighteen parameter fields from a saved text file and starts Timer1. The first timer tick stops
' the timer, requests a comms lock from the meter's controller and pumps UI messages until the
' lock is granted. It then shows progress while ReadCalData runs and releases the lock afterwards.
' RecallPrivateParameters and SavePrivateParameters share myparameters.txt under frmMain.DataPath,
' with one field per line in a fixed order of three sets of six values.
Namespace TordaNo
Partial Friend Class frmparameters
    Inherits System.Windows.Forms.Form

    'Form Load and control initialisation....
    Private Sub frmParameters_Load(ByVal sender As Object, ByVal e As System.EventArgs)

        'Initialise where needed...
        Me.tabParameters.SelectedIndex = 0
        Me.Controls.Add(Lb)
        Lb.Hide()

        'Initialise Progress Bar
        ProgressBar.BackColor = Color.White
        ProgressBar.ForeColor = Color.Blue

        ' Saved values are recalled before the timer starts, so the fields are filled before any
        ' meter transfer begins.
        RecallPrivateParameters()

        'Set up timer for data transfer...
        Timer1.Start()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Stopping first makes this a one-shot tick, so the timer cannot fire again while DoEvents
        ' pumps messages below.
        Timer1.Stop()

        MeterInEdit.MyController.LockCommsRequested = True

        ' There is no timeout, so the form keeps pumping messages for as long as the controller
        ' leaves LockComms False.
        Do
            System.Windows.Forms.Application.DoEvents()
        Loop Until MeterInEdit.MyController.LockComms = True

        'Set up the display's controls with their default values...            
        Me.Text = "Meter Parameters           Serial Number: " & MeterInEdit.MyController.SerialNumber

        Me.lblTransferProgress.Text = "Transfer Data from Meter"
        Me.lblTransferProgress.Visible = True

        Me.ProgressBar.Visible = True

        ReadCalData()

        Me.lblTransferProgress.Visible = False
        Me.ProgressBar.Visible = False
        Me.btnLoadParameters.Visible = True

        ' Clearing LockComms hands the comms back once ReadCalData has returned.
        MeterInEdit.MyController.LockComms = False


    End Sub

    'The following deal with storing / retrieving Private Settings Information for 
    'various user settings...
    Public Sub RecallPrivateParameters()

        Dim ParameterSettings() As String, MyStreamReader As System.IO.StreamReader = Nothing

        Try

            MyStreamReader = New System.IO.StreamReader(frmMain.DataPath & "\myparameters.txt")
            ' Carriage returns are stripped and the text is split on line feeds, so CRLF and LF
            ' files both give one element per line. A file written by SavePrivateParameters splits
            ' into exactly 18 elements, indexes 0 to 17.
            ParameterSettings = MyStreamReader.ReadToEnd.Replace(Chr(13), "").Split(Chr(10))

            ' A file with fewer than 18 lines throws at the first missing index. The empty Catch
            ' swallows it, so earlier fields keep their new values and later ones keep what they
            ' had.
            paraSet1PropBand.Text = ParameterSettings(0)
            paraSet1IntTime.Text = ParameterSettings(1)
            paraSet1DerTime.Text = ParameterSettings(2)
            paraSet1DAC.Text = ParameterSettings(3)
            paraSet1CycleTime.Text = ParameterSettings(4)
            paraSet1Text.Text = ParameterSettings(5)

            paraSet2PropBand.Text = ParameterSettings(6)
            paraSet2IntTime.Text = ParameterSettings(7)
            paraSet2DerTime.Text = ParameterSettings(8)
            paraSet2DAC.Text = ParameterSettings(9)
            paraSet2CycleTime.Text = ParameterSettings(10)
            paraSet2Text.Text = ParameterSettings(11)

            paraSet3Propband.Text = ParameterSettings(12)
            paraSet3IntTime.Text = ParameterSettings(13)
            paraSet3DerTime.Text = ParameterSettings(14)
            paraSet3DAC.Text = ParameterSettings(15)
            paraSet3CycleTime.Text = ParameterSettings(16)
            paraSet3Text.Text = ParameterSettings(17)

            MyStreamReader.Close()
            MyStreamReader.Dispose()

        Catch Ex As Exception

        Finally
            ' This Dispose runs on both the normal path and the failing path. After the Close and
            ' Dispose above it has no further effect.
            If MyStreamReader IsNot Nothing Then MyStreamReader.Dispose()
        End Try

    End Sub

    Public Sub SavePrivateParameters()

        ' This constructor overwrites any existing file rather than appending to it.
        Dim MyStreamWriter As New System.IO.StreamWriter(frmMain.DataPath & "\myparameters.txt")
        Dim ParameterString As String

        ParameterString = paraSet1PropBand.Text & vbCrLf
        ParameterString = ParameterString & paraSet1IntTime.Text & vbCrLf
        ParameterString = ParameterString & paraSet1DerTime.Text & vbCrLf
        ParameterString = ParameterString & paraSet1DAC.Text & vbCrLf
        ParameterString = ParameterString & paraSet1CycleTime.Text & vbCrLf
        ParameterString = ParameterString & paraSet1Text.Text & vbCrLf

        ParameterString = ParameterString & paraSet2PropBand.Text & vbCrLf
        ParameterString = ParameterString & paraSet2IntTime.Text & vbCrLf
        ParameterString = ParameterString & paraSet2DerTime.Text & vbCrLf
        ParameterString = ParameterString & paraSet2DAC.Text & vbCrLf
        ParameterString = ParameterString & paraSet2CycleTime.Text & vbCrLf
        ParameterString = ParameterString & paraSet2Text.Text & vbCrLf

        ParameterString = ParameterString & paraSet3Propband.Text & vbCrLf
        ParameterString = ParameterString & paraSet3IntTime.Text & vbCrLf
        ParameterString = ParameterString & paraSet3DerTime.Text & vbCrLf
        ParameterString = ParameterString & paraSet3DAC.Text & vbCrLf
        ParameterString = ParameterString & paraSet3CycleTime.Text & vbCrLf
        ' The last field gets no trailing line break, so reading the file back gives no empty
        ' nineteenth element.
        ParameterString = ParameterString & paraSet3Text.Text

        MyStreamWriter.Write(ParameterString)
        MyStreamWriter.Close()

    End Sub


End Class
End Namespace
