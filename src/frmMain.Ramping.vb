Namespace TordaNo
Partial Public Class frmMain

    Sub AdjustSetPoint(ByVal meter As DeviceDefinitions.DigitalMeter)
    End Sub

    Sub LoadRampProgram(ByVal meter As DeviceDefinitions.DigitalMeter)
    End Sub

End Class
End Namespace
