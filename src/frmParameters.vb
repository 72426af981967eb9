Imports tordano.DeviceDefinitions

Namespace TordaNo
Partial Friend Class frmparameters
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents MainMenu1 As MainMenu
    Friend WithEvents MenuItem1 As MenuItem
    Friend WithEvents tabParameters As TabControl
    Friend WithEvents TabMain As TabPage
    Friend WithEvents TabLevel1 As TabPage
    Friend WithEvents TabLevel2 As TabPage
    Friend WithEvents Label100 As Label
    Friend WithEvents Label101 As Label
    Friend WithEvents Label102 As Label
    Friend WithEvents MenuItem7 As MenuItem
    Friend WithEvents mnuLoadDefaults As MenuItem
    Friend WithEvents btnLoadParameters As Button
    Friend WithEvents dataHighTemperatureAlarm As TextBox
    Friend WithEvents dataLowTemperatureAlarm As TextBox
    Friend WithEvents dataMeterName As TextBox
    Friend WithEvents dataAutoTune As TextBox
    Friend WithEvents dataCycleTime2 As TextBox
    Friend WithEvents dataBand2 As TextBox
    Friend WithEvents dataSetPoint2 As TextBox
    Friend WithEvents dataSoakTime As TextBox
    Friend WithEvents dataRampingState As TextBox
    Friend WithEvents dataRampRate As TextBox
    Friend WithEvents dataSetpointLock As TextBox
    Friend WithEvents dataOffset As TextBox
    Friend WithEvents DataCycleTime As TextBox
    Friend WithEvents DataDAC As TextBox
    Friend WithEvents dataDerTime As TextBox
    Friend WithEvents dataIntTime As TextBox
    Friend WithEvents dataPropBand As TextBox
    Friend WithEvents dataUnits As TextBox
    Friend WithEvents dataSensor As TextBox
    Friend WithEvents dataMeterMin As TextBox
    Friend WithEvents dataMeterMax As TextBox
    Friend WithEvents dataResolution As TextBox
    Friend WithEvents dataSecondSP2Mode As TextBox
    Friend WithEvents dataSP2OutputLimit As TextBox
    Friend WithEvents dataSP1OutputLimit As TextBox
    Friend WithEvents dataManualOutput As TextBox
    Friend WithEvents dataZero As TextBox
    Friend WithEvents dataSpan As TextBox
    Friend WithEvents dataLEDMode As TextBox
    Friend WithEvents dataOutputMode As TextBox
    Friend WithEvents dataBurnOut As TextBox
    Friend WithEvents dataSP2Device As TextBox
    Friend WithEvents dataSP1Device As TextBox
    Friend WithEvents dataDerivativeSensitivity As TextBox
    Friend WithEvents dataDisplayAveraging As TextBox
    Friend WithEvents dataAlarmMode As TextBox

    ''' <summary>
    ''' Set from the constructor argument after InitializeComponent has run, so any handler fired
    ''' while the designer code sets control properties sees this field as Nothing.
    ''' </summary>
    Private MeterInEdit As DigitalMeter
    ''' <summary>
    ''' Created by a field initializer, which runs before the constructor body and so before
    ''' InitializeComponent. Because it is declared WithEvents, its Handles clauses are attached as
    ''' soon as it is assigned, and assigning a new ListBox would move them to the new instance.
    ''' </summary>
    Private WithEvents Lb As New ListBox
    ''' <summary>
    ''' Starts False; a Boolean field without an initializer would start False as well, so the
    ''' explicit value only makes the starting state plain.
    ''' </summary>
    Private EditingLb As Boolean = False
    ''' <summary>
    ''' Starts as Nothing, so any code that reads it must check for Nothing before using the box it
    ''' refers to.
    ''' </summary>
    Private TextboxBeingEdited As TextBox
    ''' <summary>
    ''' Has no initializer, so it starts False when the form is created and stays False until some
    ''' code sets it.
    ''' </summary>
    Private DownLoadComplete As Boolean
    ''' <summary>
    ''' Explicitly starts False, like the other flags here, so a new form begins with no repeat
    ''' pending.
    ''' </summary>
    Private RepeatDownload As Boolean = False
    ''' <summary>
    ''' Starts False by default, since a Boolean field with no initializer is False.
    ''' </summary>
    Private SensorDifferentFlag As Boolean


    ''' <summary>
    ''' InitializeComponent must run first so every WithEvents control field exists before anything
    ''' touches it. ByRef makes no difference to this assignment: the field gets the value meter
    ''' holds at this point, and later changes to the caller's variable do not reach the field.
    ''' </summary>
    Public Sub New(ByRef meter As DigitalMeter)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MeterInEdit = meter
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True when the call comes from Dispose() and False when it comes from the
        ' finalizer. The component container is released only in the True case, because during
        ' finalization other managed objects may already have been collected.
        If disposing Then
            ' The container is checked for Nothing first, so disposing a form whose container was
            ' never assigned does not throw a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Form.Dispose is always called, whatever the value of disposing. It releases the
        ' window handle and the child controls, so removing this call would leave them allocated.
        MyBase.Dispose(disposing)
    End Sub


End Class
End Namespace
