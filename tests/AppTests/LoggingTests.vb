Imports System.IO
Imports System.Reflection
Imports System.Security.Cryptography

''' <summary>
''' Data logging on board 30001's two meters: Start opens frmLogging, ServiceLogging writes a line at
''' the ticks that its rules pick, Stop closes the file. The ProMode parts (login, hashes) are tried
''' from behind the ProMode check, which the stand-in board never passes.
''' </summary>
Public Class LoggingTests

    Private Shared Function Board() As DeviceDefinitions.Controller
        Dim Found = OnUi(Function() Main.ControllerArray.FirstOrDefault(Function(c) c IsNot Nothing AndAlso c.SerialNumber = "30001"))
        Return If(Found, PlugIn("00030001:210-K-SF-2-071412-`("))
    End Function

    ''' <summary>The visible form of type T, once one is open.</summary>
    Private Shared Function OpenForm(Of T As Form)() As T
        Dim Found As T = Nothing
        Assert.True(WaitFor(Function()
                                Found = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                                Return Found IsNot Nothing
                            End Function), GetType(T).Name & " did not open")
        Return Found
    End Function

    ''' <summary>
    ''' AnswerMessage for a message box over frmLogging or frmLogin, which are modal too: waits for
    ''' the box to open, and after the answer for it to close.
    ''' </summary>
    Private Shared Function Answer(ByVal result As DialogResult) As String
        Dim Box As Form = Nothing
        Assert.True(WaitFor(Function()
                                Box = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                                Return Box IsNot Nothing
                            End Function), "no message box opened")
        Dim Said As String = AnswerMessage(result)
        Assert.True(WaitFor(Function() Not Application.OpenForms.Cast(Of Form)().Contains(Box)))
        Return Said
    End Function

    ''' <summary>
    ''' Opens frmLogging with click, ticks Log Data (and Log Setpoint) of board 30001's meters, lets
    ''' options set the rest, and clicks Begin. The run starts once the form has closed.
    ''' </summary>
    Private Shared Sub Setup(ByVal click As Action, ByVal options As Action(Of frmLogging), Optional ByVal logSetpoint As Boolean = False)
        click()
        Dim Form = OpenForm(Of frmLogging)()
        OnUi(Sub()
                 Dim CellClick = GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance)
                 For j = 0 To Form.dgvLogging.RowCount - 1
                     If CStr(Form.dgvLogging.Rows(j).Cells(0).Value).EndsWith("30001") Then
                         CellClick.Invoke(Form.dgvLogging, {New DataGridViewCellEventArgs(2, j)})
                         ' Log Data unlocked this check box cell, which then ticks itself when clicked.
                         If logSetpoint Then Form.dgvLogging.Rows(j).Cells(3).Value = True
                     End If
                 Next
                 options(Form)
             End Sub)
        OnUiLater(Sub() Form.btnBegin.PerformClick())
    End Sub

    Private Shared Sub StartFromTheMenu()
        OnUiLater(Sub() Main.mnuStartLogging.PerformClick())
    End Sub

    Private Shared Function Running() As Boolean
        Return WaitFor(Function() Main.mnuStopLogging.Enabled)
    End Function

    ''' <summary>Waits until the run has written a line at seconds from its start or later.</summary>
    Private Shared Sub WaitForALineAt(ByVal seconds As Double)
        Assert.True(WaitFor(Function() Main.LogInfo.NextLogTime.AddSeconds(-Main.LogInfo.LogInterval) >= Main.LogInfo.StartTime.AddSeconds(seconds)), "no line at " & seconds & " s")
    End Sub

    Private Shared Function NewestLog() As String
        Return Directory.GetFiles(Main.DataPath.Replace("\", "/"), "DataLog*.txt").Max()
    End Function

    ''' <summary>Stops the run from the Logging menu; returns the lines of its file.</summary>
    Private Shared Function StopRun() As String()
        OnUi(Sub() Main.mnuStopLogging.PerformClick())
        Return File.ReadAllLines(NewestLog())
    End Function

    Private Shared Function Fields(ByVal lines As IEnumerable(Of String)) As List(Of String())
        Return lines.Select(Function(l) l.Split(ControlChars.Tab)).ToList()
    End Function

    Private Shared Function Verify(ByVal logFile As String) As String
        OnUiLater(Sub() Main.mnuVerify.PerformClick())
        AnswerFileDialog(logFile)
        Return Answer(DialogResult.OK)
    End Function

    <Fact>
    Public Sub StartLogging_LogsBothMetersWithSetpoints_UntilStopLogging()
        Dim Meters = Board().MeterArray
        OnUi(Sub() Meters(0).SetSetpoint(Meters(0).Data.Temperature + 10))
        Setup(AddressOf StartFromTheMenu, Sub(f) f.txbStandardInterval.Text = "1", logSetpoint:=True)
        Assert.True(Running())
        Assert.True(OnUi(Function() Meters.All(Function(m) m.IsLogging AndAlso m.txbLogLetter.Text = " L") AndAlso Main.mnuEnterComment.Enabled))
        ' The meters' menu offers Stop, not Start, for a logged meter.
        OnUi(Sub() Main.cmsMeters.Show(Meters(0).txbTemperature, New Drawing.Point(10, 10)))
        Assert.True(OnUi(Function() Main.cmsStopLogging.Enabled AndAlso Main.cmsEnterComment.Enabled AndAlso Not Main.cmsStartLogging.Enabled))
        OnUi(Sub() Main.cmsMeters.Close())
        WaitForALineAt(2)

        Dim Lines = StopRun()
        Assert.False(OnUi(Function() Meters.Any(Function(m) m.IsLogging) OrElse Main.mnuStopLogging.Enabled OrElse Main.mnuEnterComment.Enabled))
        Assert.Equal("Time" & vbTab & "SN:  30001 Meter 1" & vbTab & "Setpoint" & vbTab & "SN:  30001 Meter 2" & vbTab & "Setpoint" & vbTab & "Comment", Lines(0))
        Dim Data = Fields(Lines.Skip(1))
        Assert.True(Data.Count >= 3)
        Assert.All(Data, Sub(d) Assert.Equal(6, d.Length))
        Assert.Equal("0", Data(0)(0))
        ' Meter 1 heads for its new setpoint.
        Assert.True(Data.Select(Function(d) d(1)).Distinct().Count() >= 3)
        Assert.Equal(OnUi(Function() Meters(0).Data.Setpoint.ToString("0.0")), Data.Last()(2))
    End Sub

    <Fact>
    Public Sub StartLogging_WithABadIntervalOrNoMeter_StartsNoRun()
        Dim Meters = Board().MeterArray
        StartFromTheMenu()
        Dim Form = OpenForm(Of frmLogging)()
        OnUi(Sub() Form.txbStandardInterval.Text = "0.5")
        OnUiLater(Sub() Form.btnBegin.PerformClick())
        Assert.Equal("Input Incomplete: Logging data is not complete.", Answer(DialogResult.OK))
        ' The form stays open with the bad box cleared; with no meter ticked, Begin then asks to exit.
        Assert.Equal("", OnUi(Function() Form.txbStandardInterval.Text))
        ' FormClosing ends with Application.DoEvents, which would take a click made at once into the
        ' close that it has just cancelled.
        Threading.Thread.Sleep(300)
        ' With neither mode ticked, the run would be standard: its empty interval is refused too.
        OnUi(Sub() Form.ckbStandardLog.Checked = False)
        OnUiLater(Sub() Form.btnBegin.PerformClick())
        Assert.Equal("Input Incomplete: Logging data is not complete.", Answer(DialogResult.OK))
        Threading.Thread.Sleep(300)
        OnUi(Sub() Form.txbStandardInterval.Text = "1")
        OnUiLater(Sub() Form.btnBegin.PerformClick())
        Assert.StartsWith("Logging Not Complete: No meters are selected", Answer(DialogResult.Yes))
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of frmLogging).Count() = 0))
        Assert.False(OnUi(Function() Main.mnuStopLogging.Enabled OrElse Meters(0).IsLogging))
    End Sub

    <Fact>
    Public Sub EnterComment_GoesOnTheNextLineOnly_AndAnEmptyOneIsNotAdded()
        Dim Meter = Board().MeterArray(1)
        Setup(Sub() ClickMeterMenu(Meter, Main.cmsStartLogging), Sub(f) f.txbStandardInterval.Text = "1")
        Assert.True(Running())
        WaitForALineAt(0)
        ClickMeterMenu(Meter, Main.cmsEnterComment)
        Assert.True(WaitFor(Function() Main.gbxLoggingComment.Visible))
        ' Added, then an empty one from the Logging menu's item; one action, so no tick comes between.
        Assert.Equal("Stirrer on", OnUi(Function()
                                             Main.txbLogComment.Text = "Stirrer on"
                                             Main.btnAddComment.PerformClick()
                                             Main.mnuEnterComment.PerformClick()
                                             Main.btnAddComment.PerformClick()
                                             Return Main.LogInfo.Comment
                                         End Function))
        Assert.False(OnUi(Function() Main.gbxLoggingComment.Visible))
        Assert.True(WaitFor(Function() Main.LogInfo.Comment = ""))
        Dim Written As Date = OnUi(Function() Main.LogInfo.NextLogTime)
        Assert.True(WaitFor(Function() Main.LogInfo.NextLogTime > Written))

        ClickMeterMenu(Meter, Main.cmsStopLogging)
        Assert.True(WaitFor(Function() Not Main.mnuStopLogging.Enabled))
        Dim Comments = Fields(File.ReadAllLines(NewestLog()).Skip(1)).Select(Function(d) d.Last()).ToList()
        Dim At = Comments.IndexOf("Stirrer on")
        Assert.True(At >= 1)
        Assert.Single(Comments.Where(Function(c) c <> ""))
        Assert.Equal("", Comments(At + 1))
    End Sub

    <Fact>
    Public Sub Lines_ComeAtTheLogInterval()
        Board()
        Setup(AddressOf StartFromTheMenu, Sub(f) f.txbStandardInterval.Text = "1")
        Assert.True(Running())
        WaitForALineAt(2)
        ' Not at every tick (two a second), but at the first tick a second after the last line.
        Dim Seconds = Fields(StopRun().Skip(1)).Select(Function(d) CInt(d(0))).ToList()
        Assert.True(Seconds.Count >= 3)
        For i = 1 To Seconds.Count - 1
            Assert.InRange(Seconds(i) - Seconds(i - 1), 1, 2)
        Next
    End Sub

    <Fact>
    Public Sub SmartLogging_LogsAMoveOfSmartChangeAtOnce_AndNoSmallerOne()
        Dim Meter = Board().MeterArray(0)
        Dim Start As Double
        Setup(AddressOf StartFromTheMenu, Sub(f)
                                              f.ckbSmartLog.Checked = True
                                              f.txbSmartChange.Text = "5"
                                              f.txbSmartInterval.Text = "60"
                                              ' The stand-in's temperature moves a tenth of the gap, 4 degrees and less, at each read.
                                              Start = Meter.Data.Temperature
                                              Meter.SetSetpoint(Start + 40)
                                          End Sub)
        Assert.True(Running())
        Assert.True(WaitFor(Function() Meter.Data.Temperature >= Start + 20))
        Dim Data = Fields(StopRun().Skip(1))
        Assert.True(Data.Count >= 3)
        For i = 1 To Data.Count - 1
            Dim This = Data(i)
            Dim Before = Data(i - 1)
            Assert.True(Math.Abs(CDbl(This(1)) - CDbl(Before(1))) >= 4.95 OrElse Math.Abs(CDbl(This(2)) - CDbl(Before(2))) >= 4.95)
        Next
    End Sub

    <Fact>
    Public Sub TheTimeColumn_TakesTheChosenFormat()
        Board()
        Dim FirstTime = Function(choose As Func(Of frmLogging, CheckBox)) As String
                            Setup(AddressOf StartFromTheMenu, Sub(f)
                                                                  f.txbStandardInterval.Text = "1"
                                                                  choose(f).Checked = True
                                                              End Sub)
                            Assert.True(Running())
                            WaitForALineAt(0)
                            Return StopRun()(1).Split(ControlChars.Tab)(0)
                        End Function
        Assert.Equal("0", FirstTime(Function(f) f.ckbSeconds))
        ' The first line comes at the first tick, within half a second.
        Assert.Matches("^0\D0[01]$", FirstTime(Function(f) f.ckbMinutes))
        Dim TimeOfDay = FirstTime(Function(f) f.ckbTimeofDay)
        Assert.DoesNotContain(Today.Year.ToString(), TimeOfDay)
        Assert.InRange((Now - Date.Parse(TimeOfDay)).TotalSeconds, 0, 10)
        Dim DateAndTime = FirstTime(Function(f) f.ckbDateAndTime)
        Assert.Contains(Today.Year.ToString(), DateAndTime)
        Assert.InRange((Now - Date.Parse(DateAndTime)).TotalSeconds, 0, 10)
    End Sub

    <Fact>
    Public Sub AProModeRun_EndsWithItsHashes_AndVerifiesUntilADigitChanges()
        Board()
        Dim Lines As String()
        ' From behind the ProMode check: the stand-in board never reports ProMode.
        OnUi(Sub() Main.LogInfo.RunInProMode = True)
        Try
            Setup(AddressOf StartFromTheMenu, Sub(f) f.txbStandardInterval.Text = "1")
            Assert.StartsWith("Collect Secure Data:", Answer(DialogResult.Yes))
            Assert.StartsWith("Register Users:", Answer(DialogResult.OK))
            ' The login window is closed without logging in, which leaves RunInProMode as it is.
            Dim Login = OpenForm(Of frmLogin)()
            OnUi(Sub() Login.Close())
            Assert.True(Running())
            WaitForALineAt(1)
            Lines = StopRun()
        Finally
            OnUi(Sub() Main.LogInfo.RunInProMode = False)
        End Try

        Dim HashStart = Array.FindIndex(Lines, Function(l) l.StartsWith("SHA-256 hashes of the lines above."))
        Assert.True(HashStart >= 3)
        Assert.Equal(2 * HashStart + 1, Lines.Length)
        Using Hasher = SHA256.Create()
            For i = 0 To HashStart - 1
                Assert.Equal(BitConverter.ToString(Hasher.ComputeHash(System.Text.Encoding.UTF8.GetBytes(Lines(i)))).Replace("-", ""), Lines(HashStart + 1 + i))
            Next
        End Using
        Dim LogFile = NewestLog()
        Assert.Equal("Verify Logging File: The file is as it was written.", Verify(LogFile))

        Dim Changed = Lines(2).Split(ControlChars.Tab)
        Changed(1) = Changed(1).Remove(Changed(1).Length - 1) & If(Changed(1).EndsWith("9"), "8", "9")
        Lines(2) = String.Join(ControlChars.Tab, Changed)
        File.WriteAllLines(LogFile, Lines)
        Assert.Equal("Verify Logging File: The file was changed after it was written.", Verify(LogFile))
    End Sub

    <Fact>
    Public Sub VerifyLoggingFile_OfAPlainRun_SaysItHoldsNoHashData()
        Board()
        Setup(AddressOf StartFromTheMenu, Sub(f) f.txbStandardInterval.Text = "1")
        Assert.True(Running())
        WaitForALineAt(0)
        StopRun()
        Assert.Equal("Verify Logging File: This file holds no hash data, so it can not be verified.", Verify(NewestLog()))
    End Sub

    Private Shared Sub ShowLogin()
        Using Login As New frmLogin
            Login.ShowDialog()
        End Using
    End Sub

    <Fact>
    Public Sub ProModeLogin_AddsAUser_RefusesAWrongPassword_LogsIn_AndDeletesTheUser()
        Dim UsersFile = Path.Combine(Main.DataPath.Replace("\", "/"), "Users.txt")
        Dim SavedUsers = Function() OnUi(Function() New frmLogin().Decript(File.ReadAllText(UsersFile)))
        Try
            OnUiLater(AddressOf ShowLogin)
            Assert.StartsWith("Register Users:", Answer(DialogResult.OK))
            Dim Login = OpenForm(Of frmLogin)()
            OnUi(Sub()
                     Login.txbNewUser.Text = "Tester"
                     Login.txbNewPassword.Text = "secret1"
                     Login.btnAddUser.PerformClick()
                     Login.cbxUser.SelectedIndex = 0
                     Login.txbPassword.Text = "secret2"
                 End Sub)
            OnUiLater(Sub() Login.btnOK.PerformClick())
            Assert.StartsWith("User Not Validated:", Answer(DialogResult.Yes))
            Assert.False(OnUi(Function() Main.LogInfo.RunInProMode))
            OnUi(Sub()
                     Login.txbPassword.Text = "secret1"
                     Login.btnOK.PerformClick()
                 End Sub)
            Assert.True(WaitFor(Function() Not Login.Visible))
            Assert.Equal("Tester", OnUi(Function() Main.LogInfo.UserName))
            Assert.True(OnUi(Function() Main.LogInfo.RunInProMode))
            Assert.Equal("06Tester07secret1", SavedUsers())

            OnUiLater(AddressOf ShowLogin)
            Login = OpenForm(Of frmLogin)()
            Assert.Equal({"Tester"}, OnUi(Function() Login.cbxUser.Items.Cast(Of String)().ToArray()))
            OnUiLater(Sub() Login.mnuDelete.PerformClick())
            Assert.StartsWith("Delete User:", Answer(DialogResult.OK))
            OnUi(Sub()
                     Login.cbxUser.SelectedIndex = 0
                     Login.txbPassword.Text = "secret1"
                     Login.btnOK.PerformClick()
                     Login.btnCancel.PerformClick()
                 End Sub)
            Assert.True(WaitFor(Function() Not Login.Visible))
            Assert.Equal("", SavedUsers())
            Assert.False(OnUi(Function() Main.LogInfo.RunInProMode))
        Finally
            File.Delete(UsersFile)
            OnUi(Sub() Main.LogInfo.RunInProMode = False)
        End Try
    End Sub

End Class
