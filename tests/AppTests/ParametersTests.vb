' Drives the Meter Parameters window through the meter's context menu and checks what it shows,
' sends to the meter and saves to disk. Each test calls Open, which clicks Edit Parameters and
' waits until the window has read the meter, and ends by calling Close, which uses File > Exit and
' waits until the meter is back to normal. Most tests wrap their work in Try/Finally so that a
' failed assertion does not leave the window open for the next test. All the tests share one
' meter, so values a test loads into it carry over unless that test loads them back.
Imports System.IO

''' <summary>
''' The Meter Parameters window on the one meter of board 50001, opened as the user opens it:
''' Edit Parameters on the meters' context menu. Each test closes it again with File > Exit.
''' </summary>
Public Class ParametersTests

    ''' <summary>
    ''' Lazy holds off PlugIn until a test first reads Meter, so the board is plugged in once, at
    ''' that first read. Every later test in the class reuses MeterArray(0) of that same board.
    ''' </summary>
    Private Shared ReadOnly TheMeter As New Lazy(Of DeviceDefinitions.DigitalMeter)(Function() PlugIn("00050001:210-K-SF-1-071412-`(").MeterArray(0))

    Private ReadOnly Property Meter As DeviceDefinitions.DigitalMeter
        Get
            Return TheMeter.Value
        End Get
    End Property

    ''' <summary>Opens the window on the meter and waits until it has read the meter.</summary>
    Private Function Open() As frmparameters
        Dim Form As frmparameters = Nothing
        ClickMeterMenu(Meter, Main.cmsEditParameters)
        ' Open looks for the window among the open forms on each poll. It returns only once
        ' btnLoadParameters is visible, which it takes as the sign that the read has finished, so
        ' it never returns a window that is still reading.
        Assert.True(WaitFor(Function()
                                Form = Application.OpenForms.OfType(Of frmparameters).FirstOrDefault()
                                Return Form IsNot Nothing AndAlso Form.btnLoadParameters.Visible
                            End Function), "the parameters window did not read the meter")
        Return Form
    End Function

    ''' <summary>File > Exit, then the meter reads its temperature again.</summary>
    Private Sub Close(ByVal form As frmparameters)
        OnUi(Sub() form.mnuExit.PerformClick())
        ' Three conditions must all hold: no parameters window is left open, the temperature box
        ' no longer shows Edit, and the box has its cmsMeters menu back. Only then does the next
        ' Open start from the meter's normal state.
        Assert.True(WaitFor(Function() Not Application.OpenForms.OfType(Of frmparameters).Any() AndAlso Meter.txbTemperature.Text <> "Edit" AndAlso Meter.txbTemperature.ContextMenuStrip Is Main.cmsMeters))
    End Sub

    ''' <summary>The list of choices the window shows under a box.</summary>
    Private Function Choices(ByVal form As frmparameters) As ListBox
        ' Single throws unless the window holds exactly one ListBox directly in its Controls. The
        ' tests use this one list for both the Units box and the Lock Level box.
        Return OnUi(Function() form.Controls.OfType(Of ListBox).Single())
    End Function

    <Fact>
    Public Sub EditParameters_ShowsTheMetersValues_AndUnitsOffersItsChoices()
        Dim Form = Open()
        Try
            ' While the window is open, the meter's temperature box shows Edit in place of a
            ' reading.
            Assert.Equal("Edit", OnUi(Function() Meter.txbTemperature.Text))
            ' The stand-in's values, one or more from each tab.
            Assert.Equal("1 TC_K C 10 5 20 1.5 2 Off 100 400 ZeroPointOne UpSc None 4 0.5",
                         OnUi(Function() String.Join(" ", Form.dataAddress.Text, Form.dataSensor.Text, Form.dataUnits.Text,
                                                     Form.dataPropBand.Text, Form.dataIntTime.Text, Form.dataDerTime.Text, Form.DataDAC.Text, Form.DataCycleTime.Text,
                                                     Form.dataAutoTune.Text, Form.dataSP1OutputLimit.Text, Form.dataMeterMax.Text, Form.dataResolution.Text,
                                                     Form.dataBurnOut.Text, Form.dataLockLevel.Text, Form.dataDisplayAveraging.Text, Form.dataDerivativeSensitivity.Text)))
            ' With no lock level set, all three level tabs are enabled; the lock level test shows
            ' Lev2 turning two of them off.
            Assert.True(OnUi(Function() Form.TabLevel1.Enabled AndAlso Form.TabLevel2.Enabled AndAlso Form.TabLevel3.Enabled))

            Dim List = Choices(Form)
            ' Giving dataUnits the focus on its own tab is what brings the shared list up, filled
            ' with that box's choices.
            OnUi(Sub()
                     Form.tabParameters.SelectedTab = Form.TabLevel2
                     Form.dataUnits.Select()
                 End Sub)
            Assert.True(OnUi(Function() List.Visible))
            Assert.Equal({"None", "C", "F", "Bar", "PSI", "pH", "RH", "C_Set"}, OnUi(Function() List.Items.Cast(Of String).ToArray()))
            ' Picking an item writes it into the box and hides the list again.
            OnUi(Sub() List.SelectedItem = "F")
            Assert.Equal("F", OnUi(Function() Form.dataUnits.Text))
            Assert.False(OnUi(Function() List.Visible))
        Finally
            Close(Form)
        End Try
    End Sub

    <Fact>
    Public Sub LoadParametersToMeter_WritesTheBandSetpoint2AndTheAlarm_WhichReopeningShows()
        Dim Form = Open()
        ' Index 1 in dataHTAlarm arms the high-temperature alarm once the values are loaded. The
        ' window is closed and reopened so that the values below are read back from the meter and
        ' are not just what was left in the boxes.
        OnUi(Sub()
                 Form.dataPropBand.Text = "12.5"
                 Form.dataSetPoint2.Text = "55.5"
                 Form.dataHighTemperatureAlarm.Text = "300"
                 Form.dataHTAlarm.SelectedIndex = 1
                 Form.btnLoadParameters.PerformClick()
             End Sub)
        Close(Form)

        Form = Open()
        Try
            Assert.Equal("12.5 55.5 300 1", OnUi(Function() String.Join(" ", Form.dataPropBand.Text, Form.dataSetPoint2.Text, Form.dataHighTemperatureAlarm.Text, Form.dataHTAlarm.SelectedIndex)))
            ' The alarm choice in the window reaches the meter object itself.
            Assert.True(Meter.HighTempAlarm.Armed)
        Finally
            ' The stand-in's band again, and the alarm off.
            OnUi(Sub()
                     ' The first test expects a band of 10 and all the tests share this meter, so
                     ' the band is loaded back here.
                     Form.dataPropBand.Text = "10"
                     Form.dataHTAlarm.SelectedIndex = 0
                     Form.btnLoadParameters.PerformClick()
                 End Sub)
            Close(Form)
        End Try
    End Sub

    <Fact>
    Public Sub UserSet2_IsSavedInMyParameters_AndLoadsIntoTheTuningBoxes()
        Dim Form = Open()
        OnUi(Sub()
                 ' The paraSet2 boxes on the TabJ_GARLENOR tab hold a saved set of tuning values,
                 ' and btnSaveSet2 writes them to myparameters.txt.
                 Form.tabParameters.SelectedTab = Form.TabJ_GARLENOR
                 Form.paraSet2PropBand.Text = "7.5"
                 Form.paraSet2IntTime.Text = "3"
                 Form.paraSet2DerTime.Text = "40"
                 Form.paraSet2DAC.Text = "2"
                 Form.paraSet2CycleTime.Text = "15"
                 Form.paraSet2Text.Text = "Small oven"
                 Form.btnSaveSet2.PerformClick()
             End Sub)
        Close(Form)
        ' Backslashes are turned into forward slashes before the file is read. Skip(6).Take(6)
        ' reads the six lines after the first six, which hold set 2 in the order typed: band,
        ' integral time, derivative time, DAC, cycle time, then the label.
        Dim Saved = File.ReadAllLines(Path.Combine(Main.DataPath, "myparameters.txt").Replace("\", "/"))
        Assert.Equal({"7.5", "3", "40", "2", "15", "Small oven"}, Saved.Skip(6).Take(6))

        Form = Open()
        Try
            OnUi(Sub()
                     Form.tabParameters.SelectedTab = Form.TabJ_GARLENOR
                     ' btnUploadSet2 copies the saved set back into the tuning boxes (dataPropBand
                     ' through DataCycleTime) and its label into paraSet2Text.
                     Form.btnUploadSet2.PerformClick()
                 End Sub)
            Assert.Equal("Small oven 7.5 3 40 2 15", OnUi(Function() String.Join(" ", Form.paraSet2Text.Text, Form.dataPropBand.Text, Form.dataIntTime.Text, Form.dataDerTime.Text, Form.DataDAC.Text, Form.DataCycleTime.Text)))
        Finally
            Close(Form)
        End Try
    End Sub

    <Fact>
    Public Sub ANonNumberIsNotSent_AndNumbersAreKeptToWhatTheMeterTakes()
        Dim Form = Open()
        Try
            OnUi(Sub()
                     ' abc is not a number, so the load leaves the meter's cycle time unchanged.
                     Form.DataCycleTime.Text = "abc"
                     Form.btnLoadParameters.PerformClick()
                 End Sub)
            ' Read back after the load: the meter's own cycle time.
            Assert.Equal("2", OnUi(Function() Form.DataCycleTime.Text))

            ' Cycle times in tenths up to 9.9 s and whole seconds above, at most 81 s; soak time to
            ' the nearest 5 minutes from 121 to 300; manual output at most 100 percent.
            Dim Kept = OnUi(Function()
                                ' Each value is read straight back after it is assigned, so
                                ' whatever the box does when its text changes shows up in the next
                                ' read. For example, 2.54 becomes 2.5, 12.4 becomes 12, 100 is
                                ' capped at 81, a soak time of 123 becomes 125, and a manual
                                ' output of 150 becomes 100.
                                Dim Shown As New List(Of String)
                                For Each Typed In {"2.54", "12.4", "100"}
                                    Form.DataCycleTime.Text = Typed
                                    Shown.Add(Form.DataCycleTime.Text)
                                Next
                                Form.dataSoakTime.Text = "123"
                                Form.dataManualOutput.Text = "150"
                                Shown.Add(Form.dataSoakTime.Text)
                                Shown.Add(Form.dataManualOutput.Text)
                                Return Shown
                            End Function)
            Assert.Equal({"2.5", "12", "81", "125", "100"}, Kept)
        Finally
            Close(Form)
        End Try
    End Sub

    <Fact>
    Public Sub TheZeroOffsetLink_UnlocksTheZero_WhichLoadsAndReadsBack()
        Dim Form = Open()
        Try
            ' Clicked in the middle of the link, where the user sees its text.
            Dim Middle = OnUi(Function()
                                  Form.tabParameters.SelectedTab = Form.TabLevel3
                                  ' Integer division gives the centre of the link in its own
                                  ' coordinates, for example a 120 by 17 link gives 60, 8.
                                  Return New Drawing.Point(Form.llbZeroOffset.Width \ 2, Form.llbZeroOffset.Height \ 2)
                              End Function)
            ' The mouse-down is raised now and the mouse-up is queued with OnUiLater. The click
            ' opens a modal message box, and queuing the mouse-up leaves this thread free to
            ' answer it.
            RaiseMouse(Form.llbZeroOffset, "OnMouseDown", Middle.X, Middle.Y)
            OnUiLater(Sub() RaiseMouse(Form.llbZeroOffset, "OnMouseUp", Middle.X, Middle.Y))
            Assert.StartsWith("Unlock Calibration: ", AnswerMessage(DialogResult.Yes))
            Assert.True(WaitFor(Function() Form.btnUnlockZero.Visible))
            ' Answering Yes shows btnUnlockZero, and clicking it makes dataZero writable; the
            ' ReadOnly check runs in the same call, right after the click.
            Assert.False(OnUi(Function()
                                  Form.btnUnlockZero.PerformClick()
                                  Return Form.dataZero.ReadOnly
                              End Function))
            OnUi(Sub()
                     Form.dataZero.Text = "1.5"
                     Form.btnLoadParameters.PerformClick()
                 End Sub)
            Assert.Equal("1.5", OnUi(Function() Form.dataZero.Text))
        Finally
            Close(Form)
        End Try
    End Sub

    <Fact>
    Public Sub TheLockLevel_DisablesTheLevelsItLocks()
        Dim Form = Open()
        Try
            Dim List = Choices(Form)
            ' Lock Level offers no choices until its warning is answered Yes and it is unlocked.
            OnUi(Sub()
                     ' The first Select happens while Lock Level is still locked, so the list
                     ' stays hidden.
                     Form.tabParameters.SelectedTab = Form.TabLevel4
                     Form.dataLockLevel.Select()
                 End Sub)
            Assert.False(OnUi(Function() List.Visible))
            ' ClickLink is queued so that this thread can answer the warning it opens.
            OnUiLater(Sub() ClickLink(Form.llbLockLevel))
            Assert.StartsWith("Unlock Protected Levels: ", AnswerMessage(DialogResult.Yes))
            ' The link's handler shows the button once the message box has closed.
            Assert.True(WaitFor(Function() Form.btnLockLevel.Visible))
            OnUi(Sub()
                     ' After the unlock, the focus moves to dataAlarmMode and back, so that
                     ' dataLockLevel is selected afresh; only this new focus brings the list up.
                     Form.btnLockLevel.PerformClick()
                     Form.dataAlarmMode.Select()
                     Form.dataLockLevel.Select()
                 End Sub)
            Assert.True(OnUi(Function() List.Visible))

            ' Lev2 locks levels 2 and 3.
            OnUi(Sub()
                     ' Loading Lev2 leaves TabLevel1 enabled and disables TabLevel2 and TabLevel3.
                     List.SelectedItem = "Lev2"
                     Form.btnLoadParameters.PerformClick()
                 End Sub)
            Assert.Equal("Lev2 True False False", OnUi(Function() String.Join(" ", Form.dataLockLevel.Text, Form.TabLevel1.Enabled, Form.TabLevel2.Enabled, Form.TabLevel3.Enabled)))

            OnUi(Sub()
                     ' Typing None straight into the box, without the list, also loads. It turns
                     ' every level back on and leaves the shared meter unlocked for the other
                     ' tests.
                     Form.dataLockLevel.Text = "None"
                     Form.btnLoadParameters.PerformClick()
                 End Sub)
            Assert.Equal("None True True True", OnUi(Function() String.Join(" ", Form.dataLockLevel.Text, Form.TabLevel1.Enabled, Form.TabLevel2.Enabled, Form.TabLevel3.Enabled)))
        Finally
            Close(Form)
        End Try
    End Sub

End Class
