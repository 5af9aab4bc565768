' Converts strings to and from Base64 DES ciphertext under fixed keys, and encrypts whole files
' with Rijndael under a password. Each public string function passes its text, one of the key
' constants and an encoding to RunDes, so an encrypting function and its partner that shares the
' key undo each other. For files, CreateCipher turns the password and a random salt into a cipher
' key and an HMAC key. EncryptFile writes a header, the ciphertext and a MAC, and DecryptFile
' checks the header and MAC before it decrypts, reporting failure with AppException.
Imports System.Security.Cryptography
Imports System.Text


Namespace Encryption
#Region " DES算法(加密和解密) "

Public Class StringCodec


    Public Shared Function NormalizeText(ByVal origString As String) As String

        Return RunDes(origString, NormalizeKey, Encoding.UTF8, True)
    End Function


    ''' <summary>
    ''' Undoes NormalizeText because it runs RunDes with the same NormalizeKey in decrypt mode, so
    ''' its input must be Base64 that NormalizeText produced.
    ''' </summary>
    Public Shared Function TrimText(ByVal origString As String) As String

        Return RunDes(origString, NormalizeKey, Encoding.UTF8, False)
    End Function

    Public Shared Function EscapeText(ByVal origString As String) As String

        Return RunDes(origString, EscapeKey, Encoding.UTF8, True)
    End Function
		
		''' <summary>
		''' Reverses EscapeText; Quote/Unquote and Pad/Unpad pair up the same way, each pair with
		''' its own key.
		''' </summary>
		Public Shared Function UnescapeText(ByVal origString As String) As String

        Return RunDes(origString, EscapeKey, Encoding.UTF8, False)
    End Function
		
		  Public Shared Function QuoteText(ByVal origString As String) As String

        Return RunDes(origString, QuoteKey, Encoding.UTF8, True)
    End Function


  Public Shared Function UnquoteText(ByVal origString As String) As String

        Return RunDes(origString, QuoteKey, Encoding.UTF8, False)
    End Function
		
		  Public Shared Function PadText(ByVal origString As String) As String

        Return RunDes(origString, PadKey, Encoding.UTF8, True)
    End Function

    Public Shared Function UnpadText(ByVal origString As String) As String

        Return RunDes(origString, PadKey, Encoding.UTF8, False)
    End Function

    Public Shared Function EncodeText(ByVal origString As String) As String

        Return EncodeTextWith(origString, Encoding.UTF8)
    End Function

    Public Shared Function DecodeText(ByVal origString As String) As String

        Return DecodeTextWith(origString, Encoding.UTF8)
    End Function

    ''' <summary>
    ''' EncodeText and DecodeText fix the encoding at UTF-8; decoding must use the same encoding
    ''' that encoding used, or the bytes come back as different text.
    ''' </summary>
    Public Shared Function EncodeTextWith(ByVal origString As String, ByVal textEncoding As Encoding) As String

        Return RunDes(origString, EncodeKey, textEncoding, True)
    End Function

    Public Shared Function DecodeTextWith(ByVal origString As String, ByVal textEncoding As Encoding) As String

        Return RunDes(origString, EncodeKey, textEncoding, False)
    End Function

    'DES 密钥(前四对函数各一个, 两对 Encode 函数共用一个)和初始化向量
    Private Const NormalizeKey As String = "N7x!q2Lm"
    Private Const EscapeKey As String = "e5R#t8Wz"
    Private Const QuoteKey As String = "Q3j$v6Kp"
    Private Const PadKey As String = "p9H%c4Yb"
    Private Const EncodeKey As String = "E2u&s7Dg"
    ''' <summary>
    ''' One IV serves every key, so the same text under the same key always gives the same
    ''' ciphertext.
    ''' </summary>
    Private Shared ReadOnly DesIV As Byte() = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}

    ''' <summary>
    ''' Encrypts text to Base64 DES ciphertext, or, with encrypt False, decrypts such ciphertext back to text.
    ''' </summary>
    Private Shared Function RunDes(ByVal text As String, ByVal key As String, ByVal textEncoding As Encoding, ByVal encrypt As Boolean) As String
        Using des As New DESCryptoServiceProvider()
            ' Each key constant is 8 ASCII characters, giving the 8-byte key DES requires.
            Dim keyBytes As Byte() = Encoding.ASCII.GetBytes(key)
            If encrypt Then
                Dim plain As Byte() = textEncoding.GetBytes(text)
                ' DES works in 8-byte blocks with PKCS7 padding by default, so 5 UTF-8 bytes
                ' become one 8-byte block (12 Base64 characters), 8 bytes become 16 (24
                ' characters), and even an empty string yields one block.
                Return Convert.ToBase64String(des.CreateEncryptor(keyBytes, DesIV).TransformFinalBlock(plain, 0, plain.Length))
            End If
            ' Text that is not valid Base64 throws FormatException here, and ciphertext made under
            ' another key can fail the padding check with a CryptographicException.
            Dim cipher As Byte() = Convert.FromBase64String(text)
            Return textEncoding.GetString(des.CreateDecryptor(keyBytes, DesIV).TransformFinalBlock(cipher, 0, cipher.Length))
        End Using
    End Function

End Class

#End Region

#Region " 自定义异常(加密过程中用到的) "
''' <summary>
''' Thrown with no message by DecryptFile when the length, magic or HMAC check fails.
''' </summary>
Public Class AppException
    Inherits ApplicationException

