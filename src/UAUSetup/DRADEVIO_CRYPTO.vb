' Wraps DES encryption in string-in, string-out helpers and adds a separate character-level
' password scrambler. The public instance overloads take the key and IV as strings, convert them
' to UTF-8 bytes and pass them to the shared byte-array core. The Friend and Private helpers call
' the same core with the class's fixed key and IV fields. The core encrypts UTF-8 text to Base64
' and reverses it. On any exception it returns the exception's message text instead of a result.
' The password routine does not use DES at all.
Imports System
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Security.Cryptography
Imports System.IO

<ComClass()>
Public Class DRADEVIO_CRYPTO

    ''' <summary>
    ''' Both the portal pair and the module pair use this IV, so the two pairs differ only in their
    ''' key.
    ''' </summary>
    Private Shared IVPORTALUAU() As Byte = {1, 2, 3, 4, 5, 6, 7, 8}
    Private Shared keyPORTALUAU() As Byte = System.Text.Encoding.UTF8.GetBytes("CHAVE_01")
    Private Shared keyUsrDRADEVIO() As Byte = System.Text.Encoding.UTF8.GetBytes("CHAVE_02")


    ''' <summary>
    ''' COM exposes this as an instance member. A null argument makes GetBytes throw, and the Catch
    ''' rethrows it. A key or IV whose UTF-8 byte length DES rejects fails inside the core, which
    ''' returns the error message instead.
    ''' </summary>
    Public Function CriptografaDES(ByVal Valor As String, ByVal Chave1 As String, ByVal chave2 As String) As String
        Try
            Dim IV() As Byte = System.Text.Encoding.UTF8.GetBytes(chave2)
            Dim Chave() As Byte = System.Text.Encoding.UTF8.GetBytes(Chave1)
            Return CriptografaDES(Valor, Chave, IV)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function DesCriptografaDES(ByVal Valor As String, ByVal Chave1 As String, ByVal chave2 As String) As String
        Dim IV() As Byte = System.Text.Encoding.UTF8.GetBytes(chave2)
        Dim Chave() As Byte = System.Text.Encoding.UTF8.GetBytes(Chave1)
        Return DesCriptografaDES(Valor, Chave, IV)
    End Function

#Region "Valores Default Udl e Modulos"

    Friend Shared Function CriptografaPortalDRADEVIO(ByVal Valor As String) As String
        Return CriptografaDES(Valor, keyPORTALUAU, IVPORTALUAU)
    End Function

    ''' <summary>
    ''' Same IV as the portal pair but a different key, so values encrypted here do not decrypt with
    ''' the portal key.
    ''' </summary>
    Friend Shared Function CriptografaGerModulosDRADEVIO(ByVal Valor As String) As String
        Return CriptografaDES(Valor, keyUsrDRADEVIO, IVPORTALUAU)
    End Function

    Friend Shared Function DesCriptografaGerModulosDRADEVIO(ByVal Valor As String) As String
        Return DesCriptografaDES(Valor, keyUsrDRADEVIO, IVPORTALUAU)
    End Function

    Private Shared Function DesCriptografaPortalDRADEVIO(ByVal Valor As String) As String
        Return DesCriptografaDES(Valor, keyPORTALUAU, IVPORTALUAU)
    End Function

    Private Shared Function CriptografaDES(ByVal Valor As String, ByVal key() As Byte, ByVal IV() As Byte) As String

        Try
            Dim objDES As New System.Security.Cryptography.DESCryptoServiceProvider
            Dim input() As Byte = System.Text.Encoding.UTF8.GetBytes(Valor)
            Dim ms As New System.IO.MemoryStream
            Dim cs As New System.Security.Cryptography.CryptoStream(ms, _
                    objDES.CreateEncryptor(key, IV), CryptoStreamMode.Write)

            cs.Write(input, 0, input.Length)
            ' Pads and writes the last partial block; without this the final block of ciphertext
            ' would be missing from the MemoryStream.
            cs.FlushFinalBlock()

            ' Base64 keeps the binary ciphertext printable so it can be stored and passed around
            ' as text.
            Return Convert.ToBase64String(ms.ToArray)
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    Private Shared Function DesCriptografaDES(ByVal Valor As String, ByVal key() As Byte, ByVal IV() As Byte) As String
        Dim input(Valor.Length) As Byte
        Try
            Dim objDES As New System.Security.Cryptography.DESCryptoServiceProvider

            ' Valor must be valid Base64 of whole DES blocks. If it is not, FromBase64String or
            ' the padding check in FlushFinalBlock throws, and the message is returned.
            input = Convert.FromBase64String(Valor)

            Dim ms As New System.IO.MemoryStream
            Dim cs As New System.Security.Cryptography.CryptoStream(ms, _
                    objDES.CreateDecryptor(key, IV), CryptoStreamMode.Write)

            cs.Write(input, 0, input.Length)
            cs.FlushFinalBlock()

            Return System.Text.Encoding.UTF8.GetString(ms.ToArray)
        Catch ex As Exception
            ' The error text comes back in the same string slot as real plaintext, so callers
            ' cannot tell a failure from a decrypted value by the return type.
            Return ex.Message
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Because stValor is ByRef, the caller's variable is overwritten with its trimmed, lower-cased
    ''' form. Empty input skips the loop and returns an empty string.
    ''' </summary>
    Public Shared Function CriptografaSenhaDRADEVIO(ByRef stValor As String) As String
        Dim ChaveD As String
        ChaveD = "CHAVE_PLACEHOLDER_0123456789AB"

        Try
            Dim CHR1 As Integer
            Dim CHR2 As Integer
            Dim chr3 As Integer
            Dim chr4 As Integer
            Dim lentam As Integer
            Dim iCont As Integer
            Dim nStr As String

            stValor = Trim(LCase(stValor))
            lentam = Len(stValor)
            ' ChaveD is 30 characters long, so capping here means Mid always finds a key character
            ' at every position.
            If lentam > 30 Then lentam = 30
            nStr = ""
            For iCont = 1 To lentam
                If iCont > 1 Then
                    CHR1 = Asc(Mid(stValor, iCont, 1))
                    CHR2 = Asc(Mid(ChaveD, iCont, 1))
                    chr3 = Asc(Mid(stValor, iCont - 1, 1))
                    ' Each character is XORed with the key character at the same position, the
                    ' previous input character and the position number. For "ab": 97 Xor 67 Xor 1
                    ' gives 35 ("#"), then 98 Xor 72 Xor 97 Xor 2 gives 73 ("I"), so the result is
                    ' "#I".
                    chr4 = CHR1 Xor CHR2 Xor chr3 Xor iCont
                    nStr &= Chr(chr4)
                Else
                    ' The first character has no predecessor, so only the key character and the
                    ' position are mixed in.
                    CHR1 = Asc(Mid(stValor, 1, 1))
                    CHR2 = Asc(Mid(ChaveD, 1, 1))
                    chr4 = CHR1 Xor CHR2 Xor iCont
                    nStr &= Chr(chr4)
                End If
            Next iCont
            Return nStr
        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
