Option Strict On
Option Explicit On

Imports System.Security.Cryptography

Namespace TordaNo
''' <summary>
''' TripleDES with a key and IV made from the SHA1 hash of the key text; the encrypted text is
''' Base64. frmLogin keeps Users.txt with it.
''' </summary>
Public NotInheritable Class Simple3Des
    Private TripleDes As New TripleDESCryptoServiceProvider

    Public Sub New(ByVal key As String)
        TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
        TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
    End Sub

    Private Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
        Dim Hash() As Byte = New SHA1CryptoServiceProvider().ComputeHash(Text.Encoding.Unicode.GetBytes(key))
        ReDim Preserve Hash(length - 1)
        Return Hash
    End Function

    Public Function EncryptData(ByVal plaintext As String) As String
        Dim PlainBytes() As Byte = Text.Encoding.Unicode.GetBytes(plaintext)
        Dim Buffer As New IO.MemoryStream
        Dim Encryptor As New CryptoStream(Buffer, TripleDes.CreateEncryptor(), CryptoStreamMode.Write)
        Encryptor.Write(PlainBytes, 0, PlainBytes.Length)
        Encryptor.FlushFinalBlock()
        Return Convert.ToBase64String(Buffer.ToArray)
    End Function

    ''' <summary>
    ''' Throws CryptographicException on text that was not made by EncryptData with this key.
    ''' </summary>
    Public Function DecryptData(ByVal encryptedtext As String) As String
        Dim Buffer As New IO.MemoryStream
        Dim Decryptor As New CryptoStream(Buffer, TripleDes.CreateDecryptor(), CryptoStreamMode.Write)
        Try
            Dim EncryptedBytes() As Byte = Convert.FromBase64String(encryptedtext)
            Decryptor.Write(EncryptedBytes, 0, EncryptedBytes.Length)
            Decryptor.FlushFinalBlock()
        Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is ArgumentException
            Throw New CryptographicException("The text was not encrypted with this key.", ex)
        End Try
        Return Text.Encoding.Unicode.GetString(Buffer.ToArray)
    End Function

End Class
End Namespace
