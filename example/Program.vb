' Example of the caller's part:
'   Example query <file.db> <table>        open ConditionForm on a table of a SQLite file
'   Example text <text>                    encrypt and decrypt a text with each StringCodec pair
'   Example encrypt|decrypt <src> <result> <key>
Module Program
    ''' <summary>
    ''' Each command reads its later arguments by position, so they must all be given. A recognized
    ''' command returns 0 and an unknown one returns 1.
    ''' </summary>
    Function Main(ByVal args As String()) As Integer
        ' The If guard sends an empty argument list to Case Else instead of indexing args(0).
        Select Case If(args.Length > 0, args(0), "")
            Case "query"
                ' The connection string goes into the shared gg.mdf before the form is built,
                ' because BuildQuery receives only the table name. For example, args(1) = notes.db
                ' gives "Data Source=notes.db".
                gg.mdf = "Data Source=" & args(1)
                Using form As New ConditionForm()
                    ' Nothing and nine empty strings fill the leading parameters; only the last
                    ' one, the table name, carries data.
                    form.BuildQuery(Nothing, "", "", "", "", "", "", "", "", "", args(2))
                    ' ShowDialog blocks until the dialog closes, so Keywords and gg.v.bfa are read
                    ' only after the user has finished.
                    Console.WriteLine("DialogResult: " & form.ShowDialog().ToString())
                    Console.WriteLine("Keywords: " & form.Keywords)
                    Console.WriteLine("gg.v.bfa: " & gg.v.bfa)
                End Using
            Case "text"
                ' Each row pairs an encoding function (index 0) with its inverse (index 1).
                Dim pairs As Func(Of String, String)()() = {
                    New Func(Of String, String)() {AddressOf StringCodec.NormalizeText, AddressOf StringCodec.TrimText},
                    New Func(Of String, String)() {AddressOf StringCodec.EscapeText, AddressOf StringCodec.UnescapeText},
                    New Func(Of String, String)() {AddressOf StringCodec.QuoteText, AddressOf StringCodec.UnquoteText},
                    New Func(Of String, String)() {AddressOf StringCodec.PadText, AddressOf StringCodec.UnpadText},
                    New Func(Of String, String)() {AddressOf StringCodec.EncodeText, AddressOf StringCodec.DecodeText}}
                For Each pair In pairs
                    Dim cipher As String = pair(0)(args(1))
                    ' Method.Name of the first delegate labels the output, for example
                    ' "EncodeText: cipher  ->  original".
                    Console.WriteLine(pair(0).Method.Name & ": " & cipher & "  ->  " & pair(1)(cipher))
                Next
                ' The With variant takes the encoding explicitly. Unicode here means UTF-16, which
                ' yields a cipher different from EncodeText's.
                Dim withCipher As String = StringCodec.EncodeTextWith(args(1), Text.Encoding.Unicode)
                Console.WriteLine("EncodeTextWith(Unicode): " & withCipher & "  ->  " & StringCodec.DecodeTextWith(withCipher, Text.Encoding.Unicode))
            Case "encrypt"
                FileCipher.EncryptFile(args(1), args(2), args(3))
                Console.WriteLine("encrypted " & args(1) & " to " & args(2))
            Case "decrypt"
                FileCipher.DecryptFile(args(1), args(2), args(3))
                Console.WriteLine("decrypted " & args(1) & " to " & args(2))
            Case Else
                Console.WriteLine("usage: Example query <file.db> <table> | text <text> | encrypt|decrypt <src> <result> <key>")
                Return 1
        End Select
        Return 0
    End Function
End Module
