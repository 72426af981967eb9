Imports System.IO
Imports System.Security.Cryptography

Namespace TordaNo
Partial Public Class frmMain

    ''' <summary>
    ''' Starts the hash data that AppendHashData puts at the end of a ProMode log; the user who
    ''' logged in follows it on the same line.
    ''' </summary>
    Private Const HashDataTitle As String = "SHA-256 hashes of the lines above. User: "

    ''' <summary>
    ''' Opens frmLogging. When Begin added meters to LogInfo, the run starts (or, if one is running,
    ''' goes on with the new meters): the log file in DataPath, a header line of the columns, the
    ''' red " L" on each logged meter, and the Stop and Enter Comment items.
    ''' </summary>
    Private Sub mnuStartLogging_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStartLogging.Click, cmsStartLogging.Click
        Dim MetersBefore As Integer = LogInfo.NextMeterElement
        Dim frmLog As New frmLogging
        frmLog.ShowDialog()
        frmLog.Dispose()
        If LogInfo.NextMeterElement = MetersBefore Then Exit Sub 'closed without adding a meter

        If SW Is Nothing Then
            SW = New StreamWriter(DataPath & "\DataLog " & Now.ToString("yyyy-MM-dd HH-mm-ss") & ".txt")
            LogInfo.StartTime = Now
            LogInfo.NextLogTime = Now       'the first line goes in at the next tick
        End If

        'columns are separated by tabs: time, then each meter with its setpoint and power, then the comment
        Dim Header As String = "Time"
        For i = 0 To LogInfo.NextMeterElement - 1
            With LogInfo.MeterData(i)
                .Meter.IsLogging = True
                Header &= vbTab & (.Meter.MyController.Name & " Meter " & .Meter.Address & " " & .Meter.Name).Trim
                If .LogSetpoint Then Header &= vbTab & "Setpoint"
                If .LogPower Then Header &= vbTab & "Power %"
            End With
        Next
        WriteLogLine(Header & vbTab & "Comment")

        mnuStopLogging.Enabled = True
        mnuEnterComment.Enabled = True
    End Sub

    ''' <summary>
    ''' Closes the run as frmMain_FormClosing does and empties LogInfo's meter list for the next one.
    ''' </summary>
    Private Sub mnuStopLogging_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStopLogging.Click, cmsStopLogging.Click
        If LogInfo.RunInProMode Then AppendHashData()
        SW.Flush()
        SW.Dispose()
        SW = Nothing

        For i = 0 To LogInfo.NextMeterElement - 1
            LogInfo.MeterData(i).Meter.IsLogging = False
        Next
        ReDim LogInfo.MeterData(31)
        LogInfo.NextMeterElement = 0
        LogInfo.NextOpenColumn = 1
        LogInfo.Comment = ""
        LogInfo.HashCollection = New Microsoft.VisualBasic.Collection

        mnuStopLogging.Enabled = False
        mnuEnterComment.Enabled = False
        gbxLoggingComment.Visible = False
    End Sub

    Private Sub mnuEnterComment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEnterComment.Click, cmsEnterComment.Click
        txbLogComment.Text = ""
        gbxLoggingComment.Visible = True
        gbxLoggingComment.BringToFront()
        txbLogComment.Focus()
    End Sub

    ''' <summary>
    ''' The comment goes on the next line that ServiceLogging writes.
    ''' </summary>
    Private Sub btnAddComment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddComment.Click
        If txbLogComment.Text <> "" Then LogInfo.Comment = txbLogComment.Text
        gbxLoggingComment.Visible = False
    End Sub

    ''' <summary>
    ''' Called every tick. Writes a line when LogInterval has passed or, in smart logging, when a
    ''' logged temperature moved by SmartChange since the last line.
    ''' </summary>
    Sub ServiceLogging()
        If SW Is Nothing Then Exit Sub     'no run

        Dim LogNow As Boolean = Now >= LogInfo.NextLogTime
        If LogInfo.SmartLoggingActive Then
            For i = 0 To LogInfo.NextMeterElement - 1
                If Math.Abs(LogInfo.MeterData(i).Meter.Data.Temperature - LogInfo.MeterData(i).LastTemperature) >= LogInfo.SmartChange Then LogNow = True
            Next
        End If
        If Not LogNow Then Exit Sub

        Dim Line As String
        Select Case LogInfo.TimeFormat
            Case TimeLogFormat.Seconds
                Line = Int((Now - LogInfo.StartTime).TotalSeconds).ToString
            Case TimeLogFormat.Minutes
                Line = (Now - LogInfo.StartTime).TotalMinutes.ToString("0.00")
            Case TimeLogFormat.TimeOfDay
                Line = Now.ToLongTimeString
            Case Else
                Line = Now.ToString
        End Select
        For i = 0 To LogInfo.NextMeterElement - 1
            With LogInfo.MeterData(i)
                .LastTemperature = .Meter.Data.Temperature
                Line &= vbTab & .LastTemperature.ToString("0.0")
                If .LogSetpoint Then Line &= vbTab & .Meter.GetSetpoint().ToString("0.0")
                If .LogPower Then Line &= vbTab & .Meter.GetSetpointOnePower().ToString
            End With
        Next
        WriteLogLine(Line & vbTab & LogInfo.Comment)
        LogInfo.Comment = ""
        LogInfo.NextLogTime = Now.AddSeconds(LogInfo.LogInterval)
    End Sub

    ''' <summary>
    ''' Writes line to the log; in ProMode its hash goes into LogInfo.HashCollection.
    ''' </summary>
    Private Sub WriteLogLine(ByVal line As String)
        SW.WriteLine(line)
        If LogInfo.RunInProMode Then LogInfo.HashCollection.Add(LineHash(line))
    End Sub

    ''' <summary>
    ''' The SHA-256 hash of line's UTF-8 text (the log file's encoding), in hex.
    ''' </summary>
    Private Function LineHash(ByVal line As String) As String
        Using Hasher As SHA256 = SHA256.Create()
            Return BitConverter.ToString(Hasher.ComputeHash(System.Text.Encoding.UTF8.GetBytes(line))).Replace("-", "")
        End Using
    End Function

    ''' <summary>
    ''' Ends a ProMode log with the hash of each of its lines, one a line, so that mnuVerify can
    ''' tell later whether the file is as it was written.
    ''' </summary>
    Sub AppendHashData()
        SW.WriteLine(HashDataTitle & LogInfo.UserName)
        For Each Hash As String In LogInfo.HashCollection
            SW.WriteLine(Hash)
        Next
    End Sub

    ''' <summary>
    ''' Recomputes the hashes of a chosen log's lines and compares them with its hash data.
    ''' </summary>
    Private Sub mnuVerify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVerify.Click
        Dim ofd As New OpenFileDialog
        ofd.InitialDirectory = DataPath
        ofd.Filter = "Data logs (DataLog*.txt)|DataLog*.txt|All files (*.*)|*.*"
        If ofd.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        Dim Lines() As String = File.ReadAllLines(ofd.FileName)
        Dim HashStart As Integer = Array.FindIndex(Lines, Function(l) l.StartsWith(HashDataTitle))
        If HashStart < 0 Then
            MessageBox.Show("This file holds no hash data, so it can not be verified.", "Verify Logging File", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        'one hash for each line above the hash data, in the same order
        If Lines.Length = 2 * HashStart + 1 AndAlso Enumerable.Range(0, HashStart).All(Function(i) LineHash(Lines(i)) = Lines(HashStart + 1 + i)) Then
            MessageBox.Show("The file is as it was written.", "Verify Logging File", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            MessageBox.Show("The file was changed after it was written.", "Verify Logging File", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End If
    End Sub

End Class
End Namespace
