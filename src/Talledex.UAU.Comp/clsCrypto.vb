Option Strict On
Option Explicit On

Imports System.IO
Imports System.Security.Cryptography

Public Class clsCrypto
    ' Cria constantes com vetores
    ' de iniciação que serão utilizados no
    ' algoritmo DES

    Private Shared IV() As Byte = {24, 52, 84, 114, 133, 171, 205, 223}

    ' Chave que será utilizada para criptografar o Valor
    Private Shared key() As Byte = System.Text.Encoding.UTF8.GetBytes("<CHAVE1>")

    'Chave de criptografia do Sistema Portal UAU
    Private Shared IVPORTALUAU() As Byte = {24, 52, 84, 114, 133, 171, 205, 223}
    Private Shared keyPORTALUAU() As Byte = System.Text.Encoding.UTF8.GetBytes("<CHAVE1>")

    'Chave de criptografia do Gerenciador de Usuarios
    Private Shared keyUsrUAU() As Byte = System.Text.Encoding.UTF8.GetBytes("<CHAVE2>")

    Public Shared Function Encriptar(ByVal Valor As String) As String
        'baseado no artigo http://msdn.microsoft.com/pt-br/library/ms234755.aspx
        Try
            ' objeto responsável pela criptografia DES
            Dim prov As New DESCryptoServiceProvider
            ' aloca o Valor a ser criptografado em um array de bytes
            Dim dataToEncrypt() As Byte = System.Text.Encoding.UTF8.GetBytes(Valor)
            ' Buffer utilizado para realizar o stream da criptografia
            Dim ms As New MemoryStream
            ' cria o Stream que será responsável por criptografar os dados
            Dim encStream As New CryptoStream(ms, prov.CreateEncryptor(key, IV), CryptoStreamMode.Write)
            ' Escreve os dados no stream passando um array de bytes que foi gerado
            ' a partir da string original
            encStream.Write(dataToEncrypt, 0, dataToEncrypt.Length)
            ' fecha o uxo para que seja escrita a informação
            encStream.FlushFinalBlock()
            ' Converte um array de Bytes em uma String, forçando a codificação
            ' para Base64. A Codificação Base64 é um conjunto de 64 caracteres
            ' A-Z a-z 0-9 + / =
            Return System.Convert.ToBase64String(ms.ToArray)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function Desencriptar(ByVal Valor As String) As String
        'baseado no artigo http://msdn.microsoft.com/pt-br/library/ms234755.aspx
        Dim dataToDecrypt(Valor.Length) As Byte

        Try
            ' objeto responsável pela criptografia DES
            Dim prov As New DESCryptoServiceProvider

            ' /convertendo a string original para um array de bytes
            ' transformando, assim, a codificação Base64 em um conjunto binário 
            ' de 8 bits, ou Bytes
            ' Qualquer chave de criptografia deve ser tratada como um unsigned Byte.
            dataToDecrypt = System.Convert.FromBase64String(Valor)

            ' Como no processo de criptografia, estamos escrevendo em um buffer de 
            ' de memória a informação que a principio está criptografada, que depois 
            ' será descriptografada
            Dim ms As New MemoryStream

            ' cria o Stream que será responsável por descriptografar os dados
            Dim decStream As New CryptoStream(ms, prov.CreateDecryptor(key, IV), CryptoStreamMode.Write)

            ' Escreve os dados no stream passando um array de bytes que foi gerado
            ' a partir da string original que precisa ser descriptografado
            decStream.Write(dataToDecrypt, 0, dataToDecrypt.Length)

            ' fecha o fluxo do stream para que seja escrita a informação no buffer 
            decStream.FlushFinalBlock()

            ' Dados descriptografados são lidos dentro do buffer e retornados como 
            ' uma String.
            Return System.Text.Encoding.UTF8.GetString(ms.ToArray)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function CriptografaDES(ByVal Valor As String, ByVal Chave1 As String, ByVal chave2 As String) As String
        Try
            ' Qualquer chave de criptografia deve ser tratada como um unsigned Byte.
            Dim bytChave2(), bytChave1() As Byte
            bytChave2 = System.Text.Encoding.UTF8.GetBytes(chave2)
            bytChave1 = System.Text.Encoding.UTF8.GetBytes(Chave1)

            Return CriptografaDES(Valor, bytChave1, bytChave2)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function DesCriptografaDES(ByVal Valor As String, ByVal Chave1 As String, ByVal chave2 As String) As String
        ' Qualquer chave de criptografia deve ser tratada como um unsigned Byte.
        Dim bytChave2(), bytChave1() As Byte
        bytChave2 = System.Text.Encoding.UTF8.GetBytes(chave2)
        bytChave1 = System.Text.Encoding.UTF8.GetBytes(Chave1)

        Return DesCriptografaDES(Valor, bytChave1, bytChave2)
    End Function

    Friend Shared Function CriptografaPortalUAU(ByVal Valor As String) As String
        Return CriptografaDES(Valor, keyPORTALUAU, IVPORTALUAU)
    End Function

    Friend Shared Function CriptografaGerModulosUAU(ByVal Valor As String) As String
        Return CriptografaDES(Valor, keyUsrUAU, IVPORTALUAU)
    End Function

    Friend Shared Function DesCriptografaGerModulosUAU(ByVal Valor As String) As String
        Return DesCriptografaDES(Valor, keyUsrUAU, IVPORTALUAU)
    End Function

    Friend Shared Function DesCriptografaPortalUAU(ByVal Valor As String) As String
        Return DesCriptografaDES(Valor, keyPORTALUAU, IVPORTALUAU)
    End Function

    Private Shared Function CriptografaDES(ByVal Valor As String, ByVal key() As Byte, ByVal IV() As Byte) As String
        'baseado no artigo http://msdn.microsoft.com/pt-br/library/ms234755.aspx
        Try
            ' objeto responsável pela criptografia DES
            Dim prov As New DESCryptoServiceProvider
            ' aloca o Valor a ser criptografado em um array de bytes
            Dim dataToEncrypt() As Byte = System.Text.Encoding.UTF8.GetBytes(Valor)
            ' Buffer utilizado para realizar o stream da criptografia
            Dim ms As New MemoryStream
            ' cria o Stream que será responsável por criptografar os dados
            Dim encStream As New CryptoStream(ms, prov.CreateEncryptor(key, IV), CryptoStreamMode.Write)
            ' Escreve os dados no stream passando um array de bytes que foi gerado
            ' a partir da string original
            encStream.Write(dataToEncrypt, 0, dataToEncrypt.Length)
            ' fecha o uxo para que seja escrita a informação
            encStream.FlushFinalBlock()
            ' Converte um array de Bytes em uma String, forçando a codificação
            ' para Base64. A Codificação Base64 é um conjunto de 64 caracteres
            ' A-Z a-z 0-9 + / =
            Return System.Convert.ToBase64String(ms.ToArray)
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    Public Shared Function DesCriptografaDES(ByVal Valor As String, ByVal key() As Byte, ByVal IV() As Byte) As String
        Dim dataToDecrypt(Valor.Length) As Byte
        'baseado no artigo http://msdn.microsoft.com/pt-br/library/ms234755.aspx
        Try
            ' objeto responsável pela criptografia DES
            Dim prov As New DESCryptoServiceProvider

            ' /convertendo a string original para um array de bytes
            ' transformando, assim, a codificação Base64 em um conjunto binário 
            ' de 8 bits, ou Bytes
            ' Qualquer chave de criptografia deve ser tratada como um unsigned Byte.
            dataToDecrypt = System.Convert.FromBase64String(Valor)

            ' Como no processo de criptografia, estamos escrevendo em um buffer de 
            ' de memória a informação que a principio está criptografada, que depois 
            ' será descriptografada
            Dim ms As New MemoryStream
            ' cria o Stream que será responsável por descriptografar os dados
            Dim decStream As New CryptoStream(ms, prov.CreateDecryptor(key, IV), CryptoStreamMode.Write)

            ' Escreve os dados no stream passando um array de bytes que foi gerado
            ' a partir da string original que precisa ser descriptografado
            decStream.Write(dataToDecrypt, 0, dataToDecrypt.Length)
            ' fecha o fluxo do stream para que seja escrita a informação no buffer 
            decStream.FlushFinalBlock()
            ' Dados descriptografados são lidos dentro do buffer e retornados como 
            ' uma String.
            Return System.Text.Encoding.UTF8.GetString(ms.ToArray)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function CriptografaSenhaUAU(ByRef stValor As String) As String
        Dim stChave As String
        Dim stRet As String
        Dim nTam As Integer
        Dim nChr As Integer
        Dim nChrChv As Integer
        Dim nChrR As Integer
        Dim nIdx As Integer

        'Chave de Criptografia
        stChave = "CHAVE_SENHA_PLACEHOLDER_000000"

        Try
            stValor = Trim(LCase(stValor))
            nTam = Len(stValor)
            If nTam > 30 Then nTam = 30

            stRet = ""
            For nIdx = 1 To nTam
                If nIdx > 1 Then
                    nChr = Asc(Mid(stValor, nIdx, 1))
                    nChrChv = Asc(Mid(stChave, nIdx, 1))
                    nChrR = Asc(Mid(stValor, nIdx - 1, 1))
                    stRet = stRet & Chr(nChr Xor nChrChv Xor nChrR Xor nIdx)
                Else
                    nChr = Asc(Mid(stValor, 1, 1))
                    nChrChv = Asc(Mid(stChave, 1, 1))
                    stRet = stRet & Chr(nChr Xor nChrChv Xor nIdx)
                End If
            Next

            Return stRet
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
