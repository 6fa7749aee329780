Imports Microsoft.Win32
Imports NorneRo.HWKey

Public Class HWKeyTests

    <Fact>
    Public Sub KeyIsMadeStoredVerifiedAndReset()
        Const path As String = "HKEY_LOCAL_MACHINE\SOFTWARE\MelroTor"
        ' Records whether the key and value existed, so the test can put them back afterwards.
        Dim existed As Boolean = Registry.LocalMachine.OpenSubKey("SOFTWARE\MelroTor") IsNot Nothing
        Dim saved As Object = Registry.GetValue(path, "UniqID", Nothing)
        Try
            resetKey()
            Assert.Null(Registry.GetValue(path, "UniqID", Nothing))
            Dim key As String = getKey()
            ' getKey makes and stores a fresh key of three dash-joined numbers.
            Assert.Matches("^\d+-\d+-\d+$", key)
            Assert.Equal(key, Registry.GetValue(path, "UniqID", Nothing))
            Assert.True(verifyKey(key))
            ' A made-up key fails verification.
            Assert.False(verifyKey("1-2-3"))
            resetKey()
            Assert.Null(Registry.GetValue(path, "UniqID", Nothing))
        Finally
            ' Puts back any value the machine had before the test.
            If saved IsNot Nothing Then Registry.SetValue(path, "UniqID", saved)
            ' Removes the subkey only if the test created it; False keeps this from throwing when
            ' it is already gone.
            If Not existed Then Registry.LocalMachine.DeleteSubKey("SOFTWARE\MelroTor", False)
        End Try
    End Sub

    <Fact>
    Public Sub HashIsTwentyLettersAndWrapKeepsValuesInRange()
        ' Nothing hashes to an empty string.
        Assert.Equal("", getHash(Nothing))
        Assert.Matches("^[A-Z]{20}$", getHash("/dev/vda.0x1af4.2"))
        ' Non-ASCII input still gives twenty capital letters.
        Assert.Matches("^[A-Z]{20}$", getHash("/dev/sda.Лаборатория.2"))
        ' Both results fall within the codes for A to Z, 65 to 90.
        Assert.Equal(75, CInt(wrapVal(200, &H41, &H5A)))
        Assert.Equal(66, CInt(wrapVal(16, &H41, &H5A)))
    End Sub
End Class
