' Models a temperature controller and its meters. Controller identifies the unit over its USB
' link, parses the reply into model, sensor type, meter count, serial number and I/O layout, and
' creates one DigitalMeter per meter at bus addresses 1, 2, 3 and so on. Each DigitalMeter draws
' itself on frmMain.tabDigitalMeter and reads or writes single controller registers through 8-byte
' Modbus-style frames with a CRC-16. Every write is wrapped in an enter/exit program-mode
' exchange, and every accessor sets the meter's CommError flag from its reply. MeterInfoClass
' holds shared fields through which the meters' click handlers post a chosen meter and a pending
' task.
Option Strict On
Option Explicit On

Namespace TordaNo
Public Module DeviceDefinitions


#Region "Device Definitions"

#Region " Enums "
   'Decide if V100 of firmware is used
    Public Enum TuneSetting
        ''' <summary>
        ''' GetTune and SetTune cast these values straight to and from the raw tune register, so
        ''' each number has to stay equal to the controller's own code.
        ''' </summary>
        Off = 0
        On_ = 1
        Park = 2
        At_SP = 3
    End Enum

    ''' <summary>
    ''' GetSetPointTwoMode and SetSetpointTwoMode cast between this enum and the raw register value,
    ''' so the numbers are device codes and must not be renumbered.
    ''' </summary>
    Public Enum SetPointTwoModes
        None = 0
        DvHi = 1
        DvLo = 2
        Band = 3
        FShi = 4
        FSlo = 5
        Cool = 6
    End Enum

    ''' <summary>
    ''' GetSetpointTwoSecondMode and SetSetpointTwoSecondMode cast this enum to and from its
    ''' register, so the numbers are the stored codes.
    ''' </summary>
    Public Enum SetPointSecondModes
        None = 0
        LtCh = 1
        Hold = 2
        LtHo = 3
        nLin = 4
    End Enum

    ''' <summary>
    ''' The number is also the display-resolution bit: One (0) is written as a cleared bit and
    ''' ZeroPointOne (1) as a set bit. GetTemperature formats the reading with no decimal or with
    ''' one decimal to match.
    ''' </summary>
    Public Enum Resolution
        One = 0
        ZeroPointOne = 1
    End Enum

    ''' <summary>
    ''' Each value is also the row index into SensorLimits, so TC_K (4) selects the row -50 to 1200.
    ''' The table has rows for values 0 through Lin5 (15).
    ''' </summary>
    Public Enum SensorType
        None = 0
        TC_B = 1
        TC_E = 2
        TC_J = 3
        TC_K = 4
        TC_L = 5
        TC_N = 6
        TC_R = 7
        TC_S = 8
        TC_T = 9
        RTD = 10
        Lin1 = 11
        Lin2 = 12
        Lin3 = 13
        Lin4 = 14
        Lin5 = 15
        Non = 16
    End Enum

    ''' <summary>
    ''' With F, GetTemperature converts the tenths reading with x*1.8+32 and LoadTempLimits converts
    ''' the setpoint limits the same way. C_Set replaces the sensor-based setpoint range with a
    ''' fixed 0 to 760.
    ''' </summary>
    Public Enum DisplayUnits
        None = 0
        C = 1
        F = 2
        Bar = 3
        PSI = 4
        pH = 5
        RH = 6
        C_Set = 7
    End Enum

    ''' <summary>
    ''' The controller's codes differ from these numbers. GetSetpointOneDevice maps raw 1 to SSD (2)
    ''' and raw 2 to Rly (1), so for both devices the raw code and CInt of this enum disagree.
    ''' </summary>
    Public Enum OutputDevice
        None = 0
        Rly = 1
        SSD = 2
    End Enum

    ''' <summary>
    ''' BurnoutMode, OutputActionUnits, OutputLEDAction and LockUnits below are each cast directly
    ''' from and to one register, so their numbers are the controller's codes.
    ''' </summary>
    Public Enum BurnoutMode
        UpSc = 0
        DnSc = 1
        U1D2 = 2
        D1U2 = 3
    End Enum

    Public Enum OutputActionUnits
        OUT_1r_2d = 0
        OUT_1d_2d = 1
        OUT_1r_2r = 2
        OUT_1d_2r = 3
    End Enum

    Public Enum OutputLEDAction
        LED_1n_2n = 0
        LED_1i_2n = 1
        LED_1n_2i = 2
        LED_1i_2i = 3
    End Enum

    Public Enum LockUnits
        None = 0
        Lev3 = 1
        Lev2 = 2
        All = 3
    End Enum

    ''' <summary>
    ''' GetSetpointRampState and SetSetpointRampState cast this enum from and to the ramp-state
    ''' register.
    ''' </summary>
    Public Enum RampState
        Off = 0
        On_ = 1
        Hold = 2
    End Enum

    ''' <summary>
    ''' Holds the latching or non-latching choice stored in the ramp event structures
    ''' (MyIOInputs.Action and MyIOtemps.Action).
    ''' </summary>
    Public Enum StatesEnum
        Latching = 0
        Non_Latching = 1
    End Enum

    Public Enum TemperatureStates
        Above = 0
        Below = 1
    End Enum

    ''' <summary>
    ''' Controller.ReadUserInput returns this. A reply starting with 0, or any failure, gives Low;
    ''' any other reply gives High.
    ''' </summary>
    Public Enum IOInputStates
        High = 0
        Low = 1
    End Enum

    ''' <summary>
    ''' Controller keeps one of these per I/O position. InitializeIO sets UnKnown as the starting
    ''' value, and an output moves to IO_On or IO_Off only after the controller echoes the command.
    ''' </summary>
    Public Enum IOOutputStates
        UnKnown = 0
        IO_On = 1
        IO_Off = 2
    End Enum

    ''' <summary>
    ''' Controller.PositionLabel builds its label from these member names. It takes the text before
    ''' the first underscore, then the rest, and splits a trailing Timer off, so Model_260Timer is
    ''' shown as "Model:  260 Timer". A new member needs the same Prefix_Rest form to display that
    ''' way; Unknown is the one member without an underscore.
    ''' </summary>
    Public Enum ControllerType
        Model_150 = 0
        Model_150Timer = 1
        Model_210 = 2
        Model_210Timer = 3
        Model_250 = 4
        Model_260Timer = 5
        Model_270 = 6
        Model_280Timer = 7
        Model_310 = 8
        Model_360Timer = 9
        Model_410 = 10
        Model_Gemini = 11
        Model_GeminiCE = 12
        Model_Apollo = 13
        Model_Quad = 14
        Model_HCC130 = 15
        Model_HCC215 = 16
        Model_HCC230 = 17
        Model_DVR200 = 18
        Model_DVR280 = 19
        Model_DVR300 = 20
        Model_DVR380 = 21
        Model_DC1 = 22
        Model_DM100 = 23
        Model_DM230 = 24
        Model_N2GH = 25
        Model_DTC2 = 26
        Model_DTC4 = 27
        Model_DTC6 = 28
        Model_LabS_DM1 = 29
        Model_LabS_DM2 = 30
        Model_LabS_TC1 = 31
        Model_LabS_SCM1 = 32
        Model_Custom = 33
        Unknown = 34
    End Enum

#End Region

#Region " Structures "

    Public Structure MeterNames
        Dim Meter1Name As String
        Dim Meter2Name As String
        Dim Meter3Name As String
        Dim Meter4Name As String
        Dim Meter5Name As String
        Dim Meter6Name As String
    End Structure
#End Region

#Region " Digital Meter Definitions"
    ''' <summary>
    ''' Represents one meter of a controller. It owns its on-screen controls, caches the last values
    ''' read in Data, and talks to bus address Address through the USB object it shares with its
    ''' Controller. Each register accessor makes one exchange and then overwrites CommError, so a
    ''' caller must test CommError right after the call it cares about.
    ''' </summary>
    Public Class DigitalMeter
