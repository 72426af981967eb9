' Drives the running program through start-up, board discovery and the loss and return of boards.
' Each test plugs boards into the shared board file through PlugIn, reads the main window's state
' on its UI thread through OnUi, and polls with WaitFor until the program's scans catch up. Boards
' are unplugged by dropping their lines with EditBoards and plugged back in by writing the lines
' again. The order of lines in the file decides which board's slot is found first. The tests share
' one running program and run one at a time, so a board left plugged in by one test is still there
' for the next.
Imports System.IO

Public Class StartTests
    ' Four dashes: an identity with no field for the GARLENOR-IO module, which is then taken as installed.
    Private Const Line10001 As String = "00010001:210-K-SF-2-071412"

    <Fact>
    Public Sub Start_CreatesTheDataFolderAndSearches()
        ' Reading Main starts the program on first use, so this check also covers the data folder
        ' that its start creates.
        Assert.True(Directory.Exists(Main.DataPath))
        ' Backslashes become slashes so the path compares with Home whatever separator it was
        ' built with. A data folder under Home shows that the program followed the HOME set for
        ' the run.
        Assert.StartsWith(Home, Main.DataPath.Replace("\", "/"))
        Assert.Equal("Searching for conneted meters....", OnUi(Function() Main.lblSystemMessage.Text))
    End Sub

    <Fact>
    Public Sub Discovery_ShowsTheBoardAndItsMeters_WhichRead()
        ' PlugIn takes the serial from the text before the colon without its leading zeros
        ' ("00010001" gives "10001"). It returns only once that controller is in ControllerArray
        ' and reports IsPICDetected.
        Dim Board = PlugIn(Line10001)
        Assert.Equal(2, Board.NumberOfMeters)
        ' Finding a board hides the searching message shown at start.
        Assert.False(OnUi(Function() Main.lblSystemMessage.Visible))
        Dim Label As String = OnUi(Function() Board.txbLabel.Text)
        Assert.Contains("210", Label)
        ' GetLineFromCharIndex maps a text index to its line in the box, so the serial must sit on
        ' the same line as its SN: prefix.
        Assert.Equal(OnUi(Function() Board.txbLabel.GetLineFromCharIndex(Label.IndexOf("SN:"))), OnUi(Function() Board.txbLabel.GetLineFromCharIndex(Label.IndexOf("10001"))))
        Assert.True(Board.UserIO.IsInstalled AndAlso Board.UserIO.Configuration.All(Function(c) c.Enabled))
        For Each Meter In Board.MeterArray
            Assert.True(OnUi(Function() Main.tabDigitalMeter.Controls.Contains(Meter.txbTemperature)))
        Next
        ' The stand-in's temperature heads from room temperature to the 25.0 setpoint.
        Dim First As Double = OnUi(Function() Board.MeterArray(0).Data.Temperature)
        ' WaitFor polls on the UI thread every 100 ms for up to 20 seconds. A rising reading shows
        ' that the program keeps reading the board after discovery.
        Assert.True(WaitFor(Function() Board.MeterArray(0).Data.Temperature > First))
        ' The box shows the reading with one decimal, so 24.31 must appear as 24.3.
        Assert.Equal(Board.MeterArray(0).Data.Temperature.ToString("0.0"), OnUi(Function() Board.MeterArray(0).txbTemperature.Text))
    End Sub

    ''' <summary>
    ''' A board that gives no identity (here a handle that answers nothing) is a controller of the
    ''' Unknown model with one meter, whose failed reads leave its setpoint limits as they were.
    ''' </summary>
    <Fact>
    Public Sub ABoardThatGivesNoIdentity_IsAnUnknownModel_WhoseFailedReadsKeepItsLimits()
        ' A Y of 2000 puts this board's controls below all others, so the Finally block can find
        ' them by their Top and remove them.
        Dim Away As New Drawing.Point(10, 2000)
        Try
            ' The controller is built directly on the UI thread rather than found through the
            ' board file, so no board answers its reads.
            Dim Board As DeviceDefinitions.Controller = OnUi(Function() New DeviceDefinitions.Controller(0, Away))
            Dim Meter = Board.MeterArray.Single()
            Assert.Equal("Unknown", OnUi(Function() Board.txbLabel.Text).Trim())
            Dim Limits = OnUi(Function() {Meter.Data.MinimumSetpoint, Meter.Data.MaximumSetpoint})
            ' The limits read back must equal those held before the reads, so a failed read leaves
            ' the stored values unchanged.
            Assert.Equal(Limits, OnUi(Function() {Meter.GetMinimumSetpoint(), Meter.GetMaximumSetpoint()}))
            Assert.True(OnUi(Function() Meter.CommError))
        Finally
            OnUi(Sub()
                     ' ToList copies the matches first, because removing from Controls while
                     ' enumerating it would change the collection under the loop.
                     For Each Placed In Main.tabDigitalMeter.Controls.Cast(Of Control)().Where(Function(c) c.Top >= Away.Y).ToList()
                         Main.tabDigitalMeter.Controls.Remove(Placed)
                     Next
                 End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub ABoardThatGoesAway_IsLost_AndRegainedWhenItComesBack()
        Dim Board = PlugIn(Line10001)
        Dim EventLog As String = Path.Combine(Main.DataPath, "EventLog.txt").Replace("\", "/")
        ' Returning Nothing for this line drops it from the file, which the program sees as the
        ' board being unplugged.
        EditBoards(Function(l) If(l = Line10001, Nothing, l))
        ' The log is read only once it exists, so a log not yet written makes WaitFor keep waiting
        ' instead of throwing.
        Assert.True(WaitFor(Function() File.Exists(EventLog) AndAlso File.ReadAllText(EventLog).Contains("Controller 10001 lost USB connection")))
        Assert.False(OnUi(Function() Main.tabDigitalMeter.Controls.Contains(Board.MeterArray(0).txbTemperature)))

        ' The trailing vbLf ends the line, so a later append starts on a line of its own.
        File.AppendAllText(BoardsFile, Line10001 & vbLf)
        Assert.True(WaitFor(Function() File.ReadAllText(EventLog).Contains("Controller 10001 regained USB connection")))
        ' The same controller object comes back, with its meter box placed on the tab again rather
        ' than a new controller made.
        Assert.True(OnUi(Function() Board.IsPICDetected AndAlso Main.tabDigitalMeter.Controls.Contains(Board.MeterArray(0).txbTemperature)))
        Dim Regained As Double = OnUi(Function() Board.MeterArray(0).Data.Temperature)
        Assert.True(WaitFor(Function() Board.MeterArray(0).Data.Temperature <> Regained))
    End Sub

    <Fact>
    Public Sub ABoardInALaterSlot_IsRegained_WhileAnEarlierOneStaysAway()
        ' The two boards' lines go; the later slot's comes back first in the driver's list.
        Dim Lines = {Line10001, "00080001:210-K-SF-1-071412-`("}.OrderBy(Function(l) Array.IndexOf(Main.ControllerArray, PlugIn(l))).ToArray()
        ' The lines are already in the file, so PlugIn only returns the controllers already found.
        Dim Boards = Lines.Select(AddressOf PlugIn).ToArray()
        EditBoards(Function(l) If(Lines.Contains(l), Nothing, l))
        Assert.True(WaitFor(Function() Boards.All(Function(b) b.HasControllerBeenRemoved)))

        ' The later slot's line goes at the top of the file, ahead of every other board, while the
        ' earlier slot's line stays out.
        File.WriteAllText(BoardsFile, Lines(1) & vbLf & File.ReadAllText(BoardsFile))
        Assert.True(WaitFor(Function() Boards(1).IsPICDetected AndAlso Main.tabDigitalMeter.Controls.Contains(Boards(1).MeterArray(0).txbTemperature)))
        ' The earlier board stays undetected while the later one is regained, so recovery does not
        ' depend on slot order.
        Assert.False(OnUi(Function() Boards(0).IsPICDetected))
        File.AppendAllText(BoardsFile, Lines(0) & vbLf)
        Assert.True(WaitFor(Function() Boards(0).IsPICDetected))
        Dim Regained As Double = OnUi(Function() Boards(1).MeterArray(0).Data.Temperature)
        Assert.True(WaitFor(Function() Boards(1).MeterArray(0).Data.Temperature <> Regained))

        ' The meters' menu, opened near the top of the later slot's reading, is for that meter.
        Dim Later = Boards(1).MeterArray(0)
        ' The menu opens at 10, 10 in the reading's box. The item's click runs after
        ' ClickMeterMenu returns, hence the wait.
        ClickMeterMenu(Later, Main.cmsEnterSetpoint)
        Assert.True(WaitFor(Function() Later.EditingSetpoint))
        ' Releasing the mouse on the red star is what ends the setpoint edit.
        RaiseMouse(Later.RedStar, "OnMouseUp", 5, 5)
        Assert.True(WaitFor(Function() Not Later.EditingSetpoint))
    End Sub

End Class
