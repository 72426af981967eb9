Namespace TordaNo
Partial Public Class frmMain

    Sub ServiceUserIO(ByVal controller As DeviceDefinitions.Controller)
    End Sub

    Sub LoadGARLENOR_IO_Program(ByVal meter As DeviceDefinitions.DigitalMeter)
    End Sub

End Class
End Namespace
