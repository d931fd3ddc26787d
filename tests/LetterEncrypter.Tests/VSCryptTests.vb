''' <summary>
''' Checks that each VSCrypt cipher pair, built with one password, gives back the original text, and
''' that the shift and offset ciphers really change it.
''' </summary>
Public Class VSCryptTests
    Private ReadOnly crypt As New VSCrypt("Letter2026")

    <Fact>
    Public Sub ShiftDecryptUndoesShiftEncrypt()
        Dim secret = crypt.ShiftEncrypt("Hello, World")
        Assert.NotEqual("Hello, World", secret)
        Assert.Equal("Hello, World", crypt.ShiftDecrypt(secret))
    End Sub

    <Fact>
    Public Sub OffsetDecryptUndoesOffsetEncrypt()
        Dim secret = crypt.OffsetEncrypt("Hello, World")
        Assert.NotEqual("Hello, World", secret)
        Assert.Equal("Hello, World", crypt.OffsetDecrypt(secret))
    End Sub

    <Fact>
    Public Sub MatrixDecryptUndoesMatrixEncrypt()
        ' 12 letters fill a 3 wide matrix; 14 must be padded to 16 for a 4 wide one.
        Assert.Equal("Hello, World", crypt.MatrixDecrypt(crypt.MatrixEncrypt("Hello, World", 3), 3))
        Assert.Equal("attack at dawn", crypt.MatrixDecrypt(crypt.MatrixEncrypt("attack at dawn", 4), 4))
        ' A 5 letter ciphertext does not fill a 2 wide matrix, and decrypting it must give back
        ' the fixed string "EROOR" rather than throw.
        Assert.Equal("EROOR", crypt.MatrixDecrypt("abcde", 2))
    End Sub
End Class
