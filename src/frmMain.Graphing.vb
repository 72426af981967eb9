Namespace TordaNo
Partial Public Class frmMain

    ''' <summary>
    ''' Fills CheckBoxArray with the Graphing tab's boxes and joins them and the Digital Display
    ''' tab's boxes to GraphCheckBox_CheckedChanged. A box's Tag is its meter's GraphInfo entry.
    ''' </summary>
    Sub AddGraphCheckBoxHandlers()
        CheckBoxArray(0) = CheckBox1
        CheckBoxArray(1) = CheckBox2
        CheckBoxArray(2) = CheckBox3
        CheckBoxArray(3) = CheckBox4
        CheckBoxArray(4) = CheckBox5
        CheckBoxArray(5) = CheckBox6
        CheckBoxArray(6) = CheckBox7
        CheckBoxArray(7) = CheckBox8
        CheckBoxArray(8) = CheckBox9
        CheckBoxArray(9) = CheckBox10
        CheckBoxArray(10) = CheckBox11
        CheckBoxArray(11) = CheckBox12
        For Each Box As CheckBox In CheckBoxArray.Concat(gbxFrontChartMeters.Controls.OfType(Of CheckBox))
            AddHandler Box.CheckedChanged, AddressOf GraphCheckBox_CheckedChanged
        Next
    End Sub

    ''' <summary>
    ''' Turns graphing of the box's meter on or off and ticks the meter's box on the other chart
    ''' the same way. Ticking a box makes the next timer tick add the first point; unticking it
    ''' takes the meter's line off both charts.
    ''' </summary>
    Private Sub GraphCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Box As CheckBox = CType(sender, CheckBox)
        Dim n As Integer = CInt(Box.Tag)
        GraphInfo.Meters(n).IsGraphing = Box.Checked
        If Box.Checked Then GraphInfo.NextGraphTime = Now
        For Each MyChart As Dundas.Charting.WinControl.Chart In {Chart1, Chart2}
            If Not Box.Checked Then MyChart.Series(CStr(n)).Points.Clear()
            MyChart.Invalidate()
        Next
        CheckBoxArray(n).Checked = Box.Checked
        For Each Twin As CheckBox In gbxFrontChartMeters.Controls
            If CInt(Twin.Tag) = n Then Twin.Checked = Box.Checked
        Next
    End Sub

    ''' <summary>
    ''' Called once a meter's Graphing tab box has its text, colour and visibility: the meter's
    ''' Chart2 box takes them now and at each text change, and both charts get the meter's series,
    ''' named by the box's Tag, in the box's colour.
    ''' </summary>
    Sub ManageGraphCheckBoxes(ByVal box As CheckBox)
        AddHandler box.TextChanged, AddressOf GraphCheckBox_TextChanged
        GraphCheckBox_TextChanged(box, EventArgs.Empty)
        For Each MyChart As Dundas.Charting.WinControl.Chart In {Chart1, Chart2}
            With MyChart.Series.Add(CStr(box.Tag))
                .ChartType = Dundas.Charting.WinControl.SeriesChartType.Line
                .Color = box.ForeColor
            End With
        Next
    End Sub

    ''' <summary>
    ''' Shows the Graphing tab box's text and colour on the Chart2 box of the same Tag (meters 0 to
    ''' 5 have one).
    ''' </summary>
    Private Sub GraphCheckBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Box As CheckBox = CType(sender, CheckBox)
        For Each Twin As CheckBox In gbxFrontChartMeters.Controls
            If CInt(Twin.Tag) = CInt(Box.Tag) Then
                Twin.Text = Box.Text
                Twin.ForeColor = Box.ForeColor
                Twin.Visible = True
                Twin.Enabled = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' The meters are plotted on Chart1 only: Chart2 and its panels are hidden.
    ''' </summary>
    Sub LoadChart1Controls()
        Chart2.Visible = False
        gbxFrontChartMeters.Visible = False
        pnlFrontChartScale.Visible = False
    End Sub

    ''' <summary>
    ''' Lays Chart2 out below the rows of up to three controllers, its panels at its right as
    ''' SizeToScreen places Chart1's; with more controllers there is no room and Chart1 plots.
    ''' </summary>
    Sub LoadChart2Controls(ByVal controllers As Integer)
        If controllers > 3 Then
            LoadChart1Controls()
            Exit Sub
        End If
        ' Rows are 104 pixels high and 120 apart: Chart2 starts 16 pixels below where another row
        ' would start, which also clears lblSystemMessage when there is no row.
        Dim Top As Integer = GetNextScreenLocation(controllers).Y + 16
        Chart2.Location = New Point(4, Top)
        Chart2.Size = New Size(Chart1.Width, tabDigitalMeter.Height - Top - 6)
        gbxFrontChartMeters.Location = New Point(TabControl1.Width - 146, Top)
        pnlFrontChartScale.Location = New Point(TabControl1.Width - 146, Top + gbxFrontChartMeters.Height + 4)
        Chart2.Visible = True
        gbxFrontChartMeters.Visible = True
        pnlFrontChartScale.Visible = True
    End Sub

    ''' <summary>
    ''' The X axis length in minutes; GraphInfo keeps it in seconds.
    ''' </summary>
    Private Sub txbChartXLength_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Box As TextBox = CType(sender, TextBox)
        If Not GeneralCode.IsDouble(Box.Text, 1, Double.MaxValue) Then Exit Sub
        If Box Is txbChart1XLength Then txbChart2XLength.Text = Box.Text Else txbChart1XLength.Text = Box.Text
        GraphInfo.AxisLength = CDbl(Box.Text) * 60
    End Sub

    ''' <summary>
    ''' The seconds between points.
    ''' </summary>
    Private Sub txbChartUpdate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Box As TextBox = CType(sender, TextBox)
        If Not GeneralCode.IsDouble(Box.Text, 1, Double.MaxValue) Then Exit Sub
        If Box Is txbChart1Update Then txbChart2Update.Text = Box.Text Else txbChart1Update.Text = Box.Text
        GraphInfo.GraphInterval = CDbl(Box.Text)
    End Sub

    ''' <summary>
    ''' The top of both charts' Y axis, used while autoscale is off.
    ''' </summary>
    Private Sub txbChartYmax_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Box As TextBox = CType(sender, TextBox)
        If Not GeneralCode.IsDouble(Box.Text, Double.MinValue, Double.MaxValue) Then Exit Sub
        If Box Is txbChart1Ymax Then txbChart2Ymax.Text = Box.Text Else txbChart1Ymax.Text = Box.Text
        If ckbAutoScale.Checked Then Exit Sub
        Chart1.ChartAreas("Default").AxisY.Maximum = CDbl(Box.Text)
        Chart2.ChartAreas("Default").AxisY.Maximum = CDbl(Box.Text)
    End Sub

    ''' <summary>
    ''' The bottom of both charts' Y axis, used while autoscale is off.
    ''' </summary>
    Private Sub txbChartYmin_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Box As TextBox = CType(sender, TextBox)
        If Not GeneralCode.IsDouble(Box.Text, Double.MinValue, Double.MaxValue) Then Exit Sub
        If Box Is txbChart1Ymin Then txbChart2Ymin.Text = Box.Text Else txbChart1Ymin.Text = Box.Text
        If ckbAutoScale.Checked Then Exit Sub
        Chart1.ChartAreas("Default").AxisY.Minimum = CDbl(Box.Text)
        Chart2.ChartAreas("Default").AxisY.Minimum = CDbl(Box.Text)
    End Sub

    ''' <summary>
    ''' Autoscale scales the Y axis to the points (Double.NaN); turned off, the Y axis takes the
    ''' Ymin and Ymax boxes.
    ''' </summary>
    Private Sub ckbAutoScale_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Box As CheckBox = CType(sender, CheckBox)
        If Box Is ckbAutoScale Then cbxChart2Autoscale.Checked = Box.Checked Else ckbAutoScale.Checked = Box.Checked
        If Box.Checked Then
            For Each MyChart As Dundas.Charting.WinControl.Chart In {Chart1, Chart2}
                MyChart.ChartAreas("Default").AxisY.Minimum = Double.NaN
                MyChart.ChartAreas("Default").AxisY.Maximum = Double.NaN
            Next
        Else
            txbChartYmin_TextChanged(txbChart1Ymin, e)
            txbChartYmax_TextChanged(txbChart1Ymax, e)
        End If
    End Sub

    ''' <summary>
    ''' Every GraphInterval seconds adds a point (the time as an OLE date, the temperature) to the
    ''' series of each graphed meter on both charts, drops the points older than AxisLength and
    ''' sets the X axis to the last AxisLength seconds.
    ''' </summary>
    Sub ServiceGraphing()
        Dim Time As Date = Now
        If Time < GraphInfo.NextGraphTime Then Exit Sub
        GraphInfo.NextGraphTime = Time.AddSeconds(GraphInfo.GraphInterval)
        Dim Oldest As Double = Time.AddSeconds(-GraphInfo.AxisLength).ToOADate()

        For Each MyChart As Dundas.Charting.WinControl.Chart In {Chart1, Chart2}
            For n = 0 To GraphInfo.NextOpenElement - 1
                Dim Points As Dundas.Charting.WinControl.DataPointCollection = MyChart.Series(CStr(n)).Points
                If GraphInfo.Meters(n).IsGraphing Then
                    Points.AddXY(Time.ToOADate(), GraphInfo.Meters(n).Meter.Data.Temperature)
                End If
                Do While Points.Count > 0 AndAlso Points(0).XValue < Oldest
                    Points.RemoveAt(0)
                Loop
            Next
            MyChart.ChartAreas("Default").AxisX.Minimum = Oldest
            MyChart.ChartAreas("Default").AxisX.Maximum = Time.ToOADate()
            MyChart.Invalidate()
        Next
    End Sub

End Class
End Namespace
