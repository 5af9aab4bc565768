''' <summary>
''' Checks that each StringCodec encode function changes its input and that its partner restores it,
''' for Chinese text, ASCII text and the empty string. The With pair must honour its encoding, so
''' UTF-16 gives a cipher unlike EncodeText's yet still decodes back. FileCipher must produce
''' different output when the same file is encrypted twice with one key, and must return the
''' original bytes on decryption. It must raise AppException for a wrong key and for a file that was
''' never encrypted.
''' </summary>
Public Class StringCodecTests
    <Fact>
    Public Sub EachPairEncryptsAndDecryptsBack()
        Dim pairs As Func(Of String, String)()() = {
            New Func(Of String, String)() {AddressOf StringCodec.NormalizeText, AddressOf StringCodec.TrimText},
            New Func(Of String, String)() {AddressOf StringCodec.EscapeText, AddressOf StringCodec.UnescapeText},
            New Func(Of String, String)() {AddressOf StringCodec.QuoteText, AddressOf StringCodec.UnquoteText},
            New Func(Of String, String)() {AddressOf StringCodec.PadText, AddressOf StringCodec.UnpadText},
            New Func(Of String, String)() {AddressOf StringCodec.EncodeText, AddressOf StringCodec.DecodeText},
            New Func(Of String, String)() {Function(s) StringCodec.EncodeTextWith(s, Encoding.UTF8), Function(s) StringCodec.DecodeTextWith(s, Encoding.UTF8)}}
        ' The empty string is included, so even "" must encode to something other than itself.
        For Each text As String In {"密码管理器", "Hello, world!", ""}
            For Each pair In pairs
                Dim cipher As String = pair(0)(text)
                Assert.NotEqual(text, cipher)
                Assert.Equal(text, pair(1)(cipher))
            Next
        Next
    End Sub

    <Fact>
    Public Sub WithPairUsesTheGivenEncoding()
        Dim cipher As String = StringCodec.EncodeTextWith("密码 abc", Encoding.Unicode)
        Assert.NotEqual(StringCodec.EncodeText("密码 abc"), cipher)
        Assert.Equal("密码 abc", StringCodec.DecodeTextWith(cipher, Encoding.Unicode))
    End Sub
End Class

Public Class FileCipherTests
    ''' <summary>
    ''' xUnit creates a new instance for each Fact, so every test gets its own temporary folder.
    ''' </summary>
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    <Fact>
    Public Sub FileLargerThanBufferComesBackByteForByte()
        ' A VB array bound is the upper index, so this allocates 300001 bytes. The fixed seed 7
        ' makes the data repeatable.
        Dim original As Byte() = New Byte(300000) {}
        Call New Random(7).NextBytes(original)
        File.WriteAllBytes(Path.Combine(folder, "plain"), original)
        FileCipher.EncryptFile(Path.Combine(folder, "plain"), Path.Combine(folder, "a"), "钥匙 key")
        FileCipher.EncryptFile(Path.Combine(folder, "plain"), Path.Combine(folder, "b"), "钥匙 key")
        ' Two runs with the same key and data must differ, so the output cannot depend on key and
        ' content alone.
        Assert.NotEqual(File.ReadAllBytes(Path.Combine(folder, "a")), File.ReadAllBytes(Path.Combine(folder, "b")))
        FileCipher.DecryptFile(Path.Combine(folder, "a"), Path.Combine(folder, "back"), "钥匙 key")
        Assert.Equal(original, File.ReadAllBytes(Path.Combine(folder, "back")))
    End Sub

    <Fact>
    Public Sub WrongKeyAndPlainFileThrowAppException()
        File.WriteAllText(Path.Combine(folder, "plain"), "not encrypted, but long enough to hold a header and a tag ......")
        FileCipher.EncryptFile(Path.Combine(folder, "plain"), Path.Combine(folder, "a"), "right")
        Assert.Throws(Of AppException)(Sub() FileCipher.DecryptFile(Path.Combine(folder, "a"), Path.Combine(folder, "back"), "wrong"))
        ' The plain file is decrypted with the right key, so the failure comes from its content
        ' rather than from the key.
        Assert.Throws(Of AppException)(Sub() FileCipher.DecryptFile(Path.Combine(folder, "plain"), Path.Combine(folder, "back"), "right"))
    End Sub
End Class
