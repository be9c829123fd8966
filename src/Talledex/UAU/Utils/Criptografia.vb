Imports System.Text
Imports System.IO

Imports System.Security.Cryptography


Namespace UAU.Utils

    ''' <summary>
    ''' Classe com funções de criptografia e descriptografia
    ''' </summary>
    <ComClass()>
    Public Class Criptografia
        Private Shared IVPORTALUAU As Byte() = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
        Private Shared keyPORTALUAU As Byte() = System.Text.ASCIIEncoding.UTF8.GetBytes("PLACEHD1")

        Private Shared keyUsrUAU As Byte() = System.Text.ASCIIEncoding.UTF8.GetBytes("PLACEHD2")

        Private Shared keysenhasUAUBD1 As Byte() = System.Text.ASCIIEncoding.UTF8.GetBytes("PLACEHD3")
        Private Shared keysenhasUAUBD2 As Byte() = System.Text.ASCIIEncoding.UTF8.GetBytes("PLACEHD4")

        ''' <summary>
        ''' Criptografa um texto aplicando o algoritmo DES 
        ''' </summary>
        ''' <param name="Valor">valor a se criptografado</param>
        ''' <param name="Chave1">uma chave utilizada no algoritmo para criptografar o valor</param>
        ''' <param name="chave2">uma chave utilizada no algoritmo para criptografar o valor</param>
        ''' <returns>texto valor criptografado</returns>
        ''' <remarks>As duas chaves usadas neste metodo, serão necessárias para usar no metodo que descriptografa o dado em questão</remarks>
        Public Function CriptografaDES(Valor As String, Chave1 As String, chave2 As String) As String
            Try
                Dim ch2 As Byte() = System.Text.ASCIIEncoding.UTF8.GetBytes(chave2)
                Dim ch1 As Byte() = System.Text.ASCIIEncoding.UTF8.GetBytes(Chave1)
                Return CriptografaDES(Valor, ch1, ch2)
            Catch ex As Exception

                Throw ex

            End Try
        End Function

        ''' <summary>
        ''' DesCriptografa um texto criptografado pelo algoritmo DES 
        ''' </summary>
        ''' <param name="Valor">valor a se desCriptografar</param>
        ''' <param name="Chave1">uma chave utilizada no algoritmo para descriptografar o valor, geralmente é a mesma chave usada para criptografar o valor</param>
        ''' <param name="chave2">uma chave utilizada no algoritmo para descriptografar o valor, geralmente é a mesma chave usada para criptografar o valor</param>
        ''' <returns>texto valor descriptografado</returns>
        ''' <remarks>As duas chaves usadas neste metodo, geralmente são as mesmas que foram utiliadas para criptografar o valor em questão</remarks>
        Public Function DesCriptografaDES(Valor As String, Chave1 As String, chave2 As String) As String

            Dim ch2 As Byte() = System.Text.ASCIIEncoding.UTF8.GetBytes(chave2)
            Dim ch1 As Byte() = System.Text.ASCIIEncoding.UTF8.GetBytes(Chave1)
            Return DesCriptografaDES(Valor, ch1, ch2)

        End Function


        ''' <summary>
        ''' Criptografa um texto aplicando o algoritmo DES
        ''' </summary>
        ''' <param name="Valor">valor a se criptografado</param>
        ''' <returns>texto valor criptografado</returns>
        ''' <remarks>Usa os valores definidos para criptogradia no Portal UAU, GCL-11680</remarks>
        Public Shared Function CriptografaPortalUAU(Valor As String) As String
            Return CriptografaDES(Valor, keyPORTALUAU, IVPORTALUAU)
        End Function

        Public Shared Function CriptografaGerModulosUAU(Valor As String) As String
            Return CriptografaDES(Valor, keyUsrUAU, IVPORTALUAU)
        End Function

        ''' <summary>
        ''' DesCriptografa um texto criptografado pelo algoritmo DES
        ''' </summary>
        ''' <param name="Valor">valor a se desCriptografar</param>
        ''' <returns>texto valor desCriptografado</returns>
        ''' <remarks>As chaves usadas neste metodo, são as mesmas que foram utilizadas para criptografar o valor em questão, a chave keyUsrUAU e IVPORTALUAU</remarks>
        Public Shared Function DesCriptografaGerModulosUAU(Valor As String) As String
            Return DesCriptografaDES(Valor, keyUsrUAU, IVPORTALUAU)
        End Function

        Public Function DesCriptografaGerSegurancaUAU(Valor As String) As String
            Return DesCriptografaDES(Valor, keysenhasUAUBD1, keysenhasUAUBD2)
        End Function

        Public Function CriptografaGerSegurancaUAU(Valor As String) As String
            Return CriptografaDES(Valor, keysenhasUAUBD1, keysenhasUAUBD2)
        End Function


        Public Shared Function DesCriptografaSenhasUAUBD(Valor As String) As String
            Return DesCriptografaDES(Valor, keysenhasUAUBD1, keysenhasUAUBD2)
        End Function

        ''' <summary>
        ''' DesCriptografa um texto criptografado pelo algoritmo DES
        ''' </summary>
        ''' <param name="Valor">valor a se desCriptografar</param>
        ''' <returns>texto valor desCriptografado</returns>
        ''' <remarks>As chaves usadas neste metodo, são as mesmas que foram utilizadas para criptogradia no Portal UAU, GCL-11680</remarks>
        Public Shared Function DesCriptografaPortalUAU(Valor As String) As String
            Return DesCriptografaDES(Valor, keyPORTALUAU, IVPORTALUAU)
        End Function

        Private Shared Function CriptografaDES(Valor As String, key As Byte(), IV As Byte()) As String

            Try


                Dim des As Security.Cryptography.DESCryptoServiceProvider
                des = New Security.Cryptography.DESCryptoServiceProvider()
                Dim stBytes As Byte()
                stBytes = System.Text.ASCIIEncoding.UTF8.GetBytes(Valor)


                Dim ms As New MemoryStream
                Dim csStream As Security.Cryptography.CryptoStream
                csStream = New Security.Cryptography.CryptoStream(ms, des.CreateEncryptor(key, IV), Security.Cryptography.CryptoStreamMode.Write)
                csStream.Write(stBytes, 0, stBytes.Length)
                csStream.FlushFinalBlock()
                Return Convert.ToBase64String(ms.ToArray)

            Catch ex As Exception

                Return ex.Message

            End Try
        End Function

        Private Shared Function DesCriptografaDES(Valor As String, key As Byte(), IV As Byte()) As String

            Dim Bytes As Byte() = New Byte(Valor.Length) {}

            Try


                Dim des As Security.Cryptography.DESCryptoServiceProvider
                des = New Security.Cryptography.DESCryptoServiceProvider()

                Bytes = Convert.FromBase64String(Valor)

                Dim ms As New MemoryStream
                Dim csStream As Security.Cryptography.CryptoStream
                csStream = New Security.Cryptography.CryptoStream(ms, des.CreateDecryptor(key, IV), Security.Cryptography.CryptoStreamMode.Write)
                csStream.Write(Bytes, 0, Bytes.Length)
                csStream.FlushFinalBlock()
                Return Text.ASCIIEncoding.UTF8.GetString(ms.ToArray)

            Catch ex As Exception


                Return "Erro: " & ex.Message

            End Try
        End Function

        Public Shared Function CriptografaSenhaUAU(ByRef stValor As String) As String

            Dim StRes As String
            Dim stChaveUAU As String
            Dim StCarArq As Integer
            Dim StCarChave As Integer
            Dim StCarCriptChave As Integer
            Dim i As Integer
            Dim StNovoCar, stLen As Integer

            Try
                stChaveUAU = "PLACEHOLDER_KEY_0123456789ABCD"
                stValor = Trim(LCase(stValor))
                stLen = Len(stValor)
                If stLen > 30 Then stLen = 30
                StRes = ""
                For i = 1 To stLen
                    If i > 1 Then
                        StCarArq = Asc(Mid(stValor, i, 1))
                        StCarChave = Asc(Mid(stChaveUAU, i, 1))
                        StCarCriptChave = Asc(Mid(stValor, i - 1, 1))
                        StNovoCar = StCarArq Xor StCarChave Xor StCarCriptChave Xor i
                        StRes = StRes & Chr(StNovoCar)
                    Else
                        StCarArq = Asc(Mid(stValor, 1, 1))
                        StCarChave = Asc(Mid(stChaveUAU, 1, 1))
                        StNovoCar = StCarArq Xor StCarChave Xor i
                        StRes = StRes & Chr(StNovoCar)
                    End If
                Next
                Return StRes
            Catch ex As Exception

                Throw ex

            End Try
        End Function

        Public Shared Function DescriptografarSenhaUAU(valorCriptografado As String) As String

            Try

                Dim stChaveUAU As String = "PLACEHOLDER_KEY_0123456789ABCD"
                Dim stLen As Integer = valorCriptografado.Length

                If stLen > 30 Then stLen = 30


                Dim StRes As String = ""
                Dim i As Integer

                For i = 1 To stLen
                    Dim StCarArq, StCarChave, StCarCriptChave As Integer

                    If (i > 1) Then
                        StCarArq = Asc(Mid(valorCriptografado, i, 1))
                        StCarChave = Asc(Mid(stChaveUAU, i, 1))
                        StCarCriptChave = Asc(Mid(StRes, i - 1, 1))
                        Dim stNovoCar As Integer = StCarArq Xor StCarChave Xor StCarCriptChave Xor i
                        StRes = StRes & Chr(stNovoCar)
                    Else
                        StCarArq = Asc(Mid(valorCriptografado, 1, 1))
                        StCarChave = Asc(Mid(stChaveUAU, 1, 1))
                        Dim stNovoCar As Integer = StCarArq Xor StCarChave Xor i
                        StRes = StRes & Chr(stNovoCar)
                    End If

                Next

                Return StRes

            Catch ex As Exception

                Throw

            End Try

        End Function

        Public Shared Function RetornaCodigoAnsciSenha(senha As String) As String

            Try

                Dim codigoAscii As String = String.Empty

                For i = 1 To senha.Length

                    codigoAscii += Asc(Mid(senha, i, 1)) & "|"

                Next i

                If Len(codigoAscii) > 0 Then codigoAscii = Left(codigoAscii, Len(codigoAscii) - 1)

                Return codigoAscii

            Catch ex As Exception

                Throw

            End Try

        End Function

    End Class

End Namespace
