' Tests the module's features through the main window's menus and the program form. These are
' outputs switched from the meter menu, temperature and input rules entered in the form's two
' grids and uploaded, and the output or setpoint changes the program makes when a rule fires.
' Board 60001 is plugged in once and shared by every test through BoardWithModule. Each test
' therefore first puts the outputs and the setpoint into the state it needs, and CleanUp closes
' leftover forms and resets the meter's events. Inputs are driven by rewriting the state digits on
' the board's line, which the program reads at its next scan.
Imports TordaNo.DeviceDefinitions

''' <summary>
''' GARLENOR-IO: the program form, outputs switched by hand, temperature and input events. Board
''' 60001 has the module ("`(": outputs 1-3 at positions 0-2, inputs 1-3 at positions 3-5, so
''' Input 1 is the fourth 0/1 character of its line); board 60002 has none.
''' </summary>
Public Class UserIOTests
    ''' <summary>
    ''' The line without its state digits. SetInput1 finds the board's line by this prefix whatever
    ''' digits follow.
    ''' </summary>
    Private Const WithModule As String = "00060001:210-K-SF-1-071412-`("
    Private Shared Board60001 As Controller

    Private Shared Function BoardWithModule() As Controller
        ' The controller is cached after the first call. Later tests reuse it even after SetInput1
        ' has changed the line, which PlugIn would no longer find word for word.
        If Board60001 Is Nothing Then Board60001 = PlugIn(WithModule & " 000000")
        Return Board60001
    End Function

    ''' <summary>Sets the stand-in's Input 1 of board 60001, read at the program's next scan.</summary>
    Private Shared Sub SetInput1(ByVal high As Boolean)
        ' With high, the digits become " 000100", whose fourth character (Input 1) is 1. Every
        ' other line passes through unchanged.
        EditBoards(Function(l) If(l.StartsWith(WithModule), WithModule & If(high, " 000100", " 000000"), l))
    End Sub

    ''' <summary>
    ''' Opens the program form from meter's context menu. The temperature grid's first cell is
    ''' left in edit from the form's load; the edit is ended, so the values a test puts in the
    ''' cells are not replaced by the editing box's when the form closes.
    ''' </summary>
    Private Shared Function OpenProgramForm(ByVal meter As DigitalMeter) As frmGARLENOR_IO
        ClickMeterMenu(meter, Main.cmuKEMIOfrm)
        Dim Form = WaitForProgramForm()
        OnUi(Sub() Form.dgvTemperature.CurrentCell = Nothing)
        Return Form
    End Function

    Private Shared Function WaitForProgramForm() As frmGARLENOR_IO
        Dim Form As frmGARLENOR_IO = Nothing
        Assert.True(WaitFor(Function()
                                ' FirstOrDefault is Nothing until the form has opened, which keeps
                                ' WaitFor polling.
                                Form = Application.OpenForms.OfType(Of frmGARLENOR_IO)().FirstOrDefault()
                                Return Form IsNot Nothing
                            End Function), "the program form did not open")
        Return Form
    End Function

    ''' <summary>Closes the program forms left open and forgets meter's events.</summary>
    Private Shared Sub CleanUp(ByVal meter As DigitalMeter)
        OnUi(Sub()
                 ' ToList copies the open forms first, since closing one removes it from OpenForms
                 ' during the loop.
                 For Each Form In Application.OpenForms.OfType(Of frmGARLENOR_IO)().ToList()
                     Form.Close()
                 Next
                 ' This runs in the same UI call as the closes, so the meter's events are reset
                 ' only after every program form has closed.
                 meter.InitializeRampData()
             End Sub)
    End Sub

    ''' <summary>Turns meter's setpoint down to 20 and waits until it reads below 27.</summary>
    Private Shared Sub CoolBelow27(ByVal meter As DigitalMeter)
        OnUi(Sub() meter.SetSetpoint(20))
        ' 27 is the threshold of the Above rules below, so starting under it makes those rules
        ' fire only when the meter passes 27.
        Assert.True(WaitFor(Function() meter.Data.Temperature < 27))
    End Sub

    ''' <summary>Picks item in row 0's combo cell at column as the user does, in its editing box.</summary>
    Private Shared Sub Pick(ByVal grid As DataGridView, ByVal column As Integer, ByVal item As String)
        ' Making the cell current should put it straight into edit mode. If it does not, the cell
        ' is reported as locked.
        grid.CurrentCell = grid.Rows(0).Cells(column)
        Assert.True(grid.IsCurrentCellInEditMode, "the cell is locked")
        ' Choosing in the editing ComboBox and then calling EndEdit commits the item the way a
        ' user's pick does, rather than setting Value directly.
        DirectCast(grid.EditingControl, ComboBox).SelectedItem = item
        grid.EndEdit()
    End Sub

    Private Shared Function Items(ByVal grid As DataGridView, ByVal column As Integer) As String()
        ' Items may hold any object, so each is turned into text for comparison with the expected
        ' names.
        Return DirectCast(grid.Rows(0).Cells(column), DataGridViewComboBoxCell).Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray()
    End Function

    <Fact>
    Public Sub OpenProgramForm_ShowsTheWindowWithTheBoardsOutputsAndInputs()
        Dim Meter = BoardWithModule().MeterArray(0)
        Try
            Dim Form = OpenProgramForm(Meter)
            Assert.True(OnUi(Function() Form.Visible AndAlso Form.dgvTemperature.Enabled AndAlso Form.dgvLogic.Enabled AndAlso Not Form.lblNoIO.Visible))
            ' Each grid is sized to show all its columns.
            Assert.True(OnUi(Function() {Form.dgvTemperature, Form.dgvLogic}.All(Function(g) g.Width >= g.RowHeadersWidth + g.Columns.Cast(Of DataGridViewColumn)().Sum(Function(c) c.Width))))
            ' Temperature column 2 offers the outputs and logic column 0 the inputs, each after
            ' None.
            Assert.Equal({"None", "Output 1", "Output 2", "Output 3"}, OnUi(Function() Items(Form.dgvTemperature, 2)))
            Assert.Equal({"None", "Input 1", "Input 2", "Input 3"}, OnUi(Function() Items(Form.dgvLogic, 0)))
            Assert.Equal({"Change SP", "Turn Outlet 1", "Turn Outlet 2", "Turn Outlet 3"}, OnUi(Function() Items(Form.dgvLogic, 2)))
        Finally
            CleanUp(Meter)
        End Try
    End Sub

    <Fact>
    Public Sub ConfigureAlarms_OpensTheProgramFormForTheMeterClickedNext()
        Dim Meter = BoardWithModule().MeterArray(0)
        ' The message is saved so the Finally block can restore it after the request changes it.
        Dim Message As String = OnUi(Function() Main.lblSystemMessage.Text)
        Try
            OnUi(Sub() Main.mnuConfigureKEMIO.PerformClick())
            Assert.Equal("Click the meter for this request....", OnUi(Function() Main.lblSystemMessage.Text))
            ' Clicking a meter's picture answers the pending menu request for that meter.
            ClickMeterPhoto(Meter)
            WaitForProgramForm()
            Assert.False(OnUi(Function() Main.lblSystemMessage.Visible))
        Finally
            OnUi(Sub() Main.lblSystemMessage.Text = Message)
            CleanUp(Meter)
        End Try
    End Sub

    <Fact>
    Public Sub OpenProgramForm_OnABoardWithoutTheModule_SaysItHasNone()
        ' Board 60002's line ends differently from 60001's, which gives it no module.
        Dim Meter = PlugIn("00060002:210-K-SF-1-071412-!!").MeterArray(0)
        ClickMeterMenu(Meter, Main.cmuKEMIOfrm)
        ' AnswerMessage closes the box with OK and returns its caption and text, which must say
        ' the module is not installed.
        Assert.Contains("not installed", AnswerMessage(DialogResult.OK))
        Assert.False(OnUi(Function() Application.OpenForms.OfType(Of frmGARLENOR_IO)().Any()))
    End Sub

    <Fact>
    Public Sub Output2_TurnOnSendsD1_AndTurnOffU1()
        Dim Board = BoardWithModule()
        ' OutputStates is zero-based, so Output 2 is index 1.
        ClickMeterMenu(Board.MeterArray(0), Main.cmuOn2)
        ' The state is kept only when the board echoes the command.
        Assert.True(WaitFor(Function() Board.UserIO.OutputStates(1) = IOOutputStates.IO_On))
        Assert.True(OnUi(Function() Main.cmsOutput3.Enabled AndAlso Not Main.cmsOutput4.Enabled))
        ClickMeterMenu(Board.MeterArray(0), Main.cmuOff2)
        Assert.True(WaitFor(Function() Board.UserIO.OutputStates(1) = IOOutputStates.IO_Off))
    End Sub

    <Fact>
    Public Sub ATemperatureEvent_CanTurnOutput2OffOnceTheMeterPassesIt()
        Dim Board = BoardWithModule(), Meter = Board.MeterArray(0)
        Try
            ' Starting below 27 keeps the Above 27 rule from firing before the setpoint change at
            ' 411.
            CoolBelow27(Meter)
            ' Output 2 is turned on first, so the rule's turn-off can be seen.
            OnUi(Sub() Board.TurnOnUserOutput(1))
            Dim Form = OpenProgramForm(Meter)
            OnUi(Sub()
                     Form.dgvTemperature.Rows(0).Cells(0).Value = "Above"
                     Form.dgvTemperature.Rows(0).Cells(1).Value = "27"
                     ' The combo cells are picked through their editing box, while the text cells
                     ' above take Value directly.
                     Pick(Form.dgvTemperature, 2, "Output 2")
                     Pick(Form.dgvTemperature, 3, "Turn Off")
                     Pick(Form.dgvTemperature, 4, "Non-Latching")
                     Form.btnUpload.PerformClick()
                 End Sub)
            ' Raising the setpoint makes the meter heat past 27, which fires the rule.
            OnUi(Sub() Meter.SetSetpoint(40))
            Assert.True(WaitFor(Function() Board.UserIO.OutputStates(1) = IOOutputStates.IO_Off))
        Finally
            CleanUp(Meter)
        End Try
    End Sub

    <Fact>
    Public Sub ReopeningTheFormAndUploading_KeepsTheInputEventAndASuppressedBelowRule()
        Dim Board = BoardWithModule(), Meter = Board.MeterArray(0)
        Try
            ' Output 2 starts off, so the input event's turn-on can be seen.
            OnUi(Sub() Board.TurnOffUserOutput(1))
            Dim Form = OpenProgramForm(Meter)
            OnUi(Sub()
                     Form.dgvLogic.Rows(0).Cells(0).Value = "Input 1"
                     Form.dgvLogic.Rows(0).Cells(1).Value = "Goes High"
                     Form.dgvLogic.Rows(0).Cells(2).Value = "Turn Outlet 2"
                     Form.dgvTemperature.Rows(0).Cells(0).Value = "Below"
                     Form.dgvTemperature.Rows(0).Cells(1).Value = "5"
                     ' Column 5 of the temperature grid holds the rule's suppressed flag, which is
                     ' checked after the second upload.
                     Form.dgvTemperature.Rows(0).Cells(5).Value = True
                     Form.btnUpload.PerformClick()
                 End Sub)
            ClickMeterMenu(Meter, Main.cmuKEMIOfrm)
            Form = WaitForProgramForm()
            ' After reopening, the suppressed cell must still be editable.
            Assert.False(OnUi(Function() Form.dgvTemperature.Rows(0).Cells(5).ReadOnly))
            ' Uploading again without changes must keep both the temperature rule, loaded and
            ' suppressed, and the input event.
            OnUi(Sub() Form.btnUpload.PerformClick())
            Assert.True(OnUi(Function() Meter.Ramp.ProtectedUserIO_TemperatureEvents(0).IsLoaded AndAlso Meter.Ramp.ProtectedUserIO_TemperatureEvents(0).Suppressed))
            SetInput1(True)
            Assert.True(WaitFor(Function() Board.UserIO.OutputStates(1) = IOOutputStates.IO_On))
        Finally
            SetInput1(False)
            CleanUp(Meter)
        End Try
    End Sub

    <Fact>
    Public Sub AnInputEvent_ChangesTheSetpointWhenTheInputGoesHigh_AndPutsItBackWhenItReturns()
        Dim Meter = BoardWithModule().MeterArray(0)
        Try
            ' 23.0 is put on the board behind the program's back, as at the board's own keys.
            OnUi(Function() Meter.WriteRegister(&H7F, 230))
            Dim Form = OpenProgramForm(Meter)
            OnUi(Sub()
                     ' The form fills in Goes Low, Change SP, 50.0, Latching.
                     Form.dgvLogic.Rows(0).Cells(0).Value = "Input 1"
                     Form.dgvLogic.Rows(0).Cells(1).Value = "Goes High"
                     ' 30 replaces the 50.0 that the form fills in.
                     Form.dgvLogic.Rows(0).Cells(4).Value = "30"
                     Form.dgvLogic.Rows(0).Cells(5).Value = "Non-Latching"
                     ' A setpoint that is not a number leaves its rule out, and the form closes.
                     Form.dgvLogic.Rows(1).Cells(0).Value = "Input 2"
                     Form.dgvLogic.Rows(1).Cells(4).Value = "abc"
                     Form.btnUpload.PerformClick()
                 End Sub)
            ' Only row 0's rule is loaded. Row 1, whose setpoint is not a number, leaves event 1
            ' unloaded, and the form has closed.
            Assert.False(OnUi(Function() Form.Visible OrElse Meter.Ramp.ProtectedUserIO_InputEvents(1).IsLoaded))
            SetInput1(True)
            ' Non-Latching puts the setpoint back to 23 when Input 1 goes low again.
            Assert.True(WaitFor(Function() Meter.Data.Setpoint = 30))
            SetInput1(False)
            Assert.True(WaitFor(Function() Meter.Data.Setpoint = 23))
        Finally
            SetInput1(False)
            CleanUp(Meter)
        End Try
    End Sub

    <Fact>
    Public Sub ALatchingEvent_KeepsItsOutput_ANonLatchingOneSwitchesItBackWhenTheConditionEnds()
        Dim Board = BoardWithModule(), Meter = Board.MeterArray(0)
        Try
            CoolBelow27(Meter)
            OnUi(Sub()
                     ' Outputs 1 and 3 (indices 0 and 2) start off, so each rule's turn-on can be
                     ' seen.
                     Board.TurnOffUserOutput(0)
                     Board.TurnOffUserOutput(2)
                 End Sub)
            Dim Form = OpenProgramForm(Meter)
            OnUi(Sub()
                     ' Row 0 sets only the condition and temperature and keeps the form's other
                     ' defaults. The test expects that rule to turn Output 1 on and latch it.
                     Form.dgvTemperature.Rows(0).Cells(0).Value = "Above"
                     Form.dgvTemperature.Rows(0).Cells(1).Value = "27"
                     Form.dgvTemperature.Rows(1).Cells(0).Value = "Above"
                     Form.dgvTemperature.Rows(1).Cells(1).Value = "27"
                     Form.dgvTemperature.Rows(1).Cells(2).Value = "Output 3"
                     Form.dgvTemperature.Rows(1).Cells(4).Value = "Non-Latching"
                     Form.btnUpload.PerformClick()
                 End Sub)
            OnUi(Sub() Meter.SetSetpoint(40))
            ' Passing 27 fires both rules, turning Output 1 and Output 3 on.
            Assert.True(WaitFor(Function() Board.UserIO.OutputStates(0) = IOOutputStates.IO_On AndAlso Board.UserIO.OutputStates(2) = IOOutputStates.IO_On))
            CoolBelow27(Meter)
            ' Cooling ends the condition, so only the Non-Latching rule switches its output back
            ' off. Output 1 stays on through the check that follows.
            Assert.True(WaitFor(Function() Board.UserIO.OutputStates(2) = IOOutputStates.IO_Off))
            Assert.Equal(IOOutputStates.IO_On, OnUi(Function() Board.UserIO.OutputStates(0)))
        Finally
            CleanUp(Meter)
        End Try
    End Sub

End Class