End Class
#End Region

#Region " RijndaelManaged 对称加密算法 "

Public Class FileCipher


    '生成一个随机密钥
    Private Shared Function GenerateRandomBytes(ByVal length As Integer) As Byte()
        Dim bytes As Byte() = New Byte(length - 1) {}
        ' Draws from the shared rng, so each call gives fresh salt or IV bytes.
        rng.GetBytes(bytes)
        Return bytes
    End Function

    ''' <summary>
    ''' Writes FileMagic, salt and IV, the Rijndael ciphertext, then an HMAC-SHA256 of all that before it.
    ''' </summary>
    Public Shared Sub EncryptFile(ByVal SrcStr As String, ByVal resultPath As String, ByVal keyText As String)
        Dim salt As Byte() = GenerateRandomBytes(SaltSize)
        Dim iv As Byte() = GenerateRandomBytes(IVSize)
        Dim mac As HMACSHA256 = Nothing
        Using cipher As RijndaelManaged = CreateCipher(keyText, salt, iv, mac), src As New FileStream(SrcStr, FileMode.Open, FileAccess.Read)
            Dim dst As New FileStream(resultPath, FileMode.Create, FileAccess.Write)
            ' Everything written through macStream is hashed by mac and passed on to dst, so the
            ' HMAC covers the header and the ciphertext, while the MAC itself goes to dst directly
            ' and is not hashed.
            Dim macStream As New CryptoStream(dst, mac, CryptoStreamMode.Write)
            Dim header As Byte() = BitConverter.GetBytes(FileMagic).Concat(salt).Concat(iv).ToArray()
            macStream.Write(header, 0, header.Length)
            Using encStream As New CryptoStream(macStream, cipher.CreateEncryptor(), CryptoStreamMode.Write)
                CopyChunks(src, src.Length, encStream)
                ' Also ends the inner macStream, so the HMAC is complete.
                encStream.FlushFinalBlock()
                ' mac.Hash is only available once the final block has been flushed, so this write
                ' must stay after FlushFinalBlock.
                dst.Write(mac.Hash, 0, mac.Hash.Length)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Checks the magic and the HMAC of the whole file before anything is decrypted, so a plain file,
    ''' a wrong key or a damaged file throws AppException.
    ''' </summary>
    Public Shared Sub DecryptFile(ByVal SrcStr As String, ByVal resultPath As String, ByVal keyText As String)
        Using src As New FileStream(SrcStr, FileMode.Open, FileAccess.Read)
            ' 8 bytes of magic plus 16 of salt and 16 of IV make a 40-byte header.
            Dim header As Byte() = New Byte(8 + SaltSize + IVSize - 1) {}
            ' Subtracts the header and the 32-byte MAC: a 120-byte file leaves 48 bytes of
            ' ciphertext, and any file under 72 bytes goes negative.
            Dim dataLength As Long = src.Length - header.Length - MacSize
            ' OrElse short-circuits, so a too-short file is rejected before any read, and a short
            ' read or wrong magic is rejected before any key derivation.
            If dataLength < 0 OrElse src.Read(header, 0, header.Length) < header.Length OrElse BitConverter.ToUInt64(header, 0) <> FileMagic Then
                Throw New AppException()
            End If
            Dim mac As HMACSHA256 = Nothing
            ' Salt is header bytes 8 to 23, and the IV is the remaining 16 bytes.
            Using cipher As RijndaelManaged = CreateCipher(keyText, header.Skip(8).Take(SaltSize).ToArray(), header.Skip(8 + SaltSize).ToArray(), mac)
                ' Rewound because the HMAC was computed over the header as well as the ciphertext.
                src.Position = 0
                Dim macStream As New CryptoStream(Stream.Null, mac, CryptoStreamMode.Write)
                CopyChunks(src, header.Length + dataLength, macStream)
                macStream.FlushFinalBlock()
                Dim stored As Byte() = New Byte(MacSize - 1) {}
                ' After hashing the header and ciphertext, the stream sits at the stored MAC.
                src.Read(stored, 0, MacSize)
                If Not stored.SequenceEqual(mac.Hash) Then Throw New AppException()
                src.Position = header.Length
                ' The output file is only created after the MAC matches, so a failed check leaves
                ' any existing file at resultPath untouched.
                Using decStream As New CryptoStream(New FileStream(resultPath, FileMode.Create, FileAccess.Write), cipher.CreateDecryptor(), CryptoStreamMode.Write)
                    CopyChunks(src, dataLength, decStream)
                End Using
            End Using
        End Using
    End Sub

    '由密码和盐派生 Rijndael 密钥和 HMAC 密钥
    Private Shared Function CreateCipher(ByVal keyText As String, ByVal salt As Byte(), ByVal iv As Byte(), ByRef mac As HMACSHA256) As RijndaelManaged
        ' Both GetBytes calls read consecutive parts of one derived stream, so the cipher key must
        ' be taken before the HMAC key on both encrypt and decrypt, or the keys would differ.
        Using derive As New Rfc2898DeriveBytes(keyText, salt, 10000, HashAlgorithmName.SHA256)
            Dim cipher As New RijndaelManaged()
            cipher.Key = derive.GetBytes(32)
            cipher.IV = iv
            mac = New HMACSHA256(derive.GetBytes(32))
            Return cipher
        End Using
    End Function

    '按 BufferSize 分块复制 count 个字节
    Private Shared Sub CopyChunks(ByVal src As Stream, ByVal count As Long, ByVal dst As Stream)
        Dim buffer As Byte() = New Byte(BufferSize - 1) {}
        Dim read As Integer
        Do
            ' Reads at most what is left: a count of 300000 reads 131072, 131072, 37856, then a
            ' zero-length read ends the loop, and an early end of src also stops it.
            read = src.Read(buffer, 0, CInt(Math.Min(BufferSize, count)))
            dst.Write(buffer, 0, read)
            count -= read
        Loop While read > 0
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub


#Region "-- Declaration --"
    ''' <summary>
    ''' Written as the first 8 bytes through BitConverter and compared on decrypt to reject files
    ''' this class did not produce.
    ''' </summary>
    Private Const FileMagic As ULong = 18158797384510146255UL
    ''' <summary>
    ''' 2 ^ 17 gives 131072 bytes per chunk.
    ''' </summary>
    Private Const BufferSize As Integer = (2 ^ 17)
    Private Const SaltSize As Integer = 16
    Private Const IVSize As Integer = 16
    Private Const MacSize As Integer = 32
    Private Shared rng As RandomNumberGenerator = New RNGCryptoServiceProvider

#End Region

End Class

#End Region

End Namespace
