Option Strict On
Option Explicit On

Namespace TordaNo
''' <summary>
''' Small helpers shared by the forms and by DeviceDefinitions.vb, which call them unqualified.
''' </summary>
Public Module GeneralCode

    ''' <summary>
    ''' Waits ms milliseconds while the window keeps handling messages, so a MouseUp can end
    ''' RunSetpointUp/Down while they wait here.
    ''' </summary>
    Public Sub DelayMS(ByVal ms As Integer)
        Dim EndTime As DateTime = Now.AddMilliseconds(ms)
        Do While Now < EndTime
            Application.DoEvents()
            Threading.Thread.Sleep(1)
        Loop
    End Sub

    ''' <summary>
    ''' True when value is a number from min to max. Nothing, "" and text that is not a number give
    ''' False.
    ''' </summary>
    Public Function IsDouble(ByVal value As Object, ByVal min As Double, ByVal max As Double) As Boolean
        Dim Number As Double
        If value Is Nothing Then Return False
        If Not Double.TryParse(value.ToString, Number) Then Return False
        Return Number >= min AndAlso Number <= max
    End Function

    ''' <summary>
    ''' The digits of a label such as "Output 3" or "Input 12", as text.
    ''' </summary>
    Public Function ExtractNumberFromString(ByVal s As String) As String
        Return New String(s.Where(Function(c) Char.IsDigit(c)).ToArray())
    End Function

    ''' <summary>
    ''' value clamped to min..max.
    ''' </summary>
    Public Function EnforceLimits(ByVal value As Integer, ByVal min As Integer, ByVal max As Integer) As Integer
        Return Math.Min(Math.Max(value, min), max)
    End Function

    Public Function EnforceLimits(ByVal value As Double, ByVal min As Double, ByVal max As Double) As Double
        Return Math.Min(Math.Max(value, min), max)
    End Function

End Module
End Namespace
