Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports ALLENEX.BSOther

Namespace ALLENEX
Public Class BSDefaultEncryptor
    Public Shared Function encryptToBase64(ByVal plainText As String, ByVal key As String) As String
        Try
            'initiate a stream with memory type
            Dim memoryStream As New MemoryStream

            'set up TripleDES
            Dim tripleDES As New TripleDESCryptoServiceProvider
            tripleDES.Key = ASCIIEncoding.ASCII.GetBytes(key)
            tripleDES.Padding = PaddingMode.PKCS7
            tripleDES.Mode = CipherMode.ECB

            'set CryptoStream to writting with encrypted result
            Dim cryptoStream As New CryptoStream(memoryStream, tripleDES.CreateEncryptor(), CryptoStreamMode.Write)

            'write the text bytes to the crypto stream
            Dim utf8_text As Byte() = ASCIIEncoding.UTF8.GetBytes(plainText)
            cryptoStream.Write(utf8_text, 0, utf8_text.Length)

            'close the used stream and return the data
            cryptoStream.FlushFinalBlock()
            Dim arrByte As Byte() = memoryStream.ToArray
            cryptoStream.Close()
            memoryStream.Close()
            Return Convert.ToBase64String(arrByte)

        Catch ex As CryptographicException
            Console.WriteLine(BS_CRYPTOGRAPHY_ERR_END, ex.Message)
            Return Nothing
        End Try
    End Function


    Public Shared Function decryptFromBase64(ByVal base64 As String, ByVal key As String) As String
        Try
            base64 = base64.Trim.Replace("" + ControlChars.Lf, "").Replace(ControlChars.Tab, "").Replace(ControlChars.Cr, ControlChars.CrLf)

            'read from base64
            Dim raw As Byte() = Convert.FromBase64String(base64)

            'convert to memory stream
            Dim memoryStream As New MemoryStream(raw)

            'set up TripleDES
            Dim tripleDES As New TripleDESCryptoServiceProvider
            tripleDES.Key = ASCIIEncoding.ASCII.GetBytes(key)
            tripleDES.Padding = PaddingMode.PKCS7
            tripleDES.Mode = CipherMode.ECB

            'set CryptoStream to read and obtain data from cryptic text
            Dim cryptoStream As New CryptoStream(memoryStream, tripleDES.CreateDecryptor(), CryptoStreamMode.Read)
            Dim arrByte As Byte() = New Byte(raw.Length - 1) {}

            'read data from cryptic form, until the stream ends
            Dim count As Integer = 0
            Dim n As Integer
            Do
                n = cryptoStream.Read(arrByte, count, arrByte.Length - count)
                count += n
            Loop While n > 0 AndAlso count < arrByte.Length

            'return the data from the cryptic form
            Return UTF8Encoding.UTF8.GetString(arrByte, 0, count).TrimEnd(Chr(0))

        Catch ex As CryptographicException
            Console.WriteLine(BS_CRYPTOGRAPHY_ERR_END, ex.Message)
            Return Nothing
        End Try
    End Function
End Class
End Namespace
