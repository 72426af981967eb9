Imports System.IO
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs GARLENOR-Net once for the whole test run, as its start does: the default instance of
''' frmMain on a UI thread of its own, in a home folder of its own, with the boards of the device
''' stand-in in a file that the tests edit. Each test plugs in boards of its own serial numbers.
''' </summary>
Public Module TheProgram
    Public ReadOnly Home As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "home")
    Public ReadOnly BoardsFile As String = Path.Combine(Home, "boards.txt")
    Private MainForm As frmMain
    Private ReadOnly StartLock As New Object

    ''' <summary>The running program's main window, started on first use.</summary>
    Public ReadOnly Property Main As frmMain
        Get
            SyncLock StartLock
                If MainForm Is Nothing Then Start()
            End SyncLock
            Return MainForm
        End Get
    End Property

    Private Sub Start()
        ' The run settings that the test project writes set HOME and FTD2XX_BOARDS for the run.
        Assert.Equal(Home, Environment.GetEnvironmentVariable("HOME"))
        Assert.Equal(BoardsFile, Environment.GetEnvironmentVariable("FTD2XX_BOARDS"))
        If Directory.Exists(Home) Then Directory.Delete(Home, True)
        Directory.CreateDirectory(Home)
        File.WriteAllText(BoardsFile, "")
        ' The program looks for its meter pictures beside the running executable, the test host.
        For Each Picture In {"meter.jpg", "redstar.jpg"}
            Try
                If Not File.Exists(Path.Combine(Application.StartupPath, Picture)) Then
                    File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Picture), Path.Combine(Application.StartupPath, Picture))
                End If
            Catch ex As IOException
                ' Another test run copied it at the same moment.
            End Try
        Next
        Dim Shown As New ManualResetEvent(False)
        Dim UiThread As New Thread(Sub()
                                       MainForm = Global.My.MyProject.Forms.frmMain
                                       AddHandler MainForm.Shown, Sub() Shown.Set()
                                       Application.Run(MainForm)
                                   End Sub)
        UiThread.SetApartmentState(ApartmentState.STA)
        UiThread.IsBackground = True
        UiThread.Start()
        Shown.WaitOne()
    End Sub

    Public Sub OnUi(ByVal action As Action)
        Main.Invoke(action)
    End Sub

    Public Function OnUi(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Main.Invoke(f), T)
    End Function

    ''' <summary>Runs action on the UI thread without waiting for it, for one that opens a dialog.</summary>
    Public Sub OnUiLater(ByVal action As Action)
        Main.BeginInvoke(action)
    End Sub

    ''' <summary>The modal window (a message box, an input box, a dialog) once one is open.</summary>
    Public Function WaitForDialog(Optional ByVal seconds As Double = 20) As Form
        Dim Dialog As Form = Nothing
        Assert.True(WaitFor(Function()
                                Dialog = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                                Return Dialog IsNot Nothing
                            End Function, seconds), "no dialog opened")
        Return Dialog
    End Function

    ''' <summary>Closes the next message box with result; returns its caption and its text.</summary>
    Public Function AnswerMessage(ByVal result As DialogResult) As String
        Dim Box As Form = WaitForDialog()
        Return OnUi(Function()
                        Dim Message = Box.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                        Dim Said As String = Box.Text & ": " & If(Message Is Nothing, "", CStr(Message.GetValue(Box)))
                        Box.DialogResult = result
                        Return Said
                    End Function)
    End Function

    ''' <summary>Types text into the next input box and presses OK.</summary>
    Public Sub AnswerInput(ByVal text As String)
        Dim Box As Form = WaitForDialog()
        OnUi(Sub()
                 Box.Controls.OfType(Of TextBox).First().Text = text
                 Box.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
             End Sub)
    End Sub

    ''' <summary>Types path into the next file dialog (Mono's own) and presses its Open button.</summary>
    Public Sub AnswerFileDialog(ByVal path As String)
        Dim Box As Form = WaitForDialog()
        OnUi(Sub()
                 Box.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                 Box.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
             End Sub)
    End Sub

    ''' <summary>
    ''' Right-clicks meter's reading and clicks item of the meters' context menu (or of one of its
    ''' submenus). The click runs after this returns, so it may open a dialog.
    ''' </summary>
    Public Sub ClickMeterMenu(ByVal meter As DeviceDefinitions.DigitalMeter, ByVal item As ToolStripMenuItem)
        OnUi(Sub() Main.cmsMeters.Show(meter.txbTemperature, New Drawing.Point(10, 10)))
        OnUiLater(Sub()
                      Main.cmsMeters.Close()
                      item.PerformClick()
                  End Sub)
    End Sub

    ''' <summary>
    ''' Clicks a link label as the user does (LinkClicked); on the UI thread, through OnUiLater if
    ''' the click opens a dialog.
    ''' </summary>
    Public Sub ClickLink(ByVal link As LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    ''' <summary>Raises control's mouse event method (OnMouseDown, OnMouseUp) for a left click at x, y.</summary>
    Public Sub RaiseMouse(ByVal control As Control, ByVal method As String, ByVal x As Integer, ByVal y As Integer)
        OnUi(Sub() GetType(Control).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                     .Invoke(control, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)}))
    End Sub

    ''' <summary>
    ''' Left-clicks meter's picture away from its setpoint zones, as a user does to answer a
    ''' main-menu request.
    ''' </summary>
    Public Sub ClickMeterPhoto(ByVal meter As DeviceDefinitions.DigitalMeter)
        RaiseMouse(meter.MeterPhoto, "OnMouseDown", 100, 30)
    End Sub

    ''' <summary>Waits until condition, checked on the UI thread, holds; False after seconds.</summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 20) As Boolean
        Dim Deadline As Date = Now.AddSeconds(seconds)
        Do
            If OnUi(condition) Then Return True
            Thread.Sleep(100)
        Loop While Now < Deadline
        Return False
    End Function

    ''' <summary>
    ''' Plugs in a board, its identify reply (then optionally the input states) as a line of the
    ''' stand-in's file, and returns its controller once the program has found it.
    ''' </summary>
    Public Function PlugIn(ByVal line As String) As DeviceDefinitions.Controller
        Dim Serial As String = line.Substring(0, line.IndexOf(":")).TrimStart("0"c)
        Dim Found As DeviceDefinitions.Controller = Nothing
        Main.ToString()
        SyncLock StartLock
            If Not File.ReadAllLines(BoardsFile).Contains(line) Then File.AppendAllText(BoardsFile, line & vbLf)
        End SyncLock
        Assert.True(WaitFor(Function()
                                Found = Main.ControllerArray.FirstOrDefault(Function(c) c IsNot Nothing AndAlso c.SerialNumber = Serial)
                                Return Found IsNot Nothing AndAlso Found.IsPICDetected
                            End Function), "board " & Serial & " was not found")
        Return Found
    End Function

    ''' <summary>Rewrites the board file with each line passed through edit; Nothing drops it.</summary>
    Public Sub EditBoards(ByVal edit As Func(Of String, String))
        SyncLock StartLock
            File.WriteAllLines(BoardsFile, File.ReadAllLines(BoardsFile).Select(edit).Where(Function(l) l IsNot Nothing).ToArray())
        End SyncLock
    End Sub

End Module
