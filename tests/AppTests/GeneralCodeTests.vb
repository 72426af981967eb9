Imports System.IO
Imports System.Security.Cryptography

Public Class GeneralCodeTests

    <Fact>
    Public Sub IsDouble_TakesOnlyNumbersWithinTheRange()
        Assert.False(GeneralCode.IsDouble(Nothing, 0, 10))
        Assert.False(GeneralCode.IsDouble("", 0, 10))
        Assert.False(GeneralCode.IsDouble("abc", 0, 10))
        Assert.True(GeneralCode.IsDouble("2.5", 0, 10))
        Assert.True(GeneralCode.IsDouble(10, 0, 10))
        Assert.False(GeneralCode.IsDouble("10.1", 0, 10))
        Assert.False(GeneralCode.IsDouble(-1, 0, 10))
    End Sub

    <Fact>
    Public Sub EnforceLimits_ClampsIntegersAndDoubles()
        Assert.Equal(1, GeneralCode.EnforceLimits(-5, 1, 200))
        Assert.Equal(200, GeneralCode.EnforceLimits(250, 1, 200))
        Assert.Equal(7, GeneralCode.EnforceLimits(7, 1, 200))
        Assert.Equal(0.1, GeneralCode.EnforceLimits(0.0, 0.1, 300.0))
        Assert.Equal(300.0, GeneralCode.EnforceLimits(301.5, 0.1, 300.0))
    End Sub

    <Fact>
    Public Sub FileIO_ReadsNothingFromAMissingFile_ReplacesAndAppends()
        Dim FileName As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".txt")
        Assert.Equal("", FileIO.ReadTextFile(FileName))
        FileIO.WriteTextFile(FileName, "one", True, False)
        FileIO.WriteTextFile(FileName, "two", True, False)
        Assert.Equal("two", FileIO.ReadTextFile(FileName))
        FileIO.WriteTextFile(FileName, "three", False, True)
        Assert.Equal("twothree", FileIO.ReadTextFile(FileName))
        File.Delete(FileName)
    End Sub

    <Fact>
    Public Sub Simple3Des_RoundTrips_AndRefusesOtherText()
        Dim Encrypted As String = New Simple3Des("cuBBie").EncryptData("05alice06secret")
        Assert.NotEqual("05alice06secret", Encrypted)
        Assert.Equal("05alice06secret", New Simple3Des("cuBBie").DecryptData(Encrypted))
        Assert.Throws(Of CryptographicException)(Function() New Simple3Des("other").DecryptData(Encrypted))
        Assert.Throws(Of CryptographicException)(Function() New Simple3Des("cuBBie").DecryptData("not encrypted"))
    End Sub

End Class
