' Stand-in for the suite maker's library Mellaria.SAF.SAFCrypto, which can't be had: DES56 hands
' on to System.Security.Cryptography's DES; Hexadecimal turns numbers, strings and bytes into hex
' and back. Strings carry one byte a character.
Imports System.Security.Cryptography
Imports System.Text

Namespace Mellaria.SAF.SAFCrypto

    ''' <summary>
    ''' DES56 uses DES in CBC mode with PKCS7 padding, takes at most the first eight bytes of its
    ''' key string, and uses the same fixed IV on every call, so equal plaintexts under one key
    ''' always give equal ciphertexts.
    ''' </summary>
    Public Class DES56
        Private Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)
        Private ReadOnly mKey(7) As Byte

        Public Sub New(ByVal key As String)
            Dim bytes As Byte() = Latin1.GetBytes(key)
            Array.Copy(bytes, mKey, Math.Min(8, bytes.Length))
        End Sub

        Private Function Run(ByVal data As Byte(), ByVal encrypt As Boolean) As Byte()
            Using des As DES = DES.Create()
                des.Mode = CipherMode.CBC
                des.Padding = PaddingMode.PKCS7
                Dim t As ICryptoTransform = If(encrypt, des.CreateEncryptor(mKey, New Byte(7) {}), des.CreateDecryptor(mKey, New Byte(7) {}))
                Return t.TransformFinalBlock(data, 0, data.Length)
            End Using
        End Function

        Public Function Encrypt(ByVal text As String) As String
            Return Latin1.GetString(Run(Latin1.GetBytes(text), True))
        End Function

        Public Function Decrypt(ByVal data As Byte()) As String
            Return Latin1.GetString(Run(data, False))
        End Function

        Public Function Decrypt(ByVal text As String) As String
            Return Decrypt(Latin1.GetBytes(text))
        End Function
    End Class

    Public Class Hexadecimal
        Public Shared Function Hex2Byte(ByVal hex As String) As Byte()
            If hex.Length Mod 2 <> 0 Then Throw New FormatException("Odd hex length")
            Dim bytes(hex.Length \ 2 - 1) As Byte
            For i As Integer = 0 To bytes.Length - 1
                bytes(i) = Convert.ToByte(hex.Substring(i * 2, 2), 16)
            Next
            Return bytes
        End Function

        Public Shared Function Hex2Num(ByVal hex As String) As Integer
            Return Convert.ToInt32(hex, 16)
        End Function

        Public Shared Function Num2Hex(ByVal value As Long, ByVal byteCount As Integer) As String
            Return Right(New String("0"c, byteCount * 2) & Hex(value), byteCount * 2)
        End Function

        Public Shared Function Str2Hex(ByVal text As String) As String
            Dim sb As New StringBuilder()
            For Each c As Char In text
                sb.Append(Num2Hex(AscW(c), 1))
            Next
            Return sb.ToString()
        End Function
    End Class

End Namespace
