Namespace TordaNo
Partial Public Class frmMain

    Sub ServiceLogging()
    End Sub

    Sub AppendHashData()
    End Sub

End Class
End Namespace
