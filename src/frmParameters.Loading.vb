Namespace TordaNo
Partial Friend Class frmparameters
    Inherits System.Windows.Forms.Form

    Private Sub frmParameters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The form always opens on the first tab.
        tabParameters.SelectedIndex = 0
        Me.Controls.Add(Lb)
        Lb.Hide()

        ' Mono clips a link label's text, and its click, to where the text would be if it were
        ' moved by its alignment twice: as wide as their text, the right-aligned links keep their
        ' right edge and show all of it.
        For Each Link In {LinkLabel1, lblSP1Device, llbSP, llbSpan, llbZeroOffset}
            Link.SetBounds(Link.Right - Link.PreferredWidth, 0, Link.PreferredWidth, 0, BoundsSpecified.X Or BoundsSpecified.Width)
        Next
        ' Mono draws a button's caption only where the whole line fits 4 pixels inside the button's
        ' padding, more than these 20-pixel buttons leave: less padding gives it the room.
        For Each Small In {btnSaveSet1, btnSaveSet2, btnSaveSet3, btnUploadSet1, btnUploadSet2, btnUploadSet3, btnLockLevel, btnUnlockSpan, btnUnlockZero}
            Small.Padding = New Padding(0, -2, 0, -2)
        Next

        ProgressBar.BackColor = Color.White
        ProgressBar.ForeColor = Color.Blue

        ' Presets are loaded from disk before the timer starts, so the text boxes are filled
        ' before any meter traffic begins.
        RecallPrivateParameters()

        ' Reading the meter is deferred to the timer so the form can finish loading and be shown
        ' before the blocking wait in Timer1_Tick starts.
        Timer1.Start()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The timer is stopped first because the DoEvents loop below pumps messages, and a further
        ' tick would otherwise run this handler again in the middle of the read.
        Timer1.Stop()

        ' The lock is only requested here; the loop keeps the UI responsive and ends only once the
        ' controller sets LockComms to True.
        MeterInEdit.MyController.LockCommsRequested = True
        Do
            Application.DoEvents() 'wait here until the serial port is no longer busy
        Loop Until MeterInEdit.MyController.LockComms

        ' The serial number is shown only after the lock is held.
        Me.Text = "Meter Parameters           Serial Number: " & MeterInEdit.MyController.SerialNumber

        ' The progress label and bar are visible only while ReadCalData runs.
        lblTransferProgress.Text = "Transfer Data from Meter"
        lblTransferProgress.Visible = True
        ProgressBar.Visible = True

        ReadCalData()

        lblTransferProgress.Visible = False
        ProgressBar.Visible = False
        ' The load button appears only after the meter data has been read.
        btnLoadParameters.Visible = True

        ' Releasing the lock must come after the read so other serial traffic can resume.
        MeterInEdit.MyController.LockComms = False

    End Sub

    ''' <summary>
    ''' Loads the three presets as 18 lines, six per preset in the order proportional band, integral
    ''' time, derivative time, DAC, cycle time, label. Any exception, such as a missing file, is
    ''' swallowed and the boxes keep their current text.
    ''' </summary>
    Sub RecallPrivateParameters()

        Dim paraFile As System.IO.StreamReader = Nothing
        Try

            paraFile = New System.IO.StreamReader(frmMain.DataPath & "\myparameters.txt")
            ' Stripping carriage returns lets files with CRLF or LF endings both split on LF, for
            ' example "10" CR LF "20" becomes "10" LF "20" and then the two entries "10" and "20".
            Dim DataLoad = paraFile.ReadToEnd.Replace(ControlChars.Cr, "")
            Dim DataLine = DataLoad.Split(ControlChars.Lf)
            ' Fields are filled in order, so a file of only 12 lines fills presets 1 and 2, then
            ' DataLine(12) throws and preset 3 keeps its old text.
            paraSet1PropBand.Text = DataLine(0)
            paraSet1IntTime.Text = DataLine(1)
            paraSet1DerTime.Text = DataLine(2)
            paraSet1DAC.Text = DataLine(3)
            paraSet1CycleTime.Text = DataLine(4)
            paraSet1Text.Text = DataLine(5)
            paraSet2PropBand.Text = DataLine(6)
            paraSet2IntTime.Text = DataLine(7)
            paraSet2DerTime.Text = DataLine(8)
            paraSet2DAC.Text = DataLine(9)
            paraSet2CycleTime.Text = DataLine(10)
            paraSet2Text.Text = DataLine(11)
            paraSet3Propband.Text = DataLine(12)
            paraSet3IntTime.Text = DataLine(13)
            paraSet3DerTime.Text = DataLine(14)
            paraSet3DAC.Text = DataLine(15)
            paraSet3CycleTime.Text = DataLine(16)
            paraSet3Text.Text = DataLine(17)
            paraFile.Close()
            paraFile.Dispose()
        Catch ex As Exception
        Finally
            ' This disposes the reader when an exception skipped the Close above.
            If paraFile IsNot Nothing Then paraFile.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Writes the presets in the same 18-field order that RecallPrivateParameters reads, replacing
    ''' the whole file.
    ''' </summary>
    Sub SavePrivateParameters()

        Dim paraFile As New System.IO.StreamWriter(frmMain.DataPath & "\myparameters.txt")
        Dim DataLine As String
        DataLine = paraSet1PropBand.Text & ControlChars.NewLine
        DataLine &= paraSet1IntTime.Text & ControlChars.NewLine
        DataLine &= paraSet1DerTime.Text & ControlChars.NewLine
        DataLine &= paraSet1DAC.Text & ControlChars.NewLine
        DataLine &= paraSet1CycleTime.Text & ControlChars.NewLine
        DataLine &= paraSet1Text.Text & ControlChars.NewLine
        DataLine &= paraSet2PropBand.Text & ControlChars.NewLine
        DataLine &= paraSet2IntTime.Text & ControlChars.NewLine
        DataLine &= paraSet2DerTime.Text & ControlChars.NewLine
        DataLine &= paraSet2DAC.Text & ControlChars.NewLine
        DataLine &= paraSet2CycleTime.Text & ControlChars.NewLine
        DataLine &= paraSet2Text.Text & ControlChars.NewLine
        DataLine &= paraSet3Propband.Text & ControlChars.NewLine
        DataLine &= paraSet3IntTime.Text & ControlChars.NewLine
        DataLine &= paraSet3DerTime.Text & ControlChars.NewLine
        DataLine &= paraSet3DAC.Text & ControlChars.NewLine
        DataLine &= paraSet3CycleTime.Text & ControlChars.NewLine
        ' The last field has no newline after it, so splitting the file on recall gives exactly 18
        ' entries and no empty trailing one.
        DataLine &= paraSet3Text.Text
        paraFile.Write(DataLine)
        paraFile.Close()

    End Sub
End Class
End Namespace
