Imports System.Security.Cryptography
Imports System.Text


Namespace Encryption
#Region " DES算法(加密和解密) "

Public Class StringCodec


    Public Shared Function NormalizeText(ByVal origString As String) As String

        Return ""
    End Function


    Public Shared Function TrimText(ByVal origString As String) As String

        Return ""
    End Function

    Public Shared Function EscapeText(ByVal origString As String) As String

        Return ""
    End Function
		
		Public Shared Function UnescapeText(ByVal origString As String) As String

        Return ""
    End Function
		
		  Public Shared Function QuoteText(ByVal origString As String) As String

        Return ""
    End Function


  Public Shared Function UnquoteText(ByVal origString As String) As String

        Return ""
    End Function
		
		  Public Shared Function PadText(ByVal origString As String) As String

        Return ""
    End Function

    Public Shared Function UnpadText(ByVal origString As String) As String

        Return ""
    End Function

    Public Shared Function EncodeText(ByVal origString As String) As String

        Return ""
    End Function

    Public Shared Function DecodeText(ByVal origString As String) As String

        Return ""
    End Function

    Public Shared Function EncodeTextWith(ByVal origString As String, ByVal textEncoding As Encoding) As String

        Return ""
    End Function

    Public Shared Function DecodeTextWith(ByVal origString As String, ByVal textEncoding As Encoding) As String

        Return ""
    End Function




End Class

#End Region

#Region " 自定义异常(加密过程中用到的) "
Public Class AppException
    Inherits ApplicationException

End Class
#End Region

#Region " RijndaelManaged 对称加密算法 "

''' <summary>
''' All members except the constructor are Shared, so instances carry no state.
''' </summary>
Public Class FileCipher


    '生成一个随机密钥
    Private Shared Function GenerateRandomBytes(ByVal length As Integer) As Byte()
        ' The upper bound is length - 1, so the array holds exactly length bytes; a length of 0
        ' gives an empty array.
        Dim bytes As Byte() = New Byte(length - 1) {}
        ' Uses the cryptographic generator, not System.Random, so the bytes can serve as key
        ' material.
        rng.GetBytes(bytes)
        Return (bytes)
    End Function

    Public Shared Sub EncryptFile(ByVal SrcStr As String, ByVal resultPath As String, ByVal keyText As String)

    End Sub

    Public Shared Sub DecryptFile(ByVal SrcStr As String, ByVal resultPath As String, ByVal keyText As String)

    End Sub

    Public Sub New()
        MyBase.New()
    End Sub


#Region "-- Declaration --"
    Private Const FileMagic As ULong = 18158797384510146255UL
    ''' <summary>
    ''' ^ yields a Double, so 131072.0 is narrowed to the Integer 131072, which is 128 KiB.
    ''' </summary>
    Private Const BufferSize As Integer = (2 ^ 17)
    ''' <summary>
    ''' Shared initializers run before first use of the class, so rng exists before
    ''' GenerateRandomBytes runs even though it is declared below it.
    ''' </summary>
    Private Shared rng As RandomNumberGenerator = (New RNGCryptoServiceProvider)

#End Region

End Class

#End Region

End Namespace
