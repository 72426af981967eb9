Imports System.IO

Public Class StartTests
    Private Const Line10001 As String = "00010001:210-K-SF-2-071412-`("

    <Fact>
    Public Sub Start_CreatesTheDataFolderAndSearches()
        Assert.True(Directory.Exists(Main.DataPath))
        Assert.StartsWith(Home, Main.DataPath.Replace("\", "/"))
        Assert.Equal("Searching for conneted meters....", OnUi(Function() Main.lblSystemMessage.Text))
    End Sub

    <Fact>
    Public Sub Discovery_ShowsTheBoardAndItsMeters_WhichRead()
        Dim Board = PlugIn(Line10001)
        Assert.Equal(2, Board.NumberOfMeters)
        Assert.False(OnUi(Function() Main.lblSystemMessage.Visible))
        Assert.Contains("210", OnUi(Function() Board.txbLabel.Text))
        For Each Meter In Board.MeterArray
            Assert.True(OnUi(Function() Main.tabDigitalMeter.Controls.Contains(Meter.txbTemperature)))
        Next
        ' The stand-in's temperature heads from room temperature to the 25.0 setpoint.
        Dim First As Double = OnUi(Function() Board.MeterArray(0).Data.Temperature)
        Assert.True(WaitFor(Function() Board.MeterArray(0).Data.Temperature > First))
        Assert.Equal(Board.MeterArray(0).Data.Temperature.ToString("0.0"), OnUi(Function() Board.MeterArray(0).txbTemperature.Text))
    End Sub

    <Fact>
    Public Sub ABoardThatGoesAway_IsLost_AndRegainedWhenItComesBack()
        Dim Board = PlugIn(Line10001)
        Dim EventLog As String = Path.Combine(Main.DataPath, "EventLog.txt").Replace("\", "/")
        EditBoards(Function(l) If(l = Line10001, Nothing, l))
        Assert.True(WaitFor(Function() File.Exists(EventLog) AndAlso File.ReadAllText(EventLog).Contains("Controller 10001 lost USB connection")))
        Assert.False(OnUi(Function() Main.tabDigitalMeter.Controls.Contains(Board.MeterArray(0).txbTemperature)))

        File.AppendAllText(BoardsFile, Line10001 & vbLf)
        Assert.True(WaitFor(Function() File.ReadAllText(EventLog).Contains("Controller 10001 regained USB connection")))
        Assert.True(OnUi(Function() Board.IsPICDetected AndAlso Main.tabDigitalMeter.Controls.Contains(Board.MeterArray(0).txbTemperature)))
        Dim Regained As Double = OnUi(Function() Board.MeterArray(0).Data.Temperature)
        Assert.True(WaitFor(Function() Board.MeterArray(0).Data.Temperature <> Regained))
    End Sub

End Class
