Option Strict On
Option Explicit On

Namespace TordaNo
''' <summary>
''' Text files of the data folder: Users.txt is replaced, EventLog.txt is appended to. Callers in
''' namespace TordaNo reach this module, not Microsoft.VisualBasic.FileIO, as FileIO.
''' </summary>
Public Module FileIO

    ''' <summary>
    ''' The whole file, or "" when it does not exist.
    ''' </summary>
    Public Function ReadTextFile(ByVal path As String) As String
        If Not IO.File.Exists(path) Then Return ""
        Return IO.File.ReadAllText(path)
    End Function

    ''' <summary>
    ''' append adds text at the end of the file; otherwise overwrite replaces the file. A file that
    ''' does not exist yet is created either way.
    ''' </summary>
    Public Sub WriteTextFile(ByVal path As String, ByVal text As String, ByVal overwrite As Boolean, ByVal append As Boolean)
        If append Then
            IO.File.AppendAllText(path, text)
        ElseIf overwrite OrElse Not IO.File.Exists(path) Then
            IO.File.WriteAllText(path, text)
        End If
    End Sub

End Module
End Namespace
