' Turns a string into Base64 DES ciphertext and back: Encriptar encodes the text as UTF-8,
' encrypts it and returns Base64, and Desencriptar undoes each step in reverse order. Both build
' the cipher from the same key and IV written in the code, so Desencriptar recovers only text
' encrypted with that same pair. Errors in either method reach the caller unchanged.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Public Class SecurityTemp

    Public Shared Function Desencriptar(ByVal Valor As String) As String
        ' Valor.Length is read before the Try, so a null argument fails here; the array is
        ' replaced anyway by the decoded bytes, and text that is not Base64 throws
        ' FormatException.
        Dim Buffer() As Byte = New Byte(Valor.Length) {}

        Try
            Dim Md5 As New DESCryptoServiceProvider()
            Buffer = Convert.FromBase64String(Valor)
            Dim MemoryStream As New MemoryStream()
            Dim CryptoStream As New CryptoStream(MemoryStream, Md5.CreateDecryptor(Encoding.UTF8.GetBytes("CHANGEME"), New Byte() {&H1, &H2, &H3, &H4, &H5, &H6, &H7, &H8}), CryptoStreamMode.Write)
            CryptoStream.Write(Buffer, 0, Buffer.Length)

            ' FlushFinalBlock handles the last block and its padding; without it the last block
            ' would not reach the MemoryStream.
            CryptoStream.FlushFinalBlock()
            Return Encoding.UTF8.GetString(MemoryStream.ToArray())
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function Encriptar(ByVal Valor As String) As String
        Try
            Dim Md5 As New DESCryptoServiceProvider()
            Dim Buffer() As Byte = Encoding.UTF8.GetBytes(Valor)
            Dim MemoryStream As New MemoryStream()
            Dim CryptoStream As CryptoStream = New CryptoStream(MemoryStream, Md5.CreateEncryptor(Encoding.UTF8.GetBytes("CHANGEME"), New Byte() {&H1, &H2, &H3, &H4, &H5, &H6, &H7, &H8}), CryptoStreamMode.Write)
            CryptoStream.Write(Buffer, 0, Buffer.Length)

            ' The padded last block is written only here, so ToArray must come after this call.
            CryptoStream.FlushFinalBlock()
            Return Convert.ToBase64String(MemoryStream.ToArray())
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
