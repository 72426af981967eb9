Namespace TordaNo
Partial Public Class frmMain

    ''' <summary>
    ''' Creates DataPath, where EventLog.txt, Users.txt, myparameters.txt and the log files go.
    ''' </summary>
    Public Sub CreateDataFileFolders()
        IO.Directory.CreateDirectory(DataPath)
    End Sub

End Class
End Namespace
