Namespace TordaNo
Partial Class frmparameters
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblSP1Device As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSaving As System.Windows.Forms.Label
End Class
End Namespace
