''' <summary>
''' Checks Text_Encrypt and Text_Decrypt: the same text always gives the same Base64 text, a
''' one-character change gives a different result, UTF-8 text such as ä and € comes back intact, and
''' empty stays empty.
''' </summary>
Public Class CryptoTests
    <Test> Public Sub EncryptionIsRepeatableReversibleAndKeepsEmptyEmpty()
        Dim cipher As String = Text_Encrypt("pä55 word€")
        Assert.That(cipher, [Is].EqualTo(Text_Encrypt("pä55 word€")))
        Assert.That(cipher, [Is].Not.EqualTo(Text_Encrypt("pä55 word")))
        Assert.That(cipher, Does.Match("^[A-Za-z0-9+/=]+$"))
        Assert.That(Text_Decrypt(cipher), [Is].EqualTo("pä55 word€"))
        Assert.That(Text_Encrypt(""), [Is].Empty)
        Assert.That(Text_Decrypt(""), [Is].Empty)
    End Sub
End Class
