Imports ThesesAssistDrawer.ModTypeDef
Imports Xunit

Public Class SettingsStoreTests

    <Fact>
    Public Sub EncryptionRoundTripKeepsSettingsXml()
        ' Full-width Chinese characters in the caption check that non-ASCII text comes back
        ' unchanged after encrypting and decrypting with the same pass phrase, salt, iteration
        ' count, IV and key size.
        Dim xml = "<mru><caption>学位论文（文史类）</caption></mru>"
        Dim cipher = RijndaelSimple.Encrypt(xml, "PASSPHRASE_PLACEHOLDER", "SALT_PLACEHOLDER", 1, "IV_PLACEHOLDER16", 256)
        Assert.NotEqual(xml, cipher)
        Assert.Equal(xml, RijndaelSimple.Decrypt(cipher, "PASSPHRASE_PLACEHOLDER", "SALT_PLACEHOLDER", 1, "IV_PLACEHOLDER16", 256))
    End Sub

    <Fact>
    Public Sub DecryptWithAnotherPassPhraseFails()
        Dim cipher = RijndaelSimple.Encrypt("<mru/>", "PASSPHRASE_PLACEHOLDER", "SALT_PLACEHOLDER", 1, "IV_PLACEHOLDER16", 256)
        ' Only the pass phrase differs from the encrypting call, and the test expects decryption
        ' to throw; any exception type passes.
        Assert.ThrowsAny(Of Exception)(Function() RijndaelSimple.Decrypt(cipher, "another", "SALT_PLACEHOLDER", 1, "IV_PLACEHOLDER16", 256))
    End Sub
End Class
