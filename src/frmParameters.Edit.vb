Namespace TordaNo
Partial Friend Class frmparameters

    Sub ReadCalData()
    End Sub

End Class
End Namespace
