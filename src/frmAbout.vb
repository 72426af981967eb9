' Shows the program's product name and version, both taken from the assembly's information, in a
' fixed-size dialog that OK or Enter closes.
Namespace TordaNo
''' <summary>
''' The About window: the program's name and version.
''' </summary>
Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblAbout As New Label
    Friend WithEvents btnOK As New Button

    Public Sub New()
        Text = "About " & My.Application.Info.ProductName
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(300, 110)
        lblAbout.SetBounds(12, 12, 276, 50)
        lblAbout.Text = My.Application.Info.ProductName & vbCrLf & "Version " & My.Application.Info.Version.ToString
        btnOK.SetBounds(213, 75, 75, 25)
        btnOK.Text = "OK"
        Controls.Add(lblAbout)
        Controls.Add(btnOK)
        ' With AcceptButton set, the Enter key clicks OK, so btnOK_Click closes the window.
        AcceptButton = btnOK
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' When the window was opened with ShowDialog, Close only hides it, and the caller disposes
        ' it.
        Me.Close()
    End Sub

End Class
End Namespace
