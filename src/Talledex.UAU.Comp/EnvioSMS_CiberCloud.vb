' Sends SMS with an HTTP GET to the fixed endpoint in urlBase and turns the JSON-like reply into a
' Mensagem. Enviar builds the query from the configured UsuarioSMS, the message text and the
' number list. It sends the request with a cookie container kept for the life of the instance,
' then hands the reply text to TratarMensagemRetorno. The DataSet overload either groups all
' numbers under one shared message or sends row by row. Each of its requests goes through
' EnviarRegistrandoErro, so a failed request becomes an Erro entry in the returned list instead of
' stopping the batch.
Imports Talledex.UAU.Repositorio
Public Class EnvioSMS_CiberCloud
    Implements IEnvioSMS

    Private configuracaoSMSTCyberCloudValue As ConfiguraSMS
    Public Property ConfiguracaoSMSCyberCloud() As ConfiguraSMS
        Get
            Return configuracaoSMSTCyberCloudValue
        End Get
        Set(value As ConfiguraSMS)
            configuracaoSMSTCyberCloudValue = value
        End Set
    End Property


    Public Sub New(ByVal configSMSCyberCloud As ConfiguraSMS)
        ConfiguracaoSMSCyberCloud = configSMSCyberCloud
        ' There is one cookie container per instance, so cookies set by one request are sent with
        ' later requests made by the same object.
        cookieContainer = New Net.CookieContainer

    End Sub

    Private urlBase As String = "https://producao.ligou.me/api/sms/enviar?"

    Private chaveTeste As String = "<CHAVE_TESTE>"
    Private cookieContainer As System.Net.CookieContainer


    ''' <summary>
    ''' This delegates to Enviar, so a failure reaches the caller as the exception Enviar builds,
    ''' prefixed with "Falha ao enviar SMS.".
    ''' </summary>
    Public Function EnviarSMS(ByVal infoUauSMS As InfoUAUSMSInfo) As Mensagem Implements IEnvioSMS.EnviarSMS
        Try
            Return Enviar(infoUauSMS)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function Enviar(ByVal info As InfoUAUSMSInfo) As Mensagem
        Try

            Dim URI As String = urlBase

            ' Each value is escaped with EscapeDataString, so the commas joining several numbers
            ' travel as %2C and an "&" in the message cannot start a new parameter. The query goes
            ' directly after the "?" that ends urlBase.
            Dim parametros As String = "client_key=" & System.Uri.EscapeDataString(ConfiguracaoSMSCyberCloud.UsuarioSMS) & "&mensagem=" & System.Uri.EscapeDataString(info.Mensagem_psms) & "&numeros=" & System.Uri.EscapeDataString(info.NumCelular_psms)

            Dim main As New Comp.WebGetRequest(urlBase & parametros, Nothing, cookieContainer)

            Dim ret As String = main.ObterRespostaRequisicao("utf-8")

            Return TratarMensagemRetorno(ret)

        Catch ex As Exception
            ' The wrapper keeps both the immediate message and the innermost one from
            ' GetBaseException, so a failure in the HTTP layer or in parsing the reply still shows
            ' its root cause.
            Dim exException As New Exception("Falha ao enviar SMS. " & ex.Message & " - Erro Origem = " & ex.GetBaseException.Message)
            Throw exException
        End Try

    End Function

    Public Function EnviarSMS(ByVal dadosSMS As DataSet) As System.Collections.Generic.List(Of Mensagem) Implements IEnvioSMS.EnviarSMS
        Try
            Dim info As New InfoUAUSMSInfo
            Dim msgRetornoList As New System.Collections.Generic.List(Of Mensagem)
            Dim msgRetorno As New Mensagem

            Dim quantidadeLote As Integer = 500 ' para cada 500
            Dim contador As Integer = 0
            Dim mensagemAtual As String
            Dim cont As Integer = 0
            Dim celularAtual As String = ""

            ' Counts adjacent rows whose "mensagem" equals the next row's. If every adjacent pair
            ' matches, the count ends at Rows.Count - 1 and all rows carry the same text.
            For i As Integer = 0 To dadosSMS.Tables(0).Rows.Count - 1
                mensagemAtual = dadosSMS.Tables(0).Rows(i).Item("mensagem").ToString

                If (i + 1 <= dadosSMS.Tables(0).Rows.Count - 1) AndAlso mensagemAtual.Equals(dadosSMS.Tables(0).Rows(i + 1).Item("mensagem").ToString) Then
                    cont = cont + 1
                End If

            Next

            ' One row gives cont = 0 = Rows.Count - 1 and takes the grouped path. An empty table
            ' compares 0 with -1, takes the other path, and returns an empty list.
            If cont = dadosSMS.Tables(0).Rows.Count - 1 Then 'tudo é a mesma mensagem - tem que juntar os números.

                info.Mensagem_psms = dadosSMS.Tables(0).Rows(0).Item("mensagem").ToString
                info.NumCelular_psms = ""

                For i As Integer = 0 To dadosSMS.Tables(0).Rows.Count - 1

                    celularAtual = dadosSMS.Tables(0).Rows(i).Item("celular").ToString

                    If Not String.IsNullOrEmpty(celularAtual) Then

                        ' Only one leading zero is removed, and then every non-digit is removed,
                        ' so "011 9999-0000" becomes "1199990000".
                        If celularAtual.Substring(0, 1) = "0" Then
                            celularAtual = celularAtual.Substring(1, celularAtual.Length - 1)
                        End If

                        celularAtual = System.Text.RegularExpressions.Regex.Replace(celularAtual, "[^\d]", "")

                        info.NumCelular_psms += celularAtual & ","

                        contador = contador + 1

                        ' Every 500 numbers the trailing comma is dropped and one request goes
                        ' out. For example, 1200 numbers give requests of 500, 500 and 200, which
                        ' is three entries in the list.
                        If contador >= quantidadeLote Then
                            info.NumCelular_psms = info.NumCelular_psms.Substring(0, info.NumCelular_psms.Length - 1)

                            msgRetorno = EnviarRegistrandoErro(info)


                            info.NumCelular_psms = ""
                            contador = 0

                            msgRetornoList.Add(msgRetorno)

                        End If
                    End If
                Next

                ' Sends the last partial group. Like the full groups, a failure here is
                ' recorded as an Erro entry, so the results of earlier groups are still returned.
                If contador > 0 Then
                    info.NumCelular_psms = info.NumCelular_psms.Substring(0, info.NumCelular_psms.Length - 1)
                    msgRetorno = EnviarRegistrandoErro(info)
                    msgRetornoList.Add(msgRetorno)
                End If

            Else
                For i As Integer = 0 To dadosSMS.Tables(0).Rows.Count - 1

                    celularAtual = dadosSMS.Tables(0).Rows(i).Item("celular").ToString

                    If Not String.IsNullOrEmpty(celularAtual) Then

                        info.Mensagem_psms = dadosSMS.Tables(0).Rows(i).Item("mensagem").ToString
                        info.NumCelular_psms = dadosSMS.Tables(0).Rows(i).Item("celular").ToString

                        ' This path removes only "-", "(", ")" and spaces after a single leading
                        ' zero, while the grouped path strips every non-digit.
                        If info.NumCelular_psms.Substring(0, 1) = "0" Then
                            info.NumCelular_psms = info.NumCelular_psms.Substring(1, celularAtual.Length - 1)
                        End If

                        info.NumCelular_psms = info.NumCelular_psms.Replace("-", "").Replace(")", "").Replace("(", "").Replace(" ", "")

                        ' There is one request and one list entry per row with a non-empty
                        ' celular, so the list can be shorter than the table.
                        msgRetorno = EnviarRegistrandoErro(info)
                        msgRetornoList.Add(msgRetorno)

                    End If
                Next
            End If

            Return msgRetornoList

        Catch ex As Exception
            Dim exException As New Exception("Falha ao enviar SMS. " & ex.Message & " - Erro Origem = " & ex.GetBaseException.Message)
            Throw exException
        End Try
    End Function

    ''' <summary>
    ''' Sends one request. A failure is returned as an Erro entry carrying the exception
    ''' message instead of being thrown.
    ''' </summary>
    Private Function EnviarRegistrandoErro(ByVal info As InfoUAUSMSInfo) As Mensagem
        Try
            Return Enviar(info)
        Catch ex As Exception
            Return New Mensagem(Enumeradores.TipoMensagem.Erro, ex.Message.ToString)
        End Try
    End Function


    Public Function TratarMensagemRetorno(mensagem As String) As Mensagem Implements IEnvioSMS.TratarMensagemRetorno
        'Mensagem(ok): {"status":"OK","cod_status":"0010","mensagem":"Envio realizado!","aguardando_aprovacao":"0","nao_aprovados":"0"}
        'Mensagem(nok): {"status":"NOK","cod_status":"0027","mensagem":"Mensagens não aprovadas segue.","aguardando_aprovacao":"0","nao_aprovados":"5"}
        'Erro: [CURLE_OPERATION_TIMEDOUT (28)] Connection timed out after 30002 milliseconds
        '"status:NA (não disponível), cod_status:NA (não disponível), mensagem:NA (não disponível), aguardando_aprovacao:NA (não disponível), nao_aprovados:NA (não disponível)
        Dim strMensagemBase() As String = mensagem.Replace("{", "").Replace("}", "").Replace("""", "").Split(","c)
        Dim msgRetorno As New Mensagem

        Try
            ' Index 2 must exist. A reply with fewer than three comma-separated parts, such as the
            ' timeout text above, throws here and is rethrown unchanged. A comma inside the
            ' provider's message text cuts Descricao at that comma.
            Dim msgCyberCloud As String = strMensagemBase(2).Replace("mensagem:", "").Trim

            If strMensagemBase(0).Split(":"c)(1).ToUpper.Replace(" ", "") = "OK" Then
                msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Ok
                msgRetorno.Descricao = msgCyberCloud
            ElseIf strMensagemBase(0).Split(":"c)(1).ToUpper.Replace(" ", "") = "NOK" Then
                msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
                msgRetorno.Descricao = msgCyberCloud
            ElseIf mensagem.Contains("Erro") OrElse mensagem.Contains("NA (não disponível)") Then
                msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
                msgRetorno.Descricao = msgCyberCloud
            Else
                msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
                msgRetorno.Descricao = msgCyberCloud
            End If
            Return msgRetorno

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
