' Exercises the program's Graphing tab through its controls and checks what lands in the two Chart
' controls. Info reads frmMain's private GraphInfo field by reflection, and BoxOf finds there the
' check box paired with a meter, whose Tag names that meter's series in each chart. The first test
' ticks and unticks meters and checks the timing, values and colour of the points. The second
' types into the scale and interval boxes and checks both charts and the graph state. Each test
' puts back the boxes it changed in a Finally block.
Imports System.Reflection
Imports System.Threading
Imports Dundas.Charting.WinControl

Public Class GraphingTests

    ''' <summary>The program's graph state, a private field of frmMain.</summary>
    Private Shared Function Info() As GraphStruct
        ' Reflection reads the field afresh on each call, so every assert sees the program's
        ' current graph state; if the field is renamed, GetField returns Nothing and the call
        ' throws NullReferenceException.
        Return OnUi(Function() CType(GetType(frmMain).GetField("GraphInfo", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Main), GraphStruct))
    End Function

    ''' <summary>The Graphing tab box that the program gave meter.</summary>
    Private Shared Function BoxOf(ByVal meter As DeviceDefinitions.DigitalMeter) As CheckBox
        ' Meters are matched by reference, and First throws InvalidOperationException when no
        ' entry holds this meter.
        Return Info().Meters.First(Function(m) m.Meter Is meter).Mybox
    End Function

    <Fact>
    Public Sub ATickedMeter_GainsAPointPerInterval_AndUntickedLosesItsLine()
        Dim Board = PlugIn("00020001:210-K-SF-2-071412-`(")
        Dim Ticked As CheckBox = BoxOf(Board.MeterArray(0))
        Dim Unticked As CheckBox = BoxOf(Board.MeterArray(1))
        ' Each box's Tag is the name of its meter's series, and looking up a name that has no
        ' series throws.
        Dim Line As Series = OnUi(Function() Main.Chart1.Series(CStr(Ticked.Tag)))
        Dim Other As Series = OnUi(Function() Main.Chart1.Series(CStr(Unticked.Tag)))
        Try
            OnUi(Sub()
                     Main.TabControl1.SelectedTab = Main.tabGraphing
                     Main.txbChart1Update.Text = "1"
                     Ticked.Checked = True
                 End Sub)
            Assert.True(WaitFor(Function() Line.Points.Count >= 3))
            Dim Points As DataPoint() = OnUi(Function() Line.Points.ToArray())
            For i = 1 To Points.Length - 1
                ' XValue counts days, so a one-second gap of about 0.0000116 times 86400 gives
                ' 1.0; gaps from 0.99 to 5 seconds pass.
                Assert.InRange((Points(i).XValue - Points(i - 1).XValue) * 86400, 0.99, 5)
            Next
            ' The stand-in's temperature heads from room temperature, 22.0, to the 25.0 setpoint.
            Assert.All(Points, Sub(p) Assert.InRange(p.YValues(0), 22.0, 25.0))
            Assert.Equal(Ticked.ForeColor, Line.Color)
            Assert.Equal(0, OnUi(Function() Other.Points.Count))

            ' Unticked, a meter's line leaves both charts, gains no more points, and the other
            ' ticked meter's line stays.
            OnUi(Sub() Unticked.Checked = True)
            Assert.True(WaitFor(Function() Other.Points.Count >= 2))
            OnUi(Sub() Ticked.Checked = False)
            ' Two and a half seconds span at least two one-second intervals, so a point still
            ' being added to the unticked line would show below; its count must be zero in both
            ' charts, so unticking also clears the points already plotted.
            Thread.Sleep(2500)
            For Each MyChart In {Main.Chart1, Main.Chart2}
                Assert.Equal(0, OnUi(Function() MyChart.Series(CStr(Ticked.Tag)).Points.Count))
                Assert.True(OnUi(Function() MyChart.Series(CStr(Unticked.Tag)).Points.Count) >= 2)
            Next
        Finally
            ' Sets the interval back to 10 and the Digital Meter tab whether or not an assert
            ' failed, so later tests start from the same state.
            OnUi(Sub()
                     Ticked.Checked = False
                     Unticked.Checked = False
                     Main.txbChart1Update.Text = "10"
                     Main.TabControl1.SelectedTab = Main.tabDigitalMeter
                 End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub TheScaleBoxes_SetBothCharts_AndANonNumberChangesNothing()
        Dim Charts As Chart() = {Main.Chart1, Main.Chart2}
        Try
            OnUi(Sub()
                     Main.txbChart1XLength.Text = "5"
                     Main.txbChart2Update.Text = "2"
                     Main.ckbAutoScale.Checked = False
                     Main.txbChart1Ymin.Text = "20"
                     Main.txbChart2Ymax.Text = "30"
                 End Sub)
            ' Each value shows in the other chart's box too, and text that is no number typed
            ' where the values were typed leaves them all as they were.
            Dim Unchanged As Action = Sub()
                                          ' A length of 5 gives AxisLength 300, sixty times the
                                          ' typed number, while the interval of 2 is kept as
                                          ' typed.
                                          Assert.Equal(5 * 60.0, Info().AxisLength)
                                          Assert.Equal(2.0, Info().GraphInterval)
                                          Assert.Equal("5", OnUi(Function() Main.txbChart2XLength.Text))
                                          Assert.Equal("2", OnUi(Function() Main.txbChart1Update.Text))
                                          Assert.Equal("20", OnUi(Function() Main.txbChart2Ymin.Text))
                                          Assert.Equal("30", OnUi(Function() Main.txbChart1Ymax.Text))
                                          Assert.False(OnUi(Function() Main.cbxChart2Autoscale.Checked))
                                          For Each MyChart In Charts
                                              Assert.Equal(20.0, MyChart.ChartAreas("Default").AxisY.Minimum)
                                              Assert.Equal(30.0, MyChart.ChartAreas("Default").AxisY.Maximum)
                                          Next
                                      End Sub
            Unchanged()
            OnUi(Sub()
                     Main.txbChart1XLength.Text = "abc"
                     Main.txbChart2Update.Text = "x"
                     Main.txbChart1Ymin.Text = ""
                     Main.txbChart2Ymax.Text = "ten"
                 End Sub)
            Unchanged()

            ' Ticking Chart2's autoscale box puts both charts' Y limits back to Double.NaN, which
            ' the chart reads as scaling to the points.
            OnUi(Sub() Main.cbxChart2Autoscale.Checked = True)
            For Each MyChart In Charts
                Assert.True(Double.IsNaN(MyChart.ChartAreas("Default").AxisY.Minimum))
                Assert.True(Double.IsNaN(MyChart.ChartAreas("Default").AxisY.Maximum))
            Next
        Finally
            OnUi(Sub()
                     ' Only Chart1's boxes are reset here, leaning on the mirroring checked above
                     ' to reset Chart2's as well.
                     Main.ckbAutoScale.Checked = True
                     Main.txbChart1XLength.Text = "60"
                     Main.txbChart1Update.Text = "10"
                     Main.txbChart1Ymin.Text = "0"
                     Main.txbChart1Ymax.Text = "100"
                 End Sub)
        End Try
    End Sub

End Class
