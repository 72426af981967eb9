Namespace TordaNo
Partial Class frmparameters
    Inherits System.Windows.Forms.Form

End Class
End Namespace
