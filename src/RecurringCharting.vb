Namespace TordaNo
    ''' <summary>
    ''' Per-channel charting state, linking a meter, a controller, a checkbox and a chart series
    ''' name.
    ''' </summary>
    Friend Structure MyChartChannelInfo
        Dim IsOccupied As Boolean
        Dim IsCharting As Boolean
        Dim Meter As DeviceDefinitions.DigitalMeter
        Dim Controller As DeviceDefinitions.Controller
        Dim LastLoggedTemp As Double
        Dim CheckBox As CheckBox
        Dim SeriesName As String
    End Structure
    Friend Structure MyChartInfo
        Dim NextChartTime As Date
        Dim SomeoneIsCharting As Boolean
        ''' <summary>
        ''' Declared without a size, so it stays Nothing until ReDim gives it entries.
        ''' </summary>
        Dim Channel() As MyChartChannelInfo
    End Structure
End Namespace
