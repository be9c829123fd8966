' Works out the file extension for a Sicredi 240 remittance file from a daily counter kept per
' cedente in NumControl. The public method takes the next counter under a key built from the
' cedente code and today's date, then maps it to an extension: 1 to 10 use a fixed list, higher
' counts a three-character alphanumeric conversion. When a day's first counter is issued, that
' cedente's stored counters are deleted and the counter is requested again.
Option Explicit On
Imports Talledex.UAU.Repositorio

Namespace Boletos

''' <summary>
''' Classe que consolida implementação para tratar do leiaute Sicredi Cobrança 240 Bytes.
''' </summary>
<ComClass()>
Public Class BoletoSicoviCred240

    Public Function RetornaExtensaoRemessaSicred(codigoCedente As String) As String
        Try
            Dim contadorArquivoRemessa As Long = RetornaContadorArquivoRemessaSicred(codigoCedente)
            Dim extesoes = RetornaExtesaoSicred(contadorArquivoRemessa)

            ' "CRT" is never returned: the recursive call takes another counter value and uses its
            ' extension instead.
            If extesoes = "CRT" Then
                extesoes = RetornaExtensaoRemessaSicred(codigoCedente)
            End If

            ' Example: counter 3 gives "RM3" and ".RM3"; a counter below 1 gives only ".".
            Return $".{extesoes}"
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function RetornaExtesaoSicred(contador As Long) As String
        Try
            Dim retorno = RetornaExtesoesPadroaSicredDe1a10(contador)

            If contador < 1 Then
                Return ""
            End If
            ' Counters above 10 have no list entry and fall through to the conversion.
            If String.IsNullOrWhiteSpace(retorno) Then
                retorno = BoletosMetodosGerais.ConverterNumeroEmAlfaNumerico(contador, 3)
            End If

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function RetornaExtesoesPadroaSicredDe1a10(contador As Long) As String
        Try
            If contador > 10 OrElse contador < 1 Then
                Return ""
            End If

            ' The index is contador - 1, so 1 gives "CRM" and 10 gives "RM0".
            Return (New List(Of String) From {"CRM", "RM2", "RM3", "RM4", "RM5", "RM6", "RM7", "RM8", "RM9", "RM0"})(contador - 1)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function RetornaContadorArquivoRemessaSicred(codigoCedente As String) As Long
        Try
            Dim contadorArquivoRemessa As Long = 0

            Using contadorNumControl As GerNumControl = New GerNumControl()
                contadorArquivoRemessa = Long.Parse(contadorNumControl.GeraNumControl(MontarChaveContadorArquivoSicred(codigoCedente), 0).ToString())
                ' The counter is requested again only if the delete succeeded.
                If contadorArquivoRemessa = 1 Then
                    If ExcluirContadorArquivoSicred(codigoCedente) Then
                        contadorArquivoRemessa = Long.Parse(contadorNumControl.GeraNumControl(MontarChaveContadorArquivoSicred(codigoCedente), 0).ToString())
                    End If
                End If
            End Using

            Return contadorArquivoRemessa
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function MontarChaveContadorArquivoSicred(codigoCedente As String) As String
        Try
            ' The ddMMyyyy part gives each cedente a new key, and so a new counter, each calendar
            ' day.
            Return $"REMESSA-748-{codigoCedente}-{DateTime.Now.ToString("ddMMyyyy")}"
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ExcluirContadorArquivoSicred(codigoCedente As String) As Boolean
        Try
            Using numControl As New NumControl()
                ' The LIKE pattern removes the counters of every date for this cedente, today's
                ' included.
                numControl.ExecuteSql($"DELETE FROM NumControl WHERE Chave_Nc LIKE 'REMESSA-748-{Replace(codigoCedente, "'", "''")}-%'")
            End Using
            Return True
        Catch ex As Exception
        End Try

        ' Any failure of the delete is swallowed and reported as False, so the first counter is
        ' kept.
        Return False
    End Function

End Class
End Namespace