#Region " Structures "
        ''' <summary>
        ''' Holds the state of one temperature alarm and is driven only by ServiceTemperatureAlarms.
        ''' Armed enables the alarm and IsTriggered marks an active high alarm. IsSupresses keeps
        ''' the low alarm quiet until the temperature has risen 1.0 above its trigger. LockForever,
        ''' once set, stops all alarm servicing for the meter.
        ''' </summary>
        Public Structure Alarm
            Dim TriggerValue As Double
            Dim Armed As Boolean
            Dim IsTriggered As Boolean
            Dim IsSupresses As Boolean
            Dim Action As AlarmActions
            Dim SetPointWhenAlarmOccured As Double
            Dim LockForever As Boolean
        End Structure

        ''' <summary>
        ''' Decides whether a high alarm latches by setting LockForever, or re-arms once the
        ''' temperature falls more than 0.5 below its trigger.
        ''' </summary>
        Public Enum AlarmActions
            Latching = 0
            NonLatching = 1
        End Enum

        ''' <summary>
        ''' Describes one ramp input event. InitializeRampData sets Input to -1 and IsLoaded to
        ''' False in every slot.
        ''' </summary>
        Public Structure MyIOInputs
            Dim Input As Integer
            Dim InputState As IOInputStates
            Dim Output As Integer
            Dim Setpoint As Double
            Dim SetpointMemory As Double
            Dim OutputState As IOOutputStates
            Dim Action As StatesEnum
            Dim IsLoaded As Boolean
            Dim EventHasBeenRespondedTo As Boolean

        End Structure

        ''' <summary>
        ''' Describes one ramp temperature event. InitializeRampData sets Output to -1 and IsLoaded
        ''' to False in every slot.
        ''' </summary>
        Public Structure MyIOtemps

            Dim IsLoaded As Boolean

            Dim Condition As TemperatureStates
            Dim Temperature As Double
            Dim Output As Integer
            Dim OutputState As IOOutputStates
            Dim Action As StatesEnum
            Dim Suppressed As Boolean
            Dim EventHasBeenRespondedTo As Boolean
        End Structure

        ''' <summary>
        ''' Caches the meter's last known values. Temperature is converted to Fahrenheit when Units
        ''' is F, but Setpoint is the raw register in tenths with no conversion. SensorMinimum and
        ''' SensorMaximum are copied unconverted from the SensorLimits row.
        ''' </summary>
        Public Structure Parameters
            Dim Temperature As Double
            Dim Units As DisplayUnits
            Dim Setpoint As Double
            Dim PowerPercent As Integer
            Dim Sensor As SensorType
            Dim SensorMaximum As Double
            Dim SensorMinimum As Double
            Dim MaximumSetpoint As Double
            Dim MinimumSetpoint As Double
            Dim DisplayResolution As Resolution
            Dim SetpointTwoDevice As OutputDevice
            Dim PercentPowerPropTime As Double
        End Structure

        ''' <summary>
        ''' Describes one ramp step. InitializeRampData sets IO_Output to -1 in all 16 step slots.
        ''' </summary>
        Public Structure RampProtoData
            Dim StartTemp As Double
            Dim EndTemp As Double
            Dim Rate_degHr As Double
            Dim StepDeltaTemp As Double
            Dim StepDurationSeconds As Double
            Dim RampEndTime As DateTime
            Dim HoldDurationSeconds As Double
            Dim HoldIsActive As Boolean
            Dim StepHasData As Boolean
            Dim PercentPower As Integer
            Dim WaitForSetpoint As Boolean
            Dim WaitForSetpointIsActive As Boolean
            Dim WaitForSetpointStartTime As DateTime
            Dim IO_Output As Integer
            Dim IO_State As IOOutputStates
        End Structure

        ''' <summary>
        ''' Holds the meter's ramp program. InitializeRampData sizes RampData to 16 steps (indices 0
        ''' to 15) and each event array to 6 slots, and gives each array a Protected twin that is
        ''' sized and cleared the same way.
        ''' </summary>
        Public Structure RampPrototype
            Dim IsRunning As Boolean
            Dim IsLoaded As Boolean
            Dim IsPaused As Boolean
            Dim CurrentStep As Integer
            Dim RampData() As RampProtoData
            Dim ProtectedRampData() As RampProtoData
            Dim LastRampAcessTime As DateTime
            Dim UserIO_InputEvents() As MyIOInputs
            Dim ProtectedUserIO_InputEvents() As MyIOInputs
            Dim UserIO_TemperatureEvents() As MyIOtemps
            Dim ProtectedUserIO_TemperatureEvents() As MyIOtemps
        End Structure

        ''' <summary>
        ''' Holds one register/value pair for the array overloads of WriteRegister and
        ''' WriteBitRegister, which stop at the first entry whose Register is 0 or less.
        ''' </summary>
        Public Structure RegisterData
            Dim Register As Integer
            Dim Value As Integer
        End Structure

#End Region
        '       SENSOR LIMITS     
        Public ReadOnly SensorLimits(,) As Double = New Double(,) _
        {{0.0, 0},
         {0, 1800},
         {0, 600},
         {0, 800},
         {-50, 1200},
         {0, 800},
         {-50, 1200},
         {0, 1600},
         {0, 1600},
         {-200, 250},
         {-200, 400},
         {0, 400},
         {-25, 400},
         {0, 3000},
         {-250, 3000},
         {0, 3000}}

       
        ''' <summary>
        ''' Public backing field of EditingParameters. While it is True, GetTemperature skips the
        ''' register read and shows Edit, MouseDown ignores left clicks on the hot spots, and
        ''' MouseUp leaves RunSetpointFlag alone.
        ''' </summary>
        Public ParametersInEdit As Boolean
        ''' <summary>
        ''' Backing field of EditingSetpoint. The decrement and increment hot spots on the meter
        ''' image act only while it is True.
        ''' </summary>
        Public SetpointInEdit As Boolean

        Public Data As Parameters
        ''' <summary>
        ''' WithEvents lets MeterPhoto_MouseDown, MeterPhoto_MouseUp, RedStar_MouseUp and
        ''' txbTemperature_MouseUp below handle these controls' mouse events.
        ''' </summary>
        Public WithEvents MeterPhoto As New PictureBox
        Public WithEvents RedStar As New PictureBox
        Public WithEvents txbTemperature As New TextBox
        Public txbName As New TextBox
        Public txbLogLetter As New TextBox
        Public txbRampLetter As New TextBox

        Public txbRampInfoPanel As New TextBox
        ''' <summary>
        ''' Bus address written into byte 0 of every frame. Controller gives its first meter 1, its
        ''' second 2, and so on.
        ''' </summary>
        Public Address As Integer

        Public Ramp As RampPrototype
        ''' <summary>
        ''' USB link shared with the owning Controller; every register exchange in this class goes
        ''' through its Send.
        ''' </summary>
        Private USB As FTDI
        Private MyName As String
        Public LowTempAlarm As Alarm
        Public HighTempAlarm As Alarm
        ''' <summary>
        ''' Each register accessor sets or clears this from its latest reply. GetTemperature also
        ''' uses its own result to set IsPowered and to attach or remove the context menu.
        ''' </summary>
        Public CommError As Boolean
        ''' <summary>
        ''' The constructor sets this to 0 when the first temperature read succeeds and to 6 when it
        ''' fails.
        ''' </summary>
        Private CommErrorCount As Integer
        Public MyController As Controller
        ''' <summary>
        ''' The meter counts as present only while this is True: the click handlers ignore unpowered
        ''' meters, and GetTemperature updates the flag on every read.
        ''' </summary>
        Public IsPowered As Boolean
        ''' <summary>
        ''' While this is True, RunSetpointUp or RunSetpointDown keeps stepping the displayed
        ''' setpoint; MeterPhoto_MouseUp clears it to end the loop.
        ''' </summary>
        Private RunSetpointFlag As Boolean

        ''' <summary>
        ''' Top-left corner of the meter image on the tab; DisplayMeterPhoto positions every other
        ''' control relative to it.
        ''' </summary>
        Public Location As Point

        Private IsLoggingData As Boolean
        Private IsRampingData As Boolean

        ''' <summary>
        ''' Builds and shows the meter, then probes the controller. Units are read before
        ''' LoadTempLimits because the setpoint limits depend on them. Resolution is set to
        ''' ZeroPointOne before the first GetTemperature so that reading shows one decimal. The
        ''' result of that first read decides whether the meter starts powered with its context menu
        ''' or marked Not Active.
        ''' </summary>
        Public Sub New(ByRef myFTDI As FTDI,
                       ByRef mycont As Controller,
                       ByVal myAdd As Integer,
                       ByVal loc As Point)
            Dim myPath As String
            USB = myFTDI
            MyController = mycont
            Address = myAdd
            Location = loc
            ' Each meter starts with its controller's sensor type, which selects the SensorLimits
            ' row used by LoadTempLimits below.
            Data.Sensor = mycont.MyTC

            IsLoggingData = False

            ' Goes through the IsRamping setter, so the ramp letter starts blue and empty and the
            ' info panel starts behind the image.
            InitializeRampData()

            myPath = Application.StartupPath

            ' Both images are loaded from the application's startup folder. If either file is
            ' missing, the user is told and Application.Exit is called.
            Try
                MeterPhoto.Image = Image.FromFile(IO.Path.Combine(myPath, "meter.jpg"))
                RedStar.Image = Image.FromFile(IO.Path.Combine(myPath, "redstar.jpg"))
            Catch ex As Exception
                MessageBox.Show("Meter image file can not be found.Application will exit.",
                                "File Location Error",
                                MessageBoxButtons.OK, MessageBoxIcon.Error,
                                MessageBoxDefaultButton.Button1)
                Application.Exit()
            End Try
            ' These fixed sizes match the hot spots tested in MeterPhoto_MouseDown and the offsets
            ' used in DisplayMeterPhoto: a 167 by 104 image and a 19 by 19 star.
            MeterPhoto.Size = New System.Drawing.Size(167, 104)
            RedStar.Size = New System.Drawing.Size(19, 19)

            txbRampInfoPanel.BackColor = Color.FromArgb(22, 142, 55)
            txbRampInfoPanel.ForeColor = Color.White

            txbRampInfoPanel.Location = New Point(460, 36)
            txbRampInfoPanel.Multiline = True
            txbRampInfoPanel.Size = New System.Drawing.Size(160, 34)
            txbRampInfoPanel.Font = New Font("Nina", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

            ' All seven controls go onto the main form's digital-meter tab; DeleteMeter and
            ' ReCreateMeter remove and re-add exactly this set.
            With frmMain.tabDigitalMeter
                .Controls.Add(MeterPhoto)
                .Controls.Add(RedStar)
                .Controls.Add(txbTemperature)
                .Controls.Add(txbName)
                .Controls.Add(txbLogLetter)
                .Controls.Add(txbRampLetter)

                .Controls.Add(txbRampInfoPanel)
            End With
            DisplayMeterPhoto()
            ' Sets the z-order. The star and the ramp panel sit behind the meter image until
            ' BeginEditSetpoint or the IsRamping setter brings them forward, and the text boxes
            ' sit in front of the image.
            RedStar.SendToBack()
            txbLogLetter.BringToFront()
            txbRampLetter.BringToFront()
            txbName.BringToFront()
            txbTemperature.BringToFront()
            txbRampInfoPanel.SendToBack()

            txbTemperature.TextAlign = HorizontalAlignment.Right
            MeterPhoto.Refresh()
            txbName.BackColor = Color.Blue
            txbName.ForeColor = Color.White
            txbName.BorderStyle = BorderStyle.None
            txbName.Size = New System.Drawing.Size(136, 13)
            txbName.ReadOnly = True

            txbLogLetter.BackColor = Color.Blue
            txbLogLetter.ForeColor = Color.White
            txbLogLetter.BorderStyle = BorderStyle.None
            txbLogLetter.Size = New System.Drawing.Size(14, 13)
            txbLogLetter.ReadOnly = True

            txbRampLetter.BackColor = Color.Blue
            txbRampLetter.ForeColor = Color.White
            txbRampLetter.BorderStyle = BorderStyle.None
            txbRampLetter.Size = New System.Drawing.Size(14, 13)
            txbRampLetter.ReadOnly = True

            txbTemperature.BorderStyle = BorderStyle.None
            txbTemperature.Font = New Font("Times New Roman", 30, FontStyle.Bold, GraphicsUnit.Point)
            txbTemperature.ForeColor = Color.LimeGreen
            txbTemperature.BackColor = Color.Black
            txbTemperature.Size = New System.Drawing.Size(136, 46)
            txbTemperature.ReadOnly = True
            ' Mono gives a TextBox a menu of its own (Undo, Cut, Copy...) and shows it in place of the
            ' ContextMenuStrip, so it is dropped for the meters' menu to open on a right click.
            txbTemperature.ContextMenu = Nothing
            ParametersInEdit = False
            SetpointInEdit = False
            'Init Alarms
            LowTempAlarm.Armed = False
            ' The low alarm starts suppressed, so it cannot fire until ServiceTemperatureAlarms
            ' has seen the temperature at least 1.0 above its trigger.
            LowTempAlarm.IsSupresses = True
            LowTempAlarm.IsTriggered = False
            LowTempAlarm.LockForever = False

            HighTempAlarm.Armed = False
            HighTempAlarm.IsTriggered = False
            HighTempAlarm.LockForever = False

            ' Set before the first GetTemperature so that reading is formatted with one decimal.
            ' The device's own resolution is read only if that first read succeeds.
            Data.DisplayResolution = Resolution.ZeroPointOne
            ' In test mode GetRegister answers 3 for every register, so Units becomes Bar and the
            ' setpoint limits are taken unconverted from the table.
            Data.Units = GetUnits()
            Data.PercentPowerPropTime = -1 'flag as not read yet
            LoadTempLimits(mycont.MyTC, Data.Units)

            ' The first temperature read also serves as the presence check for this address.
            GetTemperature()
            If CommError = False Then
                IsPowered = True
                txbTemperature.ContextMenuStrip = frmMain.cmsMeters
                CommErrorCount = 0
                Data.DisplayResolution = GetDisplayResolution()
            Else
                txbTemperature.Text = "- - - -"
                txbName.Text = "Not Active"
                IsPowered = False
                CommErrorCount = 6
            End If
        End Sub

        ''' <summary>
        ''' Clears the ramp program and stops ramping. ReDim with upper bounds 15 and 5 gives 16
        ''' step slots and 6 event slots. A value of -1 in IO_Output, Input or Output marks a slot
        ''' as having no channel, and the working and Protected arrays are reset identically.
        ''' </summary>
        Public Sub InitializeRampData()
            Dim i As Integer
            ' Goes through the IsRamping property, so the R indicator is cleared and the info
            ' panel is sent behind the meter image.
            IsRamping = False
            Ramp.IsRunning = False
            Ramp.IsLoaded = False
            Ramp.IsPaused = False
            ReDim Ramp.RampData(15)
            ReDim Ramp.ProtectedRampData(15)
            ReDim Ramp.UserIO_InputEvents(5)
            ReDim Ramp.ProtectedUserIO_InputEvents(5)
            ReDim Ramp.UserIO_TemperatureEvents(5)
            ReDim Ramp.ProtectedUserIO_TemperatureEvents(5)

            For i = 0 To 15
                Ramp.RampData(i).IO_Output = -1
                Ramp.ProtectedRampData(i).IO_Output = -1
            Next i
            For i = 0 To 5

                Ramp.UserIO_InputEvents(i).Input = -1
                Ramp.ProtectedUserIO_InputEvents(i).Input = -1
                Ramp.UserIO_InputEvents(i).IsLoaded = False
                Ramp.ProtectedUserIO_InputEvents(i).IsLoaded = False

                Ramp.UserIO_TemperatureEvents(i).Output = -1
                Ramp.ProtectedUserIO_TemperatureEvents(i).Output = -1
                Ramp.UserIO_TemperatureEvents(i).IsLoaded = False
                Ramp.ProtectedUserIO_TemperatureEvents(i).IsLoaded = False
            Next
        End Sub

        ''' <summary>
        ''' Takes this meter's seven controls off the tab without disposing them, so ReCreateMeter
        ''' can put the same controls back.
        ''' </summary>
        Public Sub DeleteMeter()
            frmMain.tabDigitalMeter.Controls.Remove(MeterPhoto)
            frmMain.tabDigitalMeter.Controls.Remove(RedStar)

            frmMain.tabDigitalMeter.Controls.Remove(txbTemperature)
            frmMain.tabDigitalMeter.Controls.Remove(txbName)
            frmMain.tabDigitalMeter.Controls.Remove(txbLogLetter)
            frmMain.tabDigitalMeter.Controls.Remove(txbRampLetter)
            frmMain.tabDigitalMeter.Controls.Remove(txbRampInfoPanel)
        End Sub

        ''' <summary>
        ''' Adds the controls back and repeats the constructor's z-order calls, so the star and ramp
        ''' panel go behind the image and the text boxes in front of it again.
        ''' </summary>
        Public Sub ReCreateMeter()
            frmMain.tabDigitalMeter.Controls.Add(MeterPhoto)
            frmMain.tabDigitalMeter.Controls.Add(RedStar)

            frmMain.tabDigitalMeter.Controls.Add(txbTemperature)
            frmMain.tabDigitalMeter.Controls.Add(txbName)
            frmMain.tabDigitalMeter.Controls.Add(txbLogLetter)
            frmMain.tabDigitalMeter.Controls.Add(txbRampLetter)
            frmMain.tabDigitalMeter.Controls.Add(txbRampInfoPanel)

            RedStar.SendToBack()
            txbLogLetter.BringToFront()
            txbRampLetter.BringToFront()
            txbName.BringToFront()
            txbTemperature.BringToFront()
            txbRampInfoPanel.SendToBack()
        End Sub

        ''' <summary>
        ''' Places every control at a fixed offset from Location. For example, with Location (190,
        ''' 30) the temperature box lands at (194, 50) and the star at (207, 105). The star's offset
        ''' puts it over the first hot spot that MeterPhoto_MouseDown checks.
        ''' </summary>
        Public Sub DisplayMeterPhoto()
            MeterPhoto.Location = Location
            RedStar.Location = New Point(Location.X + 17, Location.Y + 75)
            txbName.Location = New Point(Location.X + 3, Location.Y)
            txbTemperature.Location = New Point(Location.X + 4, Location.Y + 20)
            txbLogLetter.Location = New Point(Location.X + 153, Location.Y)
            txbRampLetter.Location = New Point(Location.X + 139, Location.Y)
            txbRampInfoPanel.Location = New Point(Location.X + 3, Location.Y + 66)
        End Sub

        ''' <summary>
        ''' Setting the property both stores the flag and shows it: a red box with L while logging,
        ''' and an empty blue box otherwise.
        ''' </summary>
        Public Property IsLogging() As Boolean
            Get
                Return IsLoggingData
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    txbLogLetter.BackColor = Color.Red
                    txbLogLetter.Text = " L"
                Else
                    txbLogLetter.BackColor = Color.Blue
                    txbLogLetter.Text = ""
                End If
                IsLoggingData = Value
            End Set
        End Property

        ''' <summary>
        ''' Turning ramping on resets the info panel to the first-step text and brings it in front
        ''' of the meter image. Turning it off only hides the panel and leaves its text as it was.
        ''' </summary>
        Public Property IsRamping() As Boolean
            Get
                Return IsRampingData
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    txbRampLetter.BackColor = Color.Red
                    txbRampLetter.Text = " R"
                    txbRampInfoPanel.Text = "Step 1" & vbCrLf & "SP = "
                    txbRampInfoPanel.BringToFront()
                    IsRampingData = True
                Else
                    txbRampLetter.BackColor = Color.Blue
                    txbRampLetter.Text = ""
                    txbRampInfoPanel.SendToBack()
                    IsRampingData = False
                End If
            End Set
        End Property

        ''' <summary>
        ''' Fills the sensor and setpoint limits from the SensorLimits row for mytype, where column
        ''' 0 is the minimum and column 1 the maximum. Sensor limits stay in the table's units.
        ''' Setpoint limits are converted for F and fixed at 0 to 760 for C_Set. Example: TC_K (-50,
        ''' 1200) with F gives setpoints -58 to 2192, while the sensor limits remain -50 to 1200.
        ''' </summary>
        Public Sub LoadTempLimits(ByVal mytype As SensorType, ByVal myUnit As DisplayUnits)
            Data.SensorMaximum = SensorLimits(mytype, 1)
            Data.SensorMinimum = SensorLimits(mytype, 0)

            If myUnit = DisplayUnits.C_Set Then
                Data.MaximumSetpoint = 760
                Data.MinimumSetpoint = 0
            ElseIf myUnit = DisplayUnits.F Then
                Data.MaximumSetpoint = SensorLimits(mytype, 1) * 1.8 + 32
                Data.MinimumSetpoint = SensorLimits(mytype, 0) * 1.8 + 32
            Else
                Data.MaximumSetpoint = SensorLimits(mytype, 1)
                Data.MinimumSetpoint = SensorLimits(mytype, 0)
            End If
        End Sub

        Public Property EditingParameters() As Boolean
            Get
                Return ParametersInEdit
            End Get
            Set(ByVal Value As Boolean)
                ParametersInEdit = Value
            End Set
        End Property

        Public Property EditingSetpoint() As Boolean
            Get
                Return SetpointInEdit
            End Get
            Set(ByVal Value As Boolean)
                SetpointInEdit = Value
            End Set
        End Property

        ''' <summary>
        ''' Stores the name, then shows it in the name box. An exception while updating the box is
        ''' ignored, so the stored name is still kept.
        ''' </summary>
        Public Property Name() As String
            Get
                Return MyName
            End Get
            Set(ByVal Value As String)
                MyName = Value
                Try
                    txbName.Text = Value
                Catch ex As Exception

                End Try

            End Set
        End Property

        ''' <summary>
        ''' Checks Data.Temperature against both alarms after each good temperature read. When an
        ''' alarm fires, it records the current setpoint and drives the setpoint down to
        ''' MinimumSetpoint. A latching high alarm, or any low alarm, sets LockForever, after which
        ''' this method returns at once for both alarms.
        ''' </summary>
        Private Sub ServiceTemperatureAlarms()
            ' A lock on either alarm also freezes the other, because both checks come after this
            ' early exit.
            If HighTempAlarm.LockForever = True Or LowTempAlarm.LockForever = True Then Exit Sub

            If HighTempAlarm.Armed = True Then
                ' Example with TriggerValue 100: the alarm fires at 100.0 and the reading turns
                ' red. A non-latching alarm clears only once the temperature is below 99.5, and
                ' clearing restores the saved setpoint.
                If Data.Temperature >= HighTempAlarm.TriggerValue Then
                    'Alert        
                    txbTemperature.ForeColor = Color.Red
                    ' IsTriggered limits the save-and-lower step to once per excursion, so later
                    ' readings above the trigger do not overwrite the saved setpoint with the
                    ' lowered one.
                    If HighTempAlarm.IsTriggered = False Then
                        HighTempAlarm.IsTriggered = True
                        ' GetSetpoint reads the controller. If that read fails it returns the last
                        ' cached Data.Setpoint, and that cached value is what gets restored later.
                        HighTempAlarm.SetPointWhenAlarmOccured = GetSetpoint()
                        SetSetpoint(Data.MinimumSetpoint)
                        ' A latching high alarm sets LockForever, so it never re-arms and the
                        ' setpoint is restored only by Reset Alarm.
                        If HighTempAlarm.Action = AlarmActions.Latching Then
                            HighTempAlarm.LockForever = True
                        End If
                    End If
                ElseIf HighTempAlarm.IsTriggered = True Then
                    'Allowed to re-arm	
                    If Data.Temperature < HighTempAlarm.TriggerValue - 0.5 Then
                        HighTempAlarm.IsTriggered = False
                        'left in alarm and went below hysterises
                        SetSetpoint(HighTempAlarm.SetPointWhenAlarmOccured)
                        txbTemperature.ForeColor = Color.LimeGreen
                    End If
                End If
            End If

            If LowTempAlarm.Armed = True Then
                ' Example with TriggerValue 20: the low alarm stays suppressed until the reading
                ' reaches 21.0 once. After that, any reading at or below 20.0 turns the text red,
                ' lowers the setpoint and locks alarm handling.
                If Data.Temperature <= LowTempAlarm.TriggerValue Then
                    'Alert
                    If LowTempAlarm.IsSupresses = False Then
                        txbTemperature.ForeColor = Color.Red
                        LowTempAlarm.SetPointWhenAlarmOccured = GetSetpoint()
                        SetSetpoint(Data.MinimumSetpoint)
                        LowTempAlarm.LockForever = True
                        LowTempAlarm.IsTriggered = True 'to prevent server flucuation in alarm turning on or off
                    End If
                ElseIf LowTempAlarm.IsSupresses = True Then
                    'allowed to re-arm
                    If Data.Temperature >= LowTempAlarm.TriggerValue + 1.0 Then
                        LowTempAlarm.IsSupresses = False
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Reads the temperature register, a signed value in tenths, and updates the display, power
        ''' state and alarms. Raw values of -2501 or below, including the -32768 that GetRegister
        ''' returns on failure, count as a communication error. Example: raw 253 gives 25.3, or 77.5
        ''' with units F (25.3*1.8+32 = 77.54). While parameters are being edited no read is made
        ''' and the last cached temperature is returned.
        ''' </summary>
        Public Function GetTemperature() As Double
            Dim temp As Double
            If EditingParameters = False Then
                temp = GetRegister(&H1C)
                If temp > -2501 Then
                    Data.Temperature = temp / 10.0
                    If Data.Units = DisplayUnits.F Then
                        Data.Temperature = Data.Temperature * 1.8 + 32.0
                    End If
                    If Data.DisplayResolution = Resolution.One Then
                        txbTemperature.Text = Data.Temperature.ToString("0")
                    Else
                        txbTemperature.Text = Data.Temperature.ToString("0.0")
                    End If
                    ' Alarms are serviced only after a good reading, so a failed read never
                    ' triggers or clears an alarm.
                    ServiceTemperatureAlarms()
                    CommError = False
                    IsPowered = True
                    ' The context menu is attached while the controller answers and removed on
                    ' failure, so menu actions are not offered for a silent meter.
                    txbTemperature.ContextMenuStrip = frmMain.cmsMeters
                Else
                    CommError = True
                    IsPowered = False
                    txbTemperature.ContextMenuStrip = Nothing
                    ' On failure the cached Data.Temperature is left as it was and is still
                    ' returned.
                    txbTemperature.Text = "- - - -"
                End If
            Else
                txbTemperature.Text = "Edit"
            End If
            Return Data.Temperature
        End Function

        ''' <summary>
        ''' Clamps the value to the current setpoint limits and writes it in tenths; Data.Setpoint
        ''' changes only when the write is confirmed. CInt rounds half to even, so 37.25 is sent as
        ''' 372 and 37.75 as 378.
        ''' </summary>
        Public Sub SetSetpoint(ByVal value As Double)
            value = EnforceLimits(value, Data.MinimumSetpoint, Data.MaximumSetpoint)
            If WriteRegister(&H7F, CInt(value * 10.0)) = True Then
                Data.Setpoint = value
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        ''' <summary>
        ''' Reads the setpoint in tenths, divides by 10 and caches it, with no Fahrenheit
        ''' conversion. On a failed read it returns the previous cached setpoint and sets CommError.
        ''' </summary>
        Public Function GetSetpoint() As Double
            Dim temp As Double
            temp = GetRegister(&H7F)
            If temp >= -2501 Then
                Data.Setpoint = temp / 10.0
                CommError = False
            Else
                CommError = True
            End If
            Return Data.Setpoint
        End Function

        ''' <summary>
        ''' Enum getters like this one cast the raw value even when the read failed, so a failure
        ''' yields -32768 cast to the enum; CommError is the only sign of the failure.
        ''' </summary>
        Public Function GetTune() As TuneSetting
            Dim temp As Short
            temp = GetRegister(&H189)
            If temp >= 0 Then
                CommError = False
            Else
                CommError = True
            End If
            Return CType(temp, TuneSetting)
        End Function

        ''' <summary>
        ''' Enum setters pass the enum's number unchanged as the register value.
        ''' </summary>
        Public Sub SetTune(ByVal value As TuneSetting)
            If WriteRegister(&H189, value) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        ''' <summary>
        ''' The band is stored in tenths. A negative raw value is reported through CommError but is
        ''' still divided by 10 and returned.
        ''' </summary>
        Public Function GetBand() As Double
            Dim temp As Double
            temp = GetRegister(&H85)
            If temp >= 0 Then
                CommError = False
            Else
                CommError = True
            End If
            Return (temp / 10.0)
        End Function

        ''' <summary>
        ''' The upper limit is a quarter of the sensor maximum. For TC_K (1200) the band is held to
        ''' 0.1 through 300.0, written as 1 through 3000.
        ''' </summary>
        Public Sub SetBand(ByVal value As Double)
            value = EnforceLimits(value, 0.1, Data.SensorMaximum / 4)
            If WriteRegister(&H85, CInt(value * 10.0)) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        ''' <summary>
        ''' The register packs two ranges: raw 0 to 99 are tenths (0.0 to 9.9), and raw 100 and
        ''' above are whole units plus 90. Example: raw 45 gives 4.5, raw 99 gives 9.9, raw 100
        ''' gives 10 and raw 150 gives 60.
        ''' </summary>
        Public Function GetIntegralTime() As Double
            Dim temp As Double
            temp = GetRegister(&H18B)
            If temp >= 0 Then
                If temp <= 99 Then
                    temp = temp / 10
                Else
                    temp = temp - 90
                End If
                CommError = False
            Else
                CommError = True
            End If
            Return temp
        End Function

        ''' <summary>
        ''' Reverses GetIntegralTime's packing after clamping to 0 through 60: 4.5 is written as 45
        ''' and 25 as 115. A value between 9.9 and 10 falls into the upper range and rounds, so 9.95
        ''' is written as CInt(99.95) = 100 and reads back as 10.
        ''' </summary>
        Public Sub SetIntegralTime(ByVal value As Double)
            Dim writevalue As Integer
            value = EnforceLimits(value, 0, 60)
            If value <= 9.9 Then
                writevalue = CInt(value * 10)
            Else
                writevalue = CInt(value + 90)
            End If
            If WriteRegister(&H18B, writevalue) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        ''' <summary>
        ''' The derivative time is a plain integer register; the setter below holds it to 1 through
        ''' 200.
        ''' </summary>
        Public Function GetDerivativeTime() As Integer
            Dim temp As Short
            temp = GetRegister(&H18C)
            If temp >= 0 Then
                CommError = False
            Else
                CommError = True
            End If
            Return temp
        End Function

        Public Sub SetDerivativeTime(ByVal value As Integer)
            value = EnforceLimits(value, 1, 200)
            If WriteRegister(&H18C, value) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        ''' <summary>
        ''' The register holds twice the value, giving half-unit steps. Raw 0 counts as an error
        ''' here, unlike in the getters that accept 0.
        ''' </summary>
        Public Function GetDAC() As Double
            Dim temp As Double
            temp = GetRegister(&H18A)
            If temp > 0 Then
                CommError = False
            Else
                CommError = True
            End If
            Return (temp / 2)
        End Function

        ''' <summary>
        ''' Clamps to 0.5 through 5 and doubles, so 2.3 is written as CInt(4.6) = 5 and reads back
        ''' as 2.5.
        ''' </summary>
        Public Sub SetDAC(ByVal value As Double)
            value = EnforceLimits(value, 0.5, 5)

            If WriteRegister(&H18A, CInt(value * 2)) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        ''' <summary>
        ''' Uses the same two-range packing as GetIntegralTime: raw up to 99 is tenths, and higher
        ''' raw values are the value plus 90.
        ''' </summary>
        Public Function GetCycleTime() As Double
            Dim temp As Double
            temp = GetRegister(&H18D)
            If temp >= 0 Then
                If temp <= 99 Then
                    temp = temp / 10
                Else
                    temp = temp - 90
                End If
                CommError = False
            Else
                CommError = True
            End If
            Return temp
        End Function

        ''' <summary>
        ''' Clamps to 0 through 81, so the largest raw value written is 171. The single-line If
        ''' reuses value for the packed number: 2.5 becomes 25 and 30 becomes 120.
        ''' </summary>
        Public Sub SetCycleTime(ByVal value As Double)
            value = EnforceLimits(value, 0, 81)
            If value <= 9.9 Then value = value * 10 Else value = value + 90
            If WriteRegister(&H18D, CInt(value)) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        ''' <summary>
        ''' The offset is a signed tenths value, so only the -32768 failure value counts as an
        ''' error.
        ''' </summary>
        Public Function GetOffset() As Double
            Dim temp As Double
            temp = GetRegister(&H83)
            If temp > -32768 Then
                CommError = False
            Else
                CommError = True
            End If
            Return (temp / 10.0)
        End Function

        ''' <summary>
        ''' Limits the offset to plus or minus half the band, read live from the controller.
        ''' Example: a band of 10.0 allows -5.0 through 5.0, written as -50 through 50, and a
        ''' negative value is sent as its two's-complement bytes. The GetBand call costs an extra
        ''' exchange and sets CommError before the write does.
        ''' </summary>
        Public Sub SetOffset(ByVal value As Double)
            Dim temp As Double
            temp = GetBand()
            value = EnforceLimits(value, -temp / 2.0, temp / 2.0)
            If WriteRegister(&H83, CInt(value * 10.0)) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        ''' <summary>
        ''' Reads a single bit, so the valid results are 0 and 1. GetBitRegister's -32768 failure
        ''' value falls outside them and sets CommError.
        ''' </summary>
        Public Function GetSetpointLock() As Integer
            Dim temp As Short
            temp = GetBitRegister(&H28)
            If temp = 0 Or temp = 1 Then
                CommError = False
            Else
                CommError = True
            End If
            Return temp
        End Function

        Public Sub SetSetpointLock(ByVal value As Integer)
            If WriteBitRegister(&H28, value) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        Public Function GetSetpointRampRate() As Integer
            Dim temp As Short
            temp = GetRegister(&H2D0)
            If temp >= 0 Then
                CommError = False
            Else
                CommError = True
            End If
            Return temp
        End Function

        ''' <summary>
        ''' Quantises the rate before writing it. Values up to 100 are kept as given, 101 to 1000 go
        ''' to the nearest 5, 1001 to 9990 go to the nearest 10, and anything above is capped at
        ''' 9990. Examples: 102 becomes 100, 103 becomes 105, 1234 becomes 1230 and 1235 becomes
        ''' 1240.
        ''' </summary>
        Public Sub SetSetpointRampRate(ByVal value As Integer)
            If value < 0 Then value = 0
            If value > 100 And value <= 1000 Then value = ((value + 2) \ 5) * 5
            If value > 1000 And value <= 9990 Then value = ((value + 5) \ 10) * 10
            If value > 9990 Then value = 9990
            If WriteRegister(&H2D0, value) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        Public Function GetSetpointRampState() As RampState
            Dim temp As Short
            temp = GetRegister(&H3D4)
            If temp >= 0 Then
                CommError = False
            Else
                CommError = True
            End If
            Return CType(temp, RampState)
        End Function

        Public Sub SetSetpointRampState(ByVal value As RampState)
            If WriteRegister(&H3D4, value) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        ''' <summary>
        ''' Positive raw values are tenths, truncated to whole numbers by integer division. Zero and
        ''' negative values down to -256 are returned unchanged, and anything lower is a
        ''' communication error.
        ''' </summary>
        Public Function GetSoakTime() As Integer
            Dim temp As Integer
            temp = GetRegister(&H2D2)
            If temp >= -256 Then
                If temp > 0 Then temp = temp \ 10
                CommError = False
            Else
                CommError = True
            End If
            Return temp
        End Function

        ''' <summary>
        ''' -256 skips clamping and is written as is. Other values are clamped to 0 through 1440 and
        ''' stored times ten, in coarser steps at the top: 1 to 120 exactly, 121 to 300 to the
        ''' nearest 5, above 300 to the nearest 10. Examples: 90, 123 and 305 are written as 900,
        ''' 1250 and 3100, which GetSoakTime reads back as 90, 125 and 310. The top value 1440 gives
        ''' 14400, inside the signed 16-bit range.
        ''' </summary>
        Public Sub SetSoakTime(ByVal value As Integer)
            If value <> -256 Then
                value = EnforceLimits(value, 0, 1440)
                If value > 300 Then
                    value = ((value + 5) \ 10) * 100
                ElseIf value > 120 Then
                    value = ((value + 2) \ 5) * 50
                ElseIf value >= 1 Then
                    value = value * 10
                End If
            End If
            If WriteRegister(&H2D2, value) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        ''' <summary>
        ''' The second setpoint is a signed tenths value, so only the failure value -32768 is
        ''' treated as an error.
        ''' </summary>
        Public Function GetSetpoint2() As Double
            Dim temp As Double
            temp = GetRegister(&H81)
            If temp > -32768 Then
                CommError = False
            Else
                CommError = True
            End If
            Return (temp / 10.0)
        End Function

        ''' <summary>
        ''' Clamped to the current setpoint limits, as SetSetpoint, then sent in tenths.
        ''' </summary>
        Public Sub SetSetpoint2(ByVal value As Double)
            value = EnforceLimits(value, Data.MinimumSetpoint, Data.MaximumSetpoint)
            If WriteRegister(&H81, CInt(value * 10.0)) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        ''' <summary>
        ''' A raw value of 0 or less sets CommError, but the raw value divided by 10 is still
        ''' returned.
        ''' </summary>
        Public Function GetBand2() As Double
            Dim temp As Double
            temp = GetRegister(&H87)
            If temp > 0 Then
                CommError = False
            Else
                CommError = True
            End If
            Return temp / 10.0
        End Function

        ''' <summary>
        ''' Unlike SetBand, band 2 is capped at Data.MaximumSetpoint rather than at a fraction of
        ''' the sensor range.
        ''' </summary>
        Public Sub SetBand2(ByVal value As Double)
            value = EnforceLimits(value, 0.1, Data.MaximumSetpoint)
            If WriteRegister(&H87, CInt(value * 10.0)) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        ''' <summary>
        ''' Uses the same packing as GetCycleTime, on a register of its own.
        ''' </summary>
        Public Function GetCycleTime2() As Double
            Dim temp As Double
            temp = GetRegister(&H18E)
            If temp >= 0 Then
                If temp <= 99 Then
                    temp = temp / 10
                Else
                    temp = temp - 90
                End If
                CommError = False
            Else
                CommError = True
            End If
            Return temp
        End Function

        ''' <summary>
        ''' Applies the same clamping and packing as SetCycleTime.
        ''' </summary>
        Public Sub SetCycleTime2(ByVal value As Double)
            value = EnforceLimits(value, 0, 81)
            If value <= 9.9 Then value = value * 10 Else value = value + 90
            If WriteRegister(&H18E, CInt(value)) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        Public Function GetManualOutputPower() As Integer
            Dim temp As Short
            temp = GetRegister(&H18F)
            If temp >= 0 Then
                CommError = False
            Else
                CommError = True
            End If
            Return temp
        End Function

        ''' <summary>
        ''' Manual power and the two power limits below are whole percentages, each clamped to 0
        ''' through 100 before writing.
        ''' </summary>
        Public Sub SetManualOutputPower(ByVal value As Integer)
            value = EnforceLimits(value, 0, 100)
            If WriteRegister(&H18F, value) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        Public Function GetPowerLimitOne() As Integer
            Dim temp As Short
            temp = GetRegister(&H190)
            If temp >= 0 Then
                CommError = False
            Else
                CommError = True
            End If
            Return temp
        End Function

        Public Sub SetPowerLimitOne(ByVal value As Integer)
            value = EnforceLimits(value, 0, 100)
            If WriteRegister(&H190, value) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        Public Function GetPowerLimitTwo() As Integer
            Dim temp As Short
            temp = GetRegister(&H191)
            If temp >= 0 Then
                CommError = False
            Else
                CommError = True
            End If
            Return temp
        End Function

        Public Sub SetPowerLimitTwo(ByVal value As Integer)
            value = EnforceLimits(value, 0, 100)
            If WriteRegister(&H191, value) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        Public Function GetSetPointTwoMode() As SetPointTwoModes
            Dim temp As Short
            temp = GetRegister(&H192)
            If temp >= 0 Then
                CommError = False
            Else
                CommError = True
            End If
            Return CType(temp, SetPointTwoModes)
        End Function


        Public Sub SetSetpointTwoMode(ByVal value As SetPointTwoModes)
            If WriteRegister(&H192, value) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub


        Public Function GetSetpointTwoSecondMode() As SetPointSecondModes
            Dim temp As Short
            temp = GetRegister(&H193)
            If temp >= 0 Then
                CommError = False
            Else
                CommError = True
            End If
            Return CType(temp, SetPointSecondModes)
        End Function


        Public Sub SetSetpointTwoSecondMode(ByVal value As SetPointSecondModes)
            If WriteRegister(&H193, value) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        ''' <summary>
        ''' Maps the resolution bit to the enum and caches it. An unreadable bit is reported through
        ''' CommError and falls back to ZeroPointOne, so the display keeps one decimal.
        ''' </summary>
        Public Function GetDisplayResolution() As Resolution
            Dim temp As Short
            temp = GetBitRegister(&H2A)
            If temp = 0 Then
                Data.DisplayResolution = Resolution.One
                CommError = False
            ElseIf temp = 1 Then
                Data.DisplayResolution = Resolution.ZeroPointOne
                CommError = False
            Else
                CommError = True
                Data.DisplayResolution = Resolution.ZeroPointOne
            End If

            Return Data.DisplayResolution
        End Function


        ''' <summary>
        ''' Resolution's numbers double as the bit value: One sends 0 and ZeroPointOne sends a set
        ''' bit. The cache follows only a confirmed write.
        ''' </summary>
        Public Sub SetDisplayResolution(ByVal value As Resolution)
            If WriteBitRegister(&H2A, value) = True Then
                Data.DisplayResolution = value
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        ''' <summary>
        ''' Replaces the limit that LoadTempLimits derived from the sensor table with the
        ''' controller's stored value in tenths, without unit conversion. On failure the cached
        ''' limit is kept and returned.
        ''' </summary>
        Public Function GetMaximumSetpoint() As Double
            Dim temp As Short
            temp = GetRegister(&H94)
            If temp > -32768 Then
                Data.MaximumSetpoint = temp / 10.0
                CommError = False
            Else
                CommError = True
            End If
            Return Data.MaximumSetpoint
        End Function

        ''' <summary>
        ''' Clamps to the sensor table range, then writes in tenths; the cache changes only on
        ''' success. SetMinimumSetpoint below follows the same rules for the lower limit.
        ''' </summary>
        Public Sub SetMaximumSetpoint(ByVal value As Double)
            value = EnforceLimits(value, Data.SensorMinimum, Data.SensorMaximum)
            If WriteRegister(&H94, CInt(value * 10.0)) = True Then
                Data.MaximumSetpoint = value
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        Public Function GetMinimumSetpoint() As Double
            Dim temp As Short
            temp = GetRegister(&H96)
            If temp > -32768 Then
                Data.MinimumSetpoint = temp / 10.0
                CommError = False
            Else
                CommError = True
            End If
            Return Data.MinimumSetpoint
        End Function

        Public Sub SetMinimumSetpoint(ByVal value As Double)
            value = EnforceLimits(value, Data.SensorMinimum, Data.SensorMaximum)
            If WriteRegister(&H96, CInt(value * 10.0)) = True Then
                Data.MinimumSetpoint = value
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        Public Function GetSensorType() As SensorType
            Dim temp As Short
            temp = GetRegister(&H198)
            If temp >= 0 Then
                CommError = False
            Else
                CommError = True
            End If
            Return CType(temp, SensorType)
        End Function

        ''' <summary>
        ''' Casts without a range check: a raw value beyond the enum's members still becomes a
        ''' DisplayUnits value, and only a negative raw value sets CommError.
        ''' </summary>
        Public Function GetUnits() As DisplayUnits
            Dim temp As Short
            temp = GetRegister(&H199)
            If temp >= 0 Then
                CommError = False
            Else
                CommError = True
            End If
            Return CType(temp, DisplayUnits)
        End Function

        Public Sub SetUnits(ByVal value As DisplayUnits)
            If WriteRegister(&H199, value) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        ''' <summary>
        ''' Decodes the output-device register into Data.SetpointTwoDevice, with raw 1 as SSD and
        ''' raw 2 as Rly, but returns the raw code. Codes other than 0, 1 and 2 leave the cache
        ''' unchanged and set CommError.
        ''' </summary>
        Public Function GetSetpointOneDevice() As Integer
            Dim temp As Short
            temp = GetRegister(&H19D)
            If temp = 0 Then
                Data.SetpointTwoDevice = OutputDevice.None
                CommError = False
            ElseIf temp = 1 Then
                Data.SetpointTwoDevice = OutputDevice.SSD
                CommError = False
            ElseIf temp = 2 Then
                Data.SetpointTwoDevice = OutputDevice.Rly
                CommError = False
            Else
                CommError = True
            End If
            Return temp
        End Function

        ''' <summary>
        ''' Writes the raw code and, once the write is confirmed, caches the device: 0 as None, 1 as
        ''' SSD, and any other value as Rly.
        ''' </summary>
        Public Sub SetSetpointOneDevice(ByVal value As Integer)
            If WriteRegister(&H19D, value) = True Then
                If value = 0 Then
                    Data.SetpointTwoDevice = OutputDevice.None
                    CommError = False
                ElseIf value = 1 Then
                    Data.SetpointTwoDevice = OutputDevice.SSD
                    CommError = False
                Else
                    Data.SetpointTwoDevice = OutputDevice.Rly
                    CommError = False
                End If
            Else
                CommError = True
            End If
        End Sub

        ''' <summary>
        ''' Returns the cached enum's number, not the device code. After raw 1 (SSD) this gives 2,
        ''' and after raw 2 (Rly) it gives 1.
        ''' </summary>
        Public Function GetSetpointTwoDevice() As Integer
            Return CInt(Data.SetpointTwoDevice)
        End Function

        Public Function GetBurnout() As BurnoutMode
            Dim temp As Short
            temp = GetRegister(&H19E)
            If temp >= 0 Then
                CommError = False
            Else
                CommError = True
            End If
            Return CType(temp, BurnoutMode)
        End Function


        Public Sub SetBurnout(ByVal Value As BurnoutMode)
            If WriteRegister(&H19E, Value) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        Public Function GetOutputAction() As OutputActionUnits
            Dim temp As Short
            temp = GetRegister(&H19F)
            If temp >= 0 Then
                CommError = False
            Else
                CommError = True
            End If
            Return CType(temp, OutputActionUnits)
        End Function


        Public Sub SetOutputAction(ByVal Value As OutputActionUnits)
            If WriteRegister(&H19F, Value) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        Public Function GetOutputLEDs() As OutputLEDAction
            Dim temp As Short
            temp = GetRegister(&H1A0)
            If temp >= 0 Then
                CommError = False
            Else
                CommError = True
            End If
            Return CType(temp, OutputLEDAction)
        End Function


        Public Sub SetOutputLEDs(ByVal Value As OutputLEDAction)
            If WriteRegister(&H1A0, Value) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        ''' <summary>
        ''' Span and zero below are signed tenths; only -32768 counts as an error.
        ''' </summary>
        Public Function GetSpan() As Double
            Dim temp As Short
            temp = GetRegister(&HA1)
            If temp > -32768 Then
                CommError = False
            Else
                CommError = True
            End If
            Return temp / 10.0
        End Function

        ''' <summary>
        ''' Span and zero are each held to a quarter of the sensor limits. For TC_K (-50, 1200) that
        ''' is -12.5 through 300.0.
        ''' </summary>
        Public Sub SetSpan(ByVal Value As Double)
            Value = EnforceLimits(Value, Data.SensorMinimum * 0.25, Data.SensorMaximum * 0.25)
            If WriteRegister(&HA1, CInt(Value * 10.0)) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        Public Function GetZero() As Double
            Dim temp As Short
            temp = GetRegister(&HA3)
            If temp > -32768 Then
                CommError = False
            Else
                CommError = True
            End If
            Return temp / 10.0
        End Function


        Public Sub SetZero(ByVal Value As Double)
            Value = EnforceLimits(Value, Data.SensorMinimum * 0.25, Data.SensorMaximum * 0.25)
            If WriteRegister(&HA3, CInt(Value * 10.0)) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        Public Function GetLock() As LockUnits
            Dim temp As Short
            temp = GetRegister(&H19C)
            If temp >= 0 Then
                CommError = False
            Else
                CommError = True
            End If
            Return CType(temp, LockUnits)
        End Function


        Public Sub SetLock(ByVal Value As LockUnits)
            If WriteRegister(&H19C, Value) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        ''' <summary>
        ''' GetBitRegister's -32768 failure is the only negative value it can return, so a negative
        ''' result here sets CommError.
        ''' </summary>
        Public Function GetDisableAlarm() As Integer
            Dim temp As Short
            temp = GetBitRegister(&H2E)
            If temp >= 0 Then
                CommError = False
            Else
                CommError = True
            End If
            Return temp
        End Function

        Public Sub SetDisableAlarm(ByVal Value As Integer)
            If WriteBitRegister(&H2E, Value) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        Public Function GetDisplayAveraging() As Integer
            Dim temp As Short
            temp = GetRegister(&H19B)
            If temp >= 0 Then
                CommError = False
            Else
                CommError = True
            End If
            Return temp
        End Function

        ''' <summary>
        ''' The averaging count is clamped to 0 through 32 before writing.
        ''' </summary>
        Public Sub SetDisplayAveraging(ByVal Value As Integer)
            Value = EnforceLimits(Value, 0, 32)
            If WriteRegister(&H19B, Value) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        ''' <summary>
        ''' The value is stored in tenths. On a raw read of 0 or below, the result stays at its
        ''' default of 0 and CommError is set.
        ''' </summary>
        Public Function GetDerivativeSensitivity() As Double
            Dim temp As Short
            Dim doubletemp As Double
            temp = GetRegister(&H19A)
            If temp > 0 Then
                doubletemp = temp / 10
                CommError = False
            Else
                CommError = True
            End If
            Return doubletemp
        End Function

        ''' <summary>
        ''' Clamps to 0.1 through 1.0 and writes in tenths, so the raw value is 1 through 10.
        ''' Rounding is half to even, so 0.25 becomes CInt(2.5) = 2.
        ''' </summary>
        Public Sub SetDerivativeSensitivity(ByVal Value As Double)
            Value = EnforceLimits(Value, 0.1, 1)
            Value = Value * 10
            If WriteRegister(&H19A, CInt(Value)) = True Then
                CommError = False
            Else
                CommError = True
            End If
        End Sub

        ''' <summary>
        ''' Turns the raw output reading into a percentage of the value in register 120, which is
        ''' read only while the cached copy is negative. Example: a cached 40 and a reading of 10
        ''' give CInt(10 / 40 * 100) = 25. A failed first read leaves the cache at -32768, so it is
        ''' read again on the next call. A negative reading or a cache of 0 or less yields 0. Unlike
        ''' the other getters, this one never touches CommError.
        ''' </summary>
        Public Function GetSetpointOnePower() As Integer
            Dim currentPower As Double
            Dim temp As Integer
            If Data.PercentPowerPropTime < 0 Then Data.PercentPowerPropTime = GetRegister(120) 'reg 120 = 400 102 needs only to be read once or if Data.PercentPowerPropTime is reset to -1
            currentPower = GetRegister(&H62)
            If currentPower >= 0 And Data.PercentPowerPropTime > 0 Then
                temp = CInt((currentPower / Data.PercentPowerPropTime) * 100.0)
            Else
                temp = 0
            End If
            Data.PowerPercent = temp
            Return Data.PowerPercent
        End Function

        '*Purpose: Generate cyclic redundancy code checksum for comunications
        '*Inputs : Buffer of data for calculating checksum
        '*Outputs: A two byte CRC tr
        '*algorithm used: CRC-16 "0xA001" greneral, reflected, normal

        Private Function GetCRC(ByRef command As Byte(), ByVal length As Integer) As Byte()
            Dim CrcBytes(1) As Byte 'holds CRC
            Dim CrcValue As Integer  'CRC value
            Dim odd As Integer
            Dim i, j As Integer

            ' Computes the CRC-16: start at 0xFFFF and fold in each byte. For each of the byte's 8
            ' bits, shift right, then XOR with 0xA001 when the bit shifted out was 1.
            CrcValue = &HFFFF 'set CRC to FFFF
            ' Only the first length bytes are included, so callers pass 6 to cover a frame up to
            ' its two CRC slots.
            For i = 0 To length - 1

                CrcValue = command(i) Xor CrcValue 'XOR in byte from command

                For j = 1 To 8

                    'shift out the LSB of mainData
                    odd = CrcValue And &H1S
                    ' Masking after the shift keeps CrcValue within 16 bits, so the 0xA001 XOR never
                    ' reaches higher bits.
                    CrcValue = (CrcValue >> 1) And &H7FFFS

                    'decide wheather to XOR with0xA001
                    'CrcValue is &HFFFF << do not have to worry about bit 16
                    If odd = 1 Then
                        CrcValue = CrcValue Xor &HA001
                    End If
                Next

            Next

            'assign result to array of bytes.
            CrcBytes(0) = CType(&HFFS And CrcValue, Byte)
            ' Takes the high byte from bits 8 to 15. The CRC is therefore returned low byte first,
            ' the order in which callers place it into bytes 6 and 7 of each frame.
            CrcBytes(1) = CType((&HFF00 And CrcValue) >> 8S, Byte)

            Return CrcBytes

        End Function

        '*Purpose: Evaluates received data packet checksum
        '*Inputs:  buffer of received data packet with checksum
        '*         appended
        '*         length of buffer
        '*Outputs: True if checksum evaluates, else returns false

        Private Function ValidateCRC(ByRef command As Byte(), ByVal length As Integer) As Boolean
            Dim CRC(1) As Byte

            ' Recomputes the CRC over all but the last two bytes and compares it with those two
            ' bytes. A reply shorter than length makes the indexing throw; GetRegister and
            ' GetBitRegister catch that exception.
            System.Array.Copy(GetCRC(command, length - 2), CRC, 2)
            If CRC(0) = command(length - 2) And CRC(1) = command(length - 1) Then
                Return True
            End If
            Return False

        End Function

        ''' <summary>
        ''' Reads one 16-bit register. The request is the address, 3, the register's high and low
        ''' bytes, a count of 1, then the CRC. The expected 7-byte reply carries the value in bytes
        ''' 3 and 4. Returns -32768 when the reply fails its CRC or the exchange throws, and 3 for
        ''' every register in test mode.
        ''' </summary>
        Private Function GetRegister(ByVal register As Integer) As Short
            Dim comPacketCount As Integer
            Dim RegisterValue As Short
            ' -32768 is the failure value every caller tests for. It is the one signed 16-bit
            ' reading that callers cannot tell apart from a failure.
            RegisterValue = -32768
            Dim CommandArray(7) As Byte 'bytes SENT
            Dim ResponceArray(6) As Byte 'bytes RECEIVED
            Dim ErrorMessage As String

            If frmMain.TestMode Then
                Return &H3S
            End If

            Try
                ' comPacketCount counts completed steps, so the error report can show how far the
                ' exchange got.
                comPacketCount = 0

                CommandArray(0) = CType(Address, Byte)
                comPacketCount += 1

                CommandArray(1) = &H3S
                comPacketCount += 1

                ' Bytes 2 and 3 carry the register number high byte first. The low byte is filled
                ' in first here, but the frame layout is unchanged.
                CommandArray(3) = CType(register And &HFFS, Byte)
                comPacketCount += 1

                CommandArray(2) = CType((register >> 8S) And &HFFS, Byte)
                comPacketCount += 1

                CommandArray(4) = &H0S
                comPacketCount += 1

                CommandArray(5) = &H1S
                comPacketCount += 1

                'add crc
                System.Array.Copy(GetCRC(CommandArray, 6), ResponceArray, 2)
                comPacketCount += 1

                ' ResponceArray is borrowed as scratch space for the two CRC bytes before Send
                ' replaces it with the reply.
                CommandArray(6) = ResponceArray(0)
                comPacketCount += 1

                CommandArray(7) = ResponceArray(1)
                comPacketCount += 1

                'Send data and receive response
                ResponceArray = USB.Send(CommandArray, 7)
                comPacketCount += 1
                '* validate checksum

                If ValidateCRC(ResponceArray, 7) Then
                    comPacketCount += 1
                    ' Reassembles the big-endian value. Shifting a Short wraps, so a high byte of
                    ' 0xFF gives 0xFF00 = -256, and a low byte of 0x38 (56) then yields -200,
                    ' which callers divide by ten to get -20.0.
                    RegisterValue = ResponceArray(3)

                    comPacketCount += 1

                    RegisterValue = (RegisterValue << 8S) + ResponceArray(4)

                    comPacketCount += 1
                Else
                    RegisterValue = -32768
                End If

            Catch ex As Exception
                MessageBox.Show("Error occured in function GetRegister().   Message was: " & ex.Message,
                                "Data Transmit Error",
                                MessageBoxButtons.OK, MessageBoxIcon.Error,
                                MessageBoxDefaultButton.Button1)

                ' Builds a diagnostic listing the step reached, the address and register, and
                ' every byte of the request and of the reply array.
                ErrorMessage = "Data Element= " & comPacketCount.ToString

                ErrorMessage = ErrorMessage & "Address= " & Address.ToString & " Register= " & register.ToString & vbCrLf

                For comPacketCount = 0 To 7
                    ErrorMessage = ErrorMessage & "CA(" & comPacketCount & ")= " & CommandArray(comPacketCount).ToString & " "
                Next

                ErrorMessage = ErrorMessage & vbCrLf

                For comPacketCount = 0 To ResponceArray.Length - 1
                    ErrorMessage = ErrorMessage & "RA(" & comPacketCount & ")= " & ResponceArray(comPacketCount).ToString & " "
                Next

                MessageBox.Show("Copy this output string and send to J-GARLENOR for analysis." & vbCrLf & vbCrLf & ErrorMessage,
                                "Register Values",
                                MessageBoxButtons.OK, MessageBoxIcon.Information,
                                MessageBoxDefaultButton.Button1)
                Return -32768

            End Try

            Return RegisterValue

        End Function

        ''' <summary>
        ''' Writes one register inside a program-mode session: EnterProgramMode, the write, then
        ''' ExitProgramMode. ExitProgramMode's result becomes the return value, so an accepted write
        ''' still reports False if leaving program mode fails. The write itself counts as confirmed
        ''' when the echoed CRC bytes equal the ones sent. Test mode returns True without sending
        ''' anything.
        ''' </summary>
        Public Function WriteRegister(ByVal register As Integer, ByVal value As Integer) As Boolean

            Dim commandArray(7) As Byte
            Dim responceArray(7) As Byte

            If frmMain.TestMode Then
                Return True
            End If

            If EnterProgramMode() Then

                'program level at 06,03
                '*program level data at 07,21

                commandArray(0) = CType(Address, Byte) '*set address

                commandArray(1) = &H6S
                commandArray(3) = CType((register And &HFFS), Byte)
                commandArray(2) = CType(((register >> 8S) And &HFFS), Byte)

                'assign  data based on value of the setpoint (floating point)

                commandArray(5) = CType((value And &HFFS), Byte)
                ' The value goes out high byte first in bytes 4 and 5. Masking each byte sends a
                ' negative value as two's complement, so -50 (0xFFCE) becomes FF CE.
                commandArray(4) = CType(((value >> 8S) And &HFFS), Byte)

                'add crc
                System.Array.Copy(GetCRC(commandArray, 6), responceArray, 2)

                commandArray(6) = responceArray(0)
                commandArray(7) = responceArray(1)

                'send and receive data

                responceArray = USB.Send(commandArray, 8)

                ' After a bad echo, program mode is still exited, but its result is ignored and
                ' False is returned.
                If Not (commandArray(6) = responceArray(6) And commandArray(7) = responceArray(7)) Then
                    ExitProgramMode()
                    Return False
                End If
            Else
                Return False
            End If
            '* return to program level
            Return ExitProgramMode()
        End Function

        ''' <summary>
        ''' Writes several registers in one program-mode session. The array must end with an entry
        ''' whose Register is 0 or less, because the loop stops only there; without one it indexes
        ''' past the array's end. The first bad echo exits program mode and returns False, and
        ''' earlier writes are not undone.
        ''' </summary>
        Public Function WriteRegister(ByVal data() As RegisterData) As Boolean
            Dim commandArray(7) As Byte
            Dim responceArray(7) As Byte
            Dim count As Integer

            count = 0

            If frmMain.TestMode Then
                Return True
            End If

            If EnterProgramMode() = True Then
                ' Entries are sent in array order, each with its own CRC, and each must be echoed
                ' before the next is sent.
                While data(count).Register > 0
                    'program level at 06,03
                    '*program level data at 07,21

                    commandArray(0) = CType(Address, Byte) '*set address

                    commandArray(1) = &H6S
                    commandArray(3) = CType((data(count).Register And &HFFS), Byte)
                    commandArray(2) = CType(((data(count).Register >> 8S) And &HFFS), Byte)

                    'assign  data based on value of the setpoint (floating point)

                    commandArray(5) = CType((data(count).Value And &HFFS), Byte)
                    commandArray(4) = CType(((data(count).Value >> 8S) And &HFFS), Byte)

                    'add crc
                    System.Array.Copy(GetCRC(commandArray, 6), responceArray, 2)

                    commandArray(6) = responceArray(0)
                    commandArray(7) = responceArray(1)

                    'send and receive data

                    responceArray = USB.Send(commandArray, 8)

                    If Not (commandArray(6) = responceArray(6) And commandArray(7) = responceArray(7)) Then
                        ExitProgramMode()
                        Return False
                    End If
                    count = count + 1
                End While
            Else
                CommError = True
                Return False
            End If

            '* return to program level
            Return ExitProgramMode()
        End Function


        ''' <summary>
        ''' Sets a single bit using function code 5. Only the register's low byte is sent, with byte
        ''' 2 always 0. Any non-zero value is sent as FF 00 and zero as 00 00. Like WriteRegister,
        ''' it runs inside a program-mode session and returns ExitProgramMode's result.
        ''' </summary>
        Public Function WriteBitRegister(ByVal register As Integer, ByVal value As Integer) As Boolean
            Dim commandArray(7) As Byte
            Dim responceArray(7) As Byte

            If EnterProgramMode() = True Then

                commandArray(0) = CType(Address, Byte)
                commandArray(1) = &H5S
                commandArray(2) = &H0S
                commandArray(3) = CType((register And &HFFS), Byte)

                If value = 0 Then
                    commandArray(4) = &H0S
                Else
                    commandArray(4) = &HFFS
                End If
                commandArray(5) = &H0S

                System.Array.Copy(GetCRC(commandArray, 6), responceArray, 2)

                commandArray(6) = responceArray(0)
                commandArray(7) = responceArray(1)

                'send and receive data

                responceArray = USB.Send(commandArray, 8)

                If Not (commandArray(6) = responceArray(6) And commandArray(7) = responceArray(7)) Then
                    ExitProgramMode()
                    Return False
                End If

            Else
                CommError = True
                Return False
            End If

            '* return to program level
            Return ExitProgramMode()
        End Function

        ''' <summary>
        ''' Array form of WriteBitRegister. It follows the same terminator rule as the array
        ''' WriteRegister, stopping at the first entry whose Register is 0 or less, and it also sets
        ''' CommError on a bad echo.
        ''' </summary>
        Public Function WriteBitRegister(ByVal data() As RegisterData) As Boolean

            Dim commandArray(7) As Byte
            Dim responceArray(7) As Byte
            Dim count As Integer

            count = 0
            If EnterProgramMode() = True Then
                While data(count).Register > 0
                    commandArray(0) = CType(Address, Byte)
                    commandArray(1) = &H5
                    commandArray(2) = &H0
                    commandArray(3) = CType(data(count).Register And &HFF, Byte)

                    If data(count).Value = 0 Then
                        commandArray(4) = &H0
                    Else
                        commandArray(4) = &HFF
                    End If
                    commandArray(5) = &H0

                    System.Array.Copy(GetCRC(commandArray, 6), responceArray, 2)

                    commandArray(6) = responceArray(0)
                    commandArray(7) = responceArray(1)

                    'send and receive data

                    responceArray = USB.Send(commandArray, 8)

                    If Not (commandArray(6) = responceArray(6) And commandArray(7) = responceArray(7)) Then
                        CommError = True
                        ExitProgramMode()
                        Return False
                    End If
                    count = count + 1
                End While
            Else
                CommError = True
                Return False
            End If

            '* return to program level
            Return ExitProgramMode()
        End Function

        ''' <summary>
        ''' Reads one bit using function code 1 and a count of 1. The 6-byte reply holds the bit in
        ''' byte 3, which is returned as is. This method sets CommError itself. It returns -32768 on
        ''' a bad CRC or an exception, and 1 in test mode.
        ''' </summary>
        Private Function GetBitRegister(ByVal register As Integer) As Short
            Dim responceArray(7) As Byte
            Dim commandArray(7) As Byte
            Dim responceData As Short

            If frmMain.TestMode Then
                Return 1
            End If

            Try
                commandArray(0) = CType(Address, Byte)
                commandArray(1) = &H1S
                commandArray(2) = &H0S
                commandArray(3) = CType(register And &HFFS, Byte)
                commandArray(4) = &H0S
                commandArray(5) = &H1S

                System.Array.Copy(GetCRC(commandArray, 6), responceArray, 2)

                commandArray(6) = responceArray(0)
                commandArray(7) = responceArray(1)

                'send and receive data
                responceArray = USB.Send(commandArray, 6)

                If ValidateCRC(responceArray, 6) Then
                    CommError = False
                    responceData = responceArray(3)
                Else
                    CommError = True
                    responceData = -32768
                End If
            Catch ex As Exception
                MessageBox.Show("Error occured in function GetBitRegister().  Message was: " & ex.Message,
                                "Data Transmit Error",
                                MessageBoxButtons.OK, MessageBoxIcon.Error,
                                MessageBoxDefaultButton.Button1)

                CommError = True
                Return -32768
            End Try
            Return responceData
        End Function

        ''' <summary>
        ''' Sends two single-register writes, the second only after the first echo matched: value 5
        ''' to register 0x0300, then value 0 to register 0x1500. Returns True only if both echoes
        ''' match.
        ''' </summary>
        Private Function EnterProgramMode() As Boolean
            'enters program mode and ALLOWS pid register to be written to
            'must be followed by exitprogrommode.
            Dim commandArray(7) As Byte
            Dim responceArray(7) As Byte

            'send 06 to 03 register

            commandArray(0) = CType(Address, Byte)
            commandArray(1) = &H6S
            commandArray(2) = &H3S
            commandArray(3) = &H0S
            commandArray(4) = &H0S
            commandArray(5) = &H5S

            System.Array.Copy(GetCRC(commandArray, 6), responceArray, 2)

            commandArray(6) = responceArray(0)
            commandArray(7) = responceArray(1)

            'send and receive data

            responceArray = USB.Send(commandArray, 8)

            'compare input vs output to verify correct byte exchange
            If responceArray(6) = commandArray(6) And responceArray(7) = commandArray(7) Then

                'Send 21 ( 33m ) to 06 register to allow programming
                commandArray(2) = &H15S
                ' Byte 2 becomes 0x15 and the value's low byte goes back to 0, so the second frame
                ' needs a fresh CRC.
                commandArray(5) = &H0S

                System.Array.Copy(GetCRC(commandArray, 6), responceArray, 2)

                commandArray(6) = responceArray(0)
                commandArray(7) = responceArray(1)

                'send and retrieve

                responceArray = USB.Send(commandArray, 8)
                If responceArray(6) = commandArray(6) And responceArray(7) = commandArray(7) Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If


        End Function

        ''' <summary>
        ''' Mirrors EnterProgramMode: value 6 to register 0x0300, then value 0 to register 0x1600,
        ''' the second only if the first echo matched. Returns True only when both echoes match.
        ''' </summary>
        Private Function ExitProgramMode() As Boolean
            'Exits program mode and DISALLOWS changes through the pid register to be written to

            Dim commandArray(7) As Byte
            Dim responceArray(7) As Byte

            commandArray(0) = CType(Address, Byte)
            commandArray(1) = &H6S
            commandArray(2) = &H3S
            commandArray(3) = &H0S
            commandArray(4) = &H0S
            commandArray(5) = &H6S

            System.Array.Copy(GetCRC(commandArray, 6), responceArray, 2)

            commandArray(6) = responceArray(0)
            commandArray(7) = responceArray(1)

            'send and receive data

            responceArray = USB.Send(commandArray, 8)

            If responceArray(6) = commandArray(6) And responceArray(7) = commandArray(7) Then
                commandArray(2) = &H16S
                commandArray(5) = &H0S

                System.Array.Copy(GetCRC(commandArray, 6), responceArray, 2)

                commandArray(6) = responceArray(0)
                commandArray(7) = responceArray(1)

                responceArray = USB.Send(commandArray, 8)
                If responceArray(6) = commandArray(6) And responceArray(7) = commandArray(7) Then 'OK
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If


        End Function

#Region " Editing Setpoint "

        ''' <summary>
        ''' Switches the temperature box into setpoint entry. The menu is removed, the star is
        ''' shown, the controller's setpoint is displayed with one decimal, and the box becomes
        ''' editable. If any step throws, the flag, the star and the read-only state are put back.
        ''' </summary>
        Public Sub BeginEditSetpoint() 'store old dataBuffer and replace with TempBuffer and disconnect text box from dataBuffer
            Try
                EditingSetpoint = True
                txbTemperature.ContextMenuStrip = Nothing
                RedStar.BringToFront()
                txbTemperature.Text = GetSetpoint().ToString("0.0")
                txbTemperature.ReadOnly = False
            Catch ex As Exception
                EditingSetpoint = False
                RedStar.SendToBack()
                txbTemperature.ReadOnly = True
            End Try
        End Sub

        ''' <summary>
        ''' Writes whatever is in the box, and CDbl throws on non-numeric text; RedStar_MouseUp
        ''' checks the text with IsDouble before it queues LoadSetPoint. The GetTemperature call
        ''' then replaces the setpoint text with the live reading.
        ''' </summary>
        Public Sub EndEditSetpoint()
            SetSetpoint(CDbl(txbTemperature.Text))
            GetTemperature()
            txbTemperature.ReadOnly = True
            EditingSetpoint = False
            txbTemperature.ContextMenuStrip = frmMain.cmsMeters
        End Sub

#End Region

#Region " Parameters Editing "

        ''' <summary>
        ''' EditingParameters is set first so polling stops touching the box, which then shows Edit.
        ''' The parameters form for this meter opens without blocking this call.
        ''' </summary>
        Public Sub BeginEditParameters()

            EditingParameters = True
            txbTemperature.Text = "Edit"
            txbTemperature.ContextMenuStrip = Nothing

            Dim frmPram As New frmparameters(Me)
            frmPram.Show()
        End Sub

#End Region

#Region " Event Handlers "

        ''' <summary>
        ''' Works in two modes. If a MeterInfoClass request is waiting, a click on a powered meter
        ''' hands it over as ThisMeter and marks the task ready, while a click on an unpowered meter
        ''' cancels the request. Otherwise, a left click on a powered meter outside parameter
        ''' editing is tested against three hot spots at y 77 to 92. The left spot (x 18 to 33)
        ''' requests setpoint editing; the middle spot (x 75 to 90) steps down and the right spot (x
        ''' 131 to 146) steps up, both only while editing the setpoint.
        ''' </summary>
        Private Sub MeterPhoto_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MeterPhoto.MouseDown
            If MeterInfoClass.RequestIsActive = True Then
                If IsPowered = True Then
                    MeterInfoClass.ThisMeter = Me
                    MeterInfoClass.TaskIsReady = True

                    frmMain.lblSystemMessage.Visible = False

                Else
                    MeterInfoClass.RequestIsActive = False
                End If

            ElseIf e.Button = Windows.Forms.MouseButtons.Left And EditingParameters = False Then
                If IsPowered = True Then
                    If e.X >= 18 And e.X <= 33 And e.Y >= 77 And e.Y <= 92 Then

                        MeterInfoClass.ThisMeter = Me
                        MeterInfoClass.PendingTask = MeterInfoClass.MeterTasks.EditSetPoint
                        ' The pending EditSetPoint request gets a deadline 10 seconds after the
                        ' click.
                        MeterInfoClass.TaskRequestAbortTime = Now.AddSeconds(10)

                        ' The two flags are set last, after ThisMeter and PendingTask, so the task
                        ' is fully described once it is flagged.
                        MeterInfoClass.RequestIsActive = True
                        MeterInfoClass.TaskIsReady = True
                        Exit Sub
                    End If

                    If e.X >= 75 And e.X <= 90 And e.Y >= 77 And e.Y <= 92 Then
                        If EditingSetpoint = True Then
                            Dim stemp As Double
                            ' The box holds the value being edited. One click moves it by one
                            ' display step (0.1 or 1), and only while it is above the minimum,
                            ' before the repeat loop takes over for a held button.
                            stemp = CDbl(txbTemperature.Text)

                            If stemp > Data.MinimumSetpoint Then
                                If Data.DisplayResolution = Resolution.ZeroPointOne Then
                                    stemp = stemp - 0.1
                                    txbTemperature.Text = Format(stemp, "0.0")
                                Else
                                    stemp = stemp - 1
                                    txbTemperature.Text = Format(stemp, "0")
                                End If
                                RunSetpointFlag = True
                                ' Runs inside this MouseDown handler until MeterPhoto_MouseUp
                                ' clears RunSetpointFlag.
                                RunSetpointDown()
                            End If
                        End If
                        Exit Sub
                    End If

                    If e.X >= 131 And e.X <= 146 And e.Y >= 77 And e.Y <= 92 Then
                        If EditingSetpoint = True Then
                            Dim stemp As Double
                            stemp = CDbl(txbTemperature.Text)

                            If stemp < Data.MaximumSetpoint Then
                                If Data.DisplayResolution = Resolution.ZeroPointOne Then
                                    stemp = stemp + 0.1
                                    txbTemperature.Text = Format(stemp, "0.0")
                                Else
                                    stemp = stemp + 1
                                    txbTemperature.Text = Format(stemp, "0")
                                End If
                                RunSetpointFlag = True
                                RunSetpointUp()
                            End If
                        End If
                        Exit Sub
                    End If
                End If
            End If

        End Sub

        Private Sub MeterPhoto_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MeterPhoto.MouseUp
            If Not EditingParameters Then RunSetpointFlag = False
        End Sub

        ''' <summary>
        ''' Provides auto-repeat for a held button. It waits 700 ms, then adds 0.1 per pass: 20
        ''' passes at 200 ms, 20 at 100 ms, 40 at 50 ms, then every 10 ms, capped at the maximum
        ''' setpoint. The first 8.7 seconds (0.7 + 4 + 2 + 2) add 8.0 in 80 steps. Each step is 0.1
        ''' and is shown with one decimal at either display resolution.
        ''' </summary>
        Public Sub RunSetpointUp()
            Dim count As Integer = 0
            Dim temp As Double
            temp = CDbl(txbTemperature.Text)
            DelayMS(700)

            Do While RunSetpointFlag = True
                If count < 20 Then
                    count += 1
                    temp = temp + 0.1
                    DelayMS(200)
                ElseIf count < 40 Then
                    count += 1
                    temp = temp + 0.1
                    DelayMS(100)
                ElseIf count < 80 Then
                    count += 1
                    temp = temp + 0.1
                    DelayMS(50)
                Else
                    temp = temp + 0.1
                    DelayMS(10)
                End If
                If temp > Data.MaximumSetpoint Then temp = Data.MaximumSetpoint
                txbTemperature.Text = temp.ToString("0.0")
            Loop
        End Sub

        ''' <summary>
        ''' Mirrors RunSetpointUp, subtracting 0.1 per pass with the same timing and clamping at the
        ''' minimum setpoint.
        ''' </summary>
        Public Sub RunSetpointDown()
            Dim count As Integer = 0
            Dim temp As Double
            temp = CDbl(txbTemperature.Text)
            DelayMS(700)

            Do While RunSetpointFlag = True
                If count < 20 Then
                    count += 1
                    temp = temp - 0.1
                    DelayMS(200)
                ElseIf count < 40 Then
                    count += 1
                    temp = temp - 0.1
                    DelayMS(100)
                ElseIf count < 80 Then
                    count += 1
                    temp = temp - 0.1
                    DelayMS(50)
                Else
                    temp = temp - 0.1
                    DelayMS(10)
                End If
                If temp < Data.MinimumSetpoint Then temp = Data.MinimumSetpoint
                txbTemperature.Text = temp.ToString("0.0")
            Loop
        End Sub

        ''' <summary>
        ''' Releasing the star hides it. If the text is numeric, a LoadSetPoint task is queued for
        ''' this meter with a 10-second deadline; otherwise editing ends without writing anything.
        ''' </summary>
        Private Sub RedStar_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RedStar.MouseUp

            If e.Button = Windows.Forms.MouseButtons.Left Then
                RedStar.SendToBack()
                If IsDouble(txbTemperature.Text, Double.MinValue, Double.MaxValue) = True Then

                    MeterInfoClass.ThisMeter = Me
                    MeterInfoClass.PendingTask = MeterInfoClass.MeterTasks.LoadSetPoint
                    MeterInfoClass.TaskRequestAbortTime = Now.AddSeconds(10)

                    MeterInfoClass.RequestIsActive = True
                    MeterInfoClass.TaskIsReady = True
                Else
                    txbTemperature.ReadOnly = True
                    EditingSetpoint = False
                End If
            End If
        End Sub

        ''' <summary>
        ''' Lets a click on the temperature text, which covers part of the image, select the meter
        ''' for a waiting request, just as a click on the image does.
        ''' </summary>
        Private Sub txbTemperature_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txbTemperature.MouseUp
            If MeterInfoClass.RequestIsActive = True Then
                If IsPowered = True Then
                    MeterInfoClass.ThisMeter = Me
                    MeterInfoClass.TaskIsReady = True

                    frmMain.lblSystemMessage.Visible = False

                Else
                    MeterInfoClass.RequestIsActive = False
                End If

            End If
        End Sub


#End Region

    End Class

#End Region

#Region "Controller Definitions"
    ''' <summary>
    ''' Represents one controller on a USB handle. Construction identifies it, places its label and
    ''' creates its meters, which all share this object's USB link. The user I/O methods send text
    ''' commands over that same link instead of register frames.
    ''' </summary>
    Public Class Controller
        Public LockComms As Boolean
        Public LockCommsRequested As Boolean

        Public ModelNumber As ControllerType
        Public MySerialNumber As String
        Public MyManufactureDate As String
        Public USB As New FTDI
        ''' <summary>
        ''' Sensor type parsed from the identification string; each meter copies it when created to
        ''' choose its SensorLimits row.
        ''' </summary>
        Public MyTC As SensorType '                sensor type
        Public IsUSBDetected As Boolean
        Public IsPICDetected As Boolean
        Public HasControllerBeenRemoved As Boolean
        ''' <summary>
        ''' The meter at index i (0-based) talks to bus address i + 1.
        ''' </summary>
        Public MeterArray() As DigitalMeter
        Public NumberOfMeters As Integer
        Public StartingLocation As Point
        Public txbLabel As New TextBox
        Public Name As String
        Public ProcessEventsRequested As Boolean

        Public UserMeterNames As MeterNames
        ''' <summary>
        ''' Describes six I/O positions, sized by InitializeIO and filled by LoadIOConfiguration.
        ''' </summary>
        Public UserIO As MyIODef 'User Inputs and Outputs
        ''' <summary>
        ''' For each position: whether it is fitted, whether it is an output, and its index among
        ''' the positions of the same kind.
        ''' </summary>
        Public Structure MyIOConfig
            Dim Enabled As Boolean
            Dim IsOutput As Boolean
            Dim OrderNumber As Integer
        End Structure
        Public Structure MyIODef
            Dim Configuration() As MyIOConfig
            Dim IsInstalled As Boolean
            Dim OutputStates() As IOOutputStates
        End Structure

        Public MyHandle As Integer
        Private ProModeEnabled As Boolean


        ''' <summary>
        ''' The handle is given to the USB object before LoadController, which opens the link and
        ''' creates the meters through it.
        ''' </summary>
        Public Sub New(ByVal ftdiHandle As Integer, ByVal loc As Point)
            'Initialize Controller
            USB.FT_Handle = ftdiHandle
            MyHandle = ftdiHandle
            StartingLocation = loc
            LoadController()
            ProcessEventsRequested = False
            LockComms = False
            LockCommsRequested = False
            HasControllerBeenRemoved = False

        End Sub

        ''' <summary>
        ''' Identifies the controller and builds its meters. A reply longer than 10 characters is
        ''' parsed by LoadControllerInfo. A shorter one leaves an Unknown controller with one T-type
        ''' meter and no serial number. Either way meters are created 180 pixels apart, starting 180
        ''' to the right of the label: with StartingLocation.X at 10, three meters sit at 190, 370
        ''' and 550 with addresses 1, 2 and 3. Returns whether identification succeeded.
        ''' </summary>
        Public Function LoadController() As Boolean
            Dim meterTempLoc As Point
            Dim counter As Integer
            Dim Data As String
            Dim LoadProgress As Boolean
            ' The I/O arrays must exist before LoadControllerInfo, which fills them through
            ' LoadIOConfiguration.
            InitializeIO()
            Data = USB.Open_RS232_with_PIC()
            If Data.Length > 10 Then
                LoadControllerInfo(Data)
                Name = "SN:  " & SerialNumber
                LoadProgress = True
            Else
                NumberOfMeters = 1
                MyTC = SensorType.TC_T
                ModelNumber = ControllerType.Unknown
                MySerialNumber = ""
                Name = ""
                LoadProgress = False
            End If

            ' The label is placed before the meters and uses Name, which is set just above.
            PositionLabel()

            ReDim MeterArray(NumberOfMeters - 1)

            For counter = 0 To MeterArray.Length - 1
                meterTempLoc.X = StartingLocation.X + 180 + counter * 180
                meterTempLoc.Y = StartingLocation.Y
                MeterArray(counter) = New DigitalMeter(USB, Me, counter + 1, meterTempLoc)

            Next

            ' Names are restored only after every meter exists, because RecallMeterNames writes
            ' into MeterArray by index.
            RecallMeterNames()
            Return LoadProgress

        End Function

        ''' <summary>
        ''' Read-only view of the flag that LoadControllerInfo sets from the trailing marker, from
        ''' test mode, or from AllowProMode.
        ''' </summary>
        Public ReadOnly Property IsProMode() As Boolean
            Get
                Return ProModeEnabled
            End Get
        End Property

        ''' <summary>
        ''' Creates the six position slots (indices 0 to 5) and marks every output state UnKnown, so
        ''' the first on or off command for each output is always sent.
        ''' </summary>
        Public Sub InitializeIO()

            Dim x As Integer


            ReDim UserIO.Configuration(5)
            ReDim UserIO.OutputStates(5)

            For x = 0 To 5
                UserIO.OutputStates(x) = IOOutputStates.UnKnown
            Next


        End Sub

        ''' <summary>
        ''' Decodes two characters, each holding six bits as its character code minus 33, read most
        ''' significant first so that bit value 32 is position 0. The first character says which
        ''' positions are fitted, and any fitted position sets IsInstalled. In the second, a set bit
        ''' makes the position an input and a clear bit an output, with OrderNumber counting inputs
        ''' and outputs separately. Example: the test-mode value 7 (000111) makes positions 0 to 2
        ''' outputs 0 to 2 and positions 3 to 5 inputs 0 to 2. The string needs at least two
        ''' characters.
        ''' </summary>
        Friend Sub LoadIOConfiguration(ByVal config As String)
            'IO starts at 0 and has absolute position
            'Input and outputs have ordered position running 0 to (# INs - 1) and 0 to (#OUTs - 1) respectivly

            Dim InputOrderPosition As Integer = 0
            Dim OutputOrderPosition As Integer = 0

            ' A backtick (code 96) gives 63, all six bits set. In the first character that means
            ' every position is fitted; in the second it makes all six positions inputs.
            Dim IOByte1 As Integer = AscW(config(0)) - 33

            If frmMain.TestMode Then
                IOByte1 = &H3F
            End If


            Dim BitValue As Integer = 32
            Dim BitCounter As Integer

            UserIO.IsInstalled = False
            For BitCounter = 0 To 5
                ' Subtracting each matched bit value walks the bits from high to low without
                ' bitwise operators. For example, 40 is 32 + 8, so positions 0 and 2 are set.
                If IOByte1 >= BitValue Then
                    'enabled
                    UserIO.Configuration(BitCounter).Enabled = True
                    IOByte1 -= BitValue
                    UserIO.IsInstalled = True

                Else
                    'disabled
                    UserIO.Configuration(BitCounter).Enabled = False
                End If
                BitValue = BitValue \ 2
            Next

            IOByte1 = AscW(config(1)) - 33

            If frmMain.TestMode Then
                IOByte1 = &H7
            End If


            BitValue = 32
            For BitCounter = 0 To 5
                If IOByte1 >= BitValue Then
                    'input
                    UserIO.Configuration(BitCounter).IsOutput = False
                    UserIO.Configuration(BitCounter).OrderNumber = InputOrderPosition
                    InputOrderPosition += 1
                    IOByte1 -= BitValue


                Else

                    'output
                    UserIO.Configuration(BitCounter).IsOutput = True
                    UserIO.Configuration(BitCounter).OrderNumber = OutputOrderPosition
                    OutputOrderPosition += 1

                End If
                BitValue = BitValue \ 2
            Next
        End Sub


        ''' <summary>
        ''' Each settings entry is a serial number followed by one comma-separated name per meter.
        ''' An empty name becomes Position n. An entry with fewer names than meters throws at the
        ''' first missing name, and the meters after it keep their current names.
        ''' </summary>
        Public Sub RecallMeterNames()
            Dim SavedNames As Specialized.StringCollection
            Dim items() As String
            Dim i As Integer
            Dim j As Integer

            Try
                'if null exit
                SavedNames = My.Settings.MeterNames
                If SavedNames Is Nothing Then Exit Sub

                For i = 0 To SavedNames.Count - 1
                    ' Matching on the serial number plus a comma keeps serial 12 from matching an
                    ' entry for serial 123. Every matching entry is applied, so a later duplicate
                    ' wins.
                    If SavedNames(i).StartsWith(SerialNumber & ",") Then
                        items = SavedNames(i).Split(CChar(","))
                        For j = 0 To NumberOfMeters - 1
                            'Array starts at 0 + first item is SN
                            'Meter ID starts at 1
                            If items(j + 1) > "" Then
                                MeterArray(j).Name = items(j + 1)
                            Else
                                MeterArray(j).Name = "Position " & (j + 1).ToString
                            End If
                        Next
                    End If

                Next

            Catch ex As Exception


            End Try

        End Sub


        ''' <summary>
        ''' Builds one entry, for example "1234,Oven,Position 2" for two meters, and stores it under
        ''' this serial number. An existing entry with different text is removed and the new one
        ''' appended, and a missing entry is simply appended. Nothing is stored when the settings
        ''' list itself is Nothing.
        ''' </summary>
        Public Sub SaveMeterNames()

            'save names by serial number
            'If no serial number then do not save


            Dim i As Integer
            Dim s As String

            s = SerialNumber

            For i = 1 To NumberOfMeters
                s = s & "," & MeterArray(i - 1).Name
            Next

            Try
                Dim SavedNames As Specialized.StringCollection
                Dim FoundSN As Boolean
                SavedNames = My.Settings.MeterNames

                FoundSN = False

                If Not SavedNames Is Nothing Then
                    For i = 0 To SavedNames.Count - 1
                        If SavedNames(i).StartsWith(SerialNumber & ",") Then
                            FoundSN = True
                            If Not String.Compare(s, SavedNames(i)) = 0 Then
                                ' RemoveAt followed by Add moves the entry to the end of the list.
                                ' Exit For right after keeps the loop from reading the shifted
                                ' list.
                                My.Settings.MeterNames.RemoveAt(i)
                                My.Settings.MeterNames.Add(s)
                            End If
                            Exit For
                        End If
                    Next

                    ' My.Settings.Save is called only on this branch, when a new entry is added; a
                    ' changed entry is saved as the program ends (SaveMySettingsOnExit).
                    If FoundSN = False Then
                        My.Settings.MeterNames.Add(s)
                        ' Mono saves a list still holding its default value only once it is set.
                        My.Settings.MeterNames = SavedNames
                        My.Settings.Save()
                    End If

                End If

            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Styles the controller's label, places it 20 pixels below StartingLocation, and fills it
        ''' with two lines: the model split from the enum name, then Name. Example: Model_260Timer
        ''' becomes "Model:  260Timer", then the trailing Timer is cut off and re-added after a
        ''' space, giving "Model:  260 Timer". Model_Apollo gives "Model:  Apollo".
        ''' </summary>
        Public Sub PositionLabel()
            txbLabel.BackColor = Color.Black
            txbLabel.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            txbLabel.ForeColor = Color.Lime

            txbLabel.Location = New Point(StartingLocation.X, StartingLocation.Y + 20)
            txbLabel.BorderStyle = BorderStyle.None
            txbLabel.Multiline = True
            txbLabel.WordWrap = False
            ' The control is named after the serial number, so with the empty serial of an
            ' unidentified controller its name is just txb.
            txbLabel.Name = "txb" & MySerialNumber.ToString
            txbLabel.Size = New Size(180, 52)
            txbLabel.TabIndex = 0

            Dim s As String
            If ModelNumber.ToString.Contains("_") Then
                s = ModelNumber.ToString.Substring(0, ModelNumber.ToString.IndexOf("_"))
                s = s & ":  " & ModelNumber.ToString.Substring(ModelNumber.ToString.IndexOf("_") + 1)
            Else
                ' Unknown, the model of the no-controller path, has no underscore.
                s = ModelNumber.ToString
            End If

            If ModelNumber.ToString.Contains("Timer") Then
                s = s.Substring(0, s.Length - 5) & " Timer"
            End If

            txbLabel.Text = s & vbCrLf & Name
            frmMain.tabDigitalMeter.Controls.Add(txbLabel)

            txbLabel.SelectionStart = 0
            txbLabel.SelectionLength = 0
        End Sub

        ''' <summary>
        ''' Saves the meter names first, then removes each meter's controls from the tab. The meter
        ''' objects stay in MeterArray.
        ''' </summary>
        Public Sub RemoveController()
            'save meter names
            Dim i As Integer
            SaveMeterNames()

            For i = 0 To NumberOfMeters - 1
                MeterArray(i).DeleteMeter()

            Next


        End Sub

        Public ReadOnly Property SerialNumber() As String
            Get
                Return MySerialNumber
            End Get
        End Property

        Public ReadOnly Property ManufactureDate() As String
            Get
                Return MyManufactureDate
            End Get
        End Property

        Public ReadOnly Property Model() As ControllerType
            Get
                Return ModelNumber
            End Get
        End Property

        ''' <summary>
        ''' Gives a display name for each model, independent of the label text built in
        ''' PositionLabel. Any model not listed, including Unknown, reads Model Unknown.
        ''' </summary>
        Public ReadOnly Property ModelName() As String
            Get
                Dim s As String
                Select Case ModelNumber
                    Case ControllerType.Model_150
                        s = "Model 150"
                    Case ControllerType.Model_150Timer
                        s = "150 Timer"
                    Case ControllerType.Model_210
                        s = "Model 210"
                    Case ControllerType.Model_210Timer
                        s = "210 Timer"
                    Case ControllerType.Model_250
                        s = "Model 250"
                    Case ControllerType.Model_260Timer
                        s = "260 Timer"
                    Case ControllerType.Model_270
                        s = "Model 270"
                    Case ControllerType.Model_280Timer
                        s = "Model 280 Timer"
                    Case ControllerType.Model_310
                        s = "Model 310"
                    Case ControllerType.Model_360Timer
                        s = "360 Timer"
                    Case ControllerType.Model_410
                        s = "Model 410"
                    Case ControllerType.Model_Gemini
                        s = "Gemini"
                    Case ControllerType.Model_GeminiCE
                        s = "Gemini-CE"
                    Case ControllerType.Model_Apollo
                        s = "Apollo"
                    Case ControllerType.Model_Quad
                        s = "Quad"
                    Case ControllerType.Model_HCC130
                        s = "HCC-130"
                    Case ControllerType.Model_HCC215
                        s = "HCC-215"
                    Case ControllerType.Model_HCC230
                        s = "HCC-230"
                    Case ControllerType.Model_DVR200
                        s = "DVR 200"
                    Case ControllerType.Model_DVR280
                        s = "DVR 280"
                    Case ControllerType.Model_DVR300
                        s = "DVR 300"
                    Case ControllerType.Model_DVR380
                        s = "DVR 380"
                    Case ControllerType.Model_DC1
                        s = "Distill Cnt"
                    Case ControllerType.Model_DM100
                        s = "Model DM-100"
                    Case ControllerType.Model_DM230
                        s = "Model DM-230"
                    Case ControllerType.Model_N2GH
                        s = "Model NGH"
                    Case ControllerType.Model_DTC2
                        s = "DTC 2"
                    Case ControllerType.Model_DTC4
                        s = "DTC 4"
                    Case ControllerType.Model_DTC6
                        s = "DTC 6"
                    Case ControllerType.Model_LabS_DM1
                        s = "Monitor CH1"
                    Case ControllerType.Model_LabS_DM2
                        s = "Monitor CH2"
                    Case ControllerType.Model_LabS_TC1
                        s = "Model LS-TC1"
                    Case ControllerType.Model_LabS_SCM1
                        s = "LS Stir Cnt"
                    Case ControllerType.Model_Custom
                        s = "Custom"
                    Case Else
                        s = "Model Unknown"
                End Select

                Return s
            End Get
        End Property

        'Controller Information
        Private Sub LoadControllerInfo(ByVal data As String)
            'This loads Model, serial number and TC data
            Dim s As String
            ' Parses the identification reply, a string of dash-separated fields. The first field
            ' is the serial number, a colon and the model code. The model is the text between the
            ' colon and the first dash, the sensor code is field 1, the meter count is the first
            ' character of field 3, and the tail holds the date and I/O configuration. A trailing
            ' a marks pro mode and is removed together with the character before it.
            Dim i As Integer
            s = ""
            'pro modes in manufacturing test
            If frmMain.TestMode = True Then
                ProModeEnabled = True
                ' Test mode skips the trailing-marker check, so the whole string is kept.
                GoTo RemoveZ
            End If

            If Convert.ToString(data.Chars(data.Length - 1)) = "a" Then
                ProModeEnabled = True
                data = data.Substring(0, data.Length - 2)
            Else
                ProModeEnabled = False
            End If
RemoveZ:
            ' AllowProMode turns pro mode on regardless of what the string says.
            If frmMain.AllowProMode = True Then
                ProModeEnabled = True
            End If
            '*****
            '00r:15-150-20-C-6-00-0000-00-00
            s = data.Substring(data.IndexOf(":") + 1)
            s = s.Substring(0, s.IndexOf("-"))

            ' Unlisted codes and the Custom code itself both become Model_Custom. Only
            ' LoadController sets Unknown, when no usable reply arrives.
            Select Case s
                Case "150"
                    ModelNumber = ControllerType.Model_150
                Case "150 Timer", "150/T"
                    ModelNumber = ControllerType.Model_150Timer
                Case "210"
                    ModelNumber = ControllerType.Model_210
                Case "210 Timer", "210/T"
                    ModelNumber = ControllerType.Model_210Timer
                Case "250"
                    ModelNumber = ControllerType.Model_250
                Case "260 Timer", "260/T"
                    ModelNumber = ControllerType.Model_260Timer
                Case "270"
                    ModelNumber = ControllerType.Model_270
                Case "280 Timer", "280/T"
                    ModelNumber = ControllerType.Model_280Timer
                Case "310"
                    ModelNumber = ControllerType.Model_310
                Case "360 Timer", "360/T"
                    ModelNumber = ControllerType.Model_360Timer
                Case "410"
                    ModelNumber = ControllerType.Model_410
                Case "Gemini"
                    ModelNumber = ControllerType.Model_Gemini
                Case "Gemini CE", "GeminiCE"
                    ModelNumber = ControllerType.Model_GeminiCE
                Case "Apollo"
                    ModelNumber = ControllerType.Model_Apollo
                Case "Quad"
                    ModelNumber = ControllerType.Model_Quad
                Case "HCC 130", "HCC130"
                    ModelNumber = ControllerType.Model_HCC130
                Case "HCC 215", "HCC215"
                    ModelNumber = ControllerType.Model_HCC215
                Case "HCC 230", "HCC230"
                    ModelNumber = ControllerType.Model_HCC230
                Case "DVR 200", "DVR200"
                    ModelNumber = ControllerType.Model_DVR200
                Case "DVR 280", "DVR280"
                    ModelNumber = ControllerType.Model_DVR280
                Case "DVR 300", "DVR300"
                    ModelNumber = ControllerType.Model_DVR300
                Case "DVR 380", "DVR380"
                    ModelNumber = ControllerType.Model_DVR380
                Case "DC1"
                    ModelNumber = ControllerType.Model_DC1
                Case "DM 100", "DM100"
                    ModelNumber = ControllerType.Model_DM100
                Case "DM 230", "DM230"
                    ModelNumber = ControllerType.Model_DM230
                Case "N2GH"
                    ModelNumber = ControllerType.Model_N2GH
                Case "DTC2"
                    ModelNumber = ControllerType.Model_DTC2
                Case "DTC4"
                    ModelNumber = ControllerType.Model_DTC4
                Case "DTC6"
                    ModelNumber = ControllerType.Model_DTC6
                Case "LabS DM_1", "LabS DM1", "LabSDM1"
                    ModelNumber = ControllerType.Model_LabS_DM1
                Case "LabS DM_2", "LabS DM2", "LabSDM2"
                    ModelNumber = ControllerType.Model_LabS_DM2
                Case "LabS TC1", "LabSTC1"
                    ModelNumber = ControllerType.Model_LabS_TC1
                Case "LabSCM1"
                    ModelNumber = ControllerType.Model_LabS_SCM1
                Case "Custom"
                    ModelNumber = ControllerType.Model_Custom
                Case Else
                    ModelNumber = ControllerType.Model_Custom
            End Select

            'Number of meters here
            '00r:15-150-20-C-6-00-0000-00-00
            s = data.Substring(data.IndexOf("-") + 1)
            s = s.Substring(s.IndexOf("-") + 1)
            s = s.Substring(s.IndexOf("-") + 1)
            ' Only one character is read, so the meter count runs from 0 to 9, and a non-digit
            ' makes CInt throw.
            s = s(0)
            NumberOfMeters = CInt(s)

            s = data.Substring(data.IndexOf("-") + 1)
            s = s.Substring(0, s.IndexOf("-"))

            ' Field 1 holds the sensor code. Non maps to Lin3, and an unrecognised code is
            ' reported to the user and falls back to TC_T.
            Select Case s
                Case "T"
                    MyTC = SensorType.TC_T
                Case "J"
                    MyTC = SensorType.TC_J
                Case "K"
                    MyTC = SensorType.TC_K
                Case "B"
                    MyTC = SensorType.TC_B
                Case "E"
                    MyTC = SensorType.TC_E
                Case "L"
                    MyTC = SensorType.TC_L
                Case "N"
                    MyTC = SensorType.TC_N
                Case "R"
                    MyTC = SensorType.TC_R
                Case "S"
                    MyTC = SensorType.TC_S
                Case "RTD"
                    MyTC = SensorType.RTD
                Case "Lin1"
                    MyTC = SensorType.Lin1
                Case "Lin2"
                    MyTC = SensorType.Lin2
                Case "Lin3"
                    MyTC = SensorType.Lin3
                Case "Lin4"
                    MyTC = SensorType.Lin4
                Case "Lin5"
                    MyTC = SensorType.Lin5
                Case "Non"
                    MyTC = SensorType.Lin3
                Case Else
                    MessageBox.Show("Error identifing Input Type.",
                                     "ID Error",
                                     System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error,
                                     System.Windows.Forms.MessageBoxDefaultButton.Button1)
                    MyTC = SensorType.TC_T
            End Select

            'Load Serial Number
            '00r:15-150-20-C-6-00-0000-00-00
            MySerialNumber = data.Substring(0, data.IndexOf(":"))
            ' The USB object receives the serial with its leading zeros. The trimmed form kept
            ' here is what SerialNumber, the label and the saved meter names use.
            USB.FT_Serial_Number = MySerialNumber
            Dim testChar As Char() = {"0"c}
            MySerialNumber = MySerialNumber.TrimStart(testChar)

            'Load Manufacture Date
            'count before
            Dim SerialDateCount As Integer


            ' Counting dashes tells the two layouts apart. With exactly four, the date is built
            ' from the first six characters of the string as three two-character groups separated
            ' by slashes, and every I/O position is taken as fitted. Otherwise the date comes from
            ' the first six characters of the second-to-last field, and the last field is the I/O
            ' configuration.
            SerialDateCount = 0
            For i = 0 To data.Length - 1
                If Convert.ToString(data(i)) = "-" Then
                    SerialDateCount += 1
                End If
            Next

            If SerialDateCount = 4 Then
                s = data.Substring(0, data.LastIndexOf("-"))
                '00r:15-150-20-C-6-00-0000-00-00
                MyManufactureDate = CStr(s.Chars(0)) & s.Chars(1) & "/" & s.Chars(2) & s.Chars(3) & "/" & s.Chars(4) & s.Chars(5)
                'assume all IOs installed
                LoadIOConfiguration("``")
            Else
                'old type
                '00r:15-150-20-C-6-00-0000-00-00
                s = data.Substring(0, data.LastIndexOf("-"))
                s = s.Substring(s.LastIndexOf("-") + 1)

                MyManufactureDate = CStr(s.Chars(0)) & s.Chars(1) & "/" & s.Chars(2) & s.Chars(3) & "/" & s.Chars(4) & s.Chars(5)
                s = data.Substring(data.LastIndexOf("-") + 1)

                LoadIOConfiguration(s)
            End If

        End Sub

        ''' <summary>
        ''' channel is an output order number, where 0 is the first output. The loop turns it into
        ''' the absolute position and leaves it unchanged when no output has that number. The D
        ''' command is sent only if the output is not already known to be on, and the state is
        ''' recorded only when the reply equals the command without its carriage return. With the
        ''' test-mode layout, output 1 is position 1 and the command is D(1). Any exception is
        ''' swallowed and the state is left as it was.
        ''' </summary>
        Public Sub TurnOnUserOutput(ByVal channel As Integer)
            'Turns on external relay output

            Dim cnt As Integer
            Dim r As String
            Try

                'get true channel
                For cnt = 0 To 5
                    If UserIO.Configuration(cnt).IsOutput = True Then
                        If UserIO.Configuration(cnt).OrderNumber = channel Then
                            channel = cnt
                            Exit For
                        End If
                    End If
                Next

                If Not UserIO.OutputStates(channel) = IOOutputStates.IO_On Then
                    r = ""
                    USB.Send("D(" & channel.ToString & ")" & vbCr, r, Integer.MaxValue)

                    If r = "D(" & channel.ToString & ")" Then
                        UserIO.OutputStates(channel) = IOOutputStates.IO_On
                    End If

                End If
            Catch ex As Exception

            End Try

        End Sub
        ''' <summary>
        ''' Uses the same order-to-position mapping and reply check as TurnOnUserOutput, with the U
        ''' command, and records IO_Off.
        ''' </summary>
        Public Sub TurnOffUserOutput(ByVal channel As Integer)
            'Turns off external relay output

            Dim cnt As Integer
            Dim r As String

            'get true channel
            For cnt = 0 To 5
                If UserIO.Configuration(cnt).IsOutput = True Then
                    If UserIO.Configuration(cnt).OrderNumber = channel Then
                        channel = cnt
                        Exit For
                    End If
                End If
            Next

            Try

                If Not UserIO.OutputStates(channel) = IOOutputStates.IO_Off Then
                    r = ""
                    USB.Send("U(" & channel.ToString & ")" & vbCr, r, Integer.MaxValue)

                    If r = "U(" & channel.ToString & ")" Then
                        UserIO.OutputStates(channel) = IOOutputStates.IO_Off
                    End If
                End If

            Catch ex As Exception

            End Try


        End Sub

        ''' <summary>
        ''' channel is an input order number mapped to its absolute position; with the test-mode
        ''' layout, input 0 is position 3 and the command is I(3). A reply whose first character is
        ''' 0 reads as Low and any other reply as High. An exception, including the one an empty
        ''' reply raises at r(0), returns Low.
        ''' </summary>
        Public Function ReadUserInput(ByVal channel As Integer) As IOInputStates
            'Returns input states of external switch to controller
            Dim cnt As Integer
            Dim r As String
            r = ""
            Try

                'get true channel
                For cnt = 0 To 5
                    If UserIO.Configuration(cnt).IsOutput = False Then
                        If UserIO.Configuration(cnt).OrderNumber = channel Then
                            channel = cnt
                            Exit For
                        End If
                    End If
                Next

                USB.Send("I(" & channel.ToString & ")" & vbCr, r, Integer.MaxValue)

                If r(0) = "0" Then
                    Return IOInputStates.Low
                Else
                    Return IOInputStates.High
                End If


            Catch ex As Exception
                Return IOInputStates.Low
            End Try


        End Function

    End Class

#End Region

#Region " Functions for Manipulating Meters "

    ''' <summary>
    ''' Holds shared fields through which a meter's click handlers post a meter, a task and a
    ''' deadline 10 seconds ahead, then raise RequestIsActive and TaskIsReady. While RequestIsActive
    ''' is set, a click on a powered meter fills ThisMeter and sets TaskIsReady, and a click on an
    ''' unpowered meter drops the request.
    ''' </summary>
    Public Class MeterInfoClass
        ''' <summary>
        ''' Of these tasks, the handlers in DigitalMeter post EditSetPoint and LoadSetPoint.
        ''' </summary>
        Public Enum MeterTasks
            CreateRamp
            StartRamp
            StopRamp
            PauseRamp
            AdvanceStep
            EditSetPoint
            LoadSetPoint
            EditParameters
            LoadParameters
            ProgramGARLENOR_IO
            ResetAlarm
            EnterUpgradeKey
        End Enum

        Public Shared ThisMeter As DigitalMeter
        Public Shared PendingTask As MeterTasks
        Public Shared TaskRequestAbortTime As DateTime
        Public Shared RequestIsActive As Boolean
        Public Shared TaskIsReady As Boolean

    End Class

#End Region

#End Region

End Module
End Namespace
