Namespace TordaNo
Partial Public Class frmMain

    ''' <summary>
    ''' Queues task for the meter under the meters' context menu, as cmsEnterSetpoint_Click does.
    ''' The menu's own place is used, so an item of a submenu finds the same meter.
    ''' </summary>
    Private Sub QueueMeterTask(ByVal task As DeviceDefinitions.MeterInfoClass.MeterTasks)
        Dim myPoint As New Point(cmsMeters.Left, cmsMeters.Top)

        DeviceDefinitions.MeterInfoClass.ThisMeter = FindClickedController(myPoint).MeterArray(FindClickedMeter(myPoint))
        DeviceDefinitions.MeterInfoClass.PendingTask = task
        DeviceDefinitions.MeterInfoClass.TaskRequestAbortTime = Now.AddSeconds(10)
        DeviceDefinitions.MeterInfoClass.RequestIsActive = True
        DeviceDefinitions.MeterInfoClass.TaskIsReady = True
    End Sub

    ''' <summary>
    ''' A main-menu item has no meter under it: task waits for the user to click a meter, which
    ''' DigitalMeter's MouseDown completes. ServiceMeterInfoClass drops it if no click comes in time.
    ''' </summary>
    Private Sub RequestMeterTask(ByVal task As DeviceDefinitions.MeterInfoClass.MeterTasks)
        DeviceDefinitions.MeterInfoClass.PendingTask = task
        DeviceDefinitions.MeterInfoClass.TaskRequestAbortTime = Now.AddSeconds(10)
        DeviceDefinitions.MeterInfoClass.RequestIsActive = True
        DeviceDefinitions.MeterInfoClass.TaskIsReady = False
        lblSystemMessage.Text = "Click the meter for this request...."
        lblSystemMessage.Visible = True
        lblSystemMessage.BringToFront()
    End Sub

End Class
End Namespace
