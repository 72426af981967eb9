Option Strict On
Option Explicit On

Namespace TordaNo

''' <summary>
''' How the time column of a log line is written.
''' </summary>
Public Enum TimeLogFormat
    TimeOfDay
    Minutes
    DateAndTime
    Seconds
End Enum

''' <summary>
''' The running data log: frmLogging fills it, frmLogin sets the ProMode user, frmMain writes the
''' lines.
''' </summary>
Public Structure LogStruct
    ''' <summary>
    ''' One logged meter and the columns of the log file that it fills.
    ''' </summary>
    Public Structure MeterDataStruct
        Dim Meter As DeviceDefinitions.DigitalMeter
        Dim LogDataPoint As Boolean
        Dim TableColumn As Integer
        Dim LogSetpoint As Boolean
        Dim LogPower As Boolean
        ''' <summary>The temperature of the last line, which smart logging compares with.</summary>
        Dim LastTemperature As Double
    End Structure

    Dim MeterData() As MeterDataStruct
    Dim NextMeterElement As Integer
    Dim NextOpenColumn As Integer
    Dim Comment As String
    Dim HashCollection As Microsoft.VisualBasic.Collection
    Dim SmartLoggingActive As Boolean
    Dim SmartChange As Double
    Dim LogInterval As Double
    Dim TimeFormat As TimeLogFormat
    Dim RunInProMode As Boolean
    Dim UserName As String
    ''' <summary>When the run began: seconds and minutes in the time column count from it.</summary>
    Dim StartTime As Date
    ''' <summary>When LogInterval has passed since the last line.</summary>
    Dim NextLogTime As Date
End Structure

''' <summary>
''' The graphed meters of Chart1 and Chart2 and the charts' scale.
''' </summary>
Public Structure GraphStruct
    Public Structure MeterStruct
        Dim Meter As DeviceDefinitions.DigitalMeter
        Dim IsGraphing As Boolean
        Dim IsGraphingPower As Boolean
        Dim MyColor As Color
        Dim Mybox As CheckBox
    End Structure

    Dim Meters() As MeterStruct
    ''' <summary>Seconds between points.</summary>
    Dim GraphInterval As Double
    Dim NextOpenElement As Integer
    ''' <summary>Seconds shown on the X axis.</summary>
    Dim AxisLength As Double
    Dim NextGraphTime As Date
    Dim LineColors() As Color
End Structure

''' <summary>
''' A queued change to the window, run on the main thread by frmMain.ServiceDelegateCollection.
''' </summary>
Public Class MyDelegate
    Public Delegate Sub SerialSub()
    Public SerialDelegateSub As SerialSub
End Class

End Namespace
