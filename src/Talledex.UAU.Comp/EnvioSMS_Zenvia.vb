Imports Talledex.UAU.Repositorio

''' <summary>
''' Gateway client that posts form fields over HTTPS. Single sends use dispatch=send; batches
''' use dispatch=sendMultiple with one "number;message" line per recipient.
''' </summary>
Public Class EnvioSMS_Zenvia
    Implements IEnvioSMS

    Private configuracaoSMSZenviaValue As ConfiguraSMS
    Public Property ConfiguracaoSMSZenvia() As ConfiguraSMS
        Get
            Return configuracaoSMSZenviaValue
        End Get
        Set(value As ConfiguraSMS)
            configuracaoSMSZenviaValue = value
        End Set
    End Property

    Public Sub New(ByVal configSMSZenvia As ConfiguraSMS)
        ConfiguracaoSMSZenvia = configSMSZenvia
    End Sub

    ''' <summary>
    ''' Sends one message to the number exactly as given. Unlike the batch path, no "55" prefix
    ''' or digit filtering is applied here.
    ''' </summary>
    Public Function EnviarSMS(ByVal infoUauSMS As InfoUAUSMSInfo) As Mensagem Implements IEnvioSMS.EnviarSMS
        Try

            Dim proxy As System.Net.WebProxy = ConfiguracaoSMSZenvia.ConfigurarProxy

            Dim metodoWebPost As New WebPostRequest("https://api.zenvia360.com.br/GatewayIntegration/msgSms.do", proxy, Nothing)

            metodoWebPost.AdicionarParametroParaRequisicao("account", ConfiguracaoSMSZenvia.UsuarioSMS)
            metodoWebPost.AdicionarParametroParaRequisicao("code", ConfiguracaoSMSZenvia.SenhaSMS)
            metodoWebPost.AdicionarParametroParaRequisicao("dispatch", "send")
            metodoWebPost.AdicionarParametroParaRequisicao("to", infoUauSMS.NumCelular_psms)
            metodoWebPost.AdicionarParametroParaRequisicao("msg", System.Web.HttpUtility.UrlEncode(infoUauSMS.Mensagem_psms))

            Dim RetornoRequisicao As String = metodoWebPost.ObterRespostaRequisicao("utf-8", True)

            Dim msgRetorno As New Mensagem


            Return TratarMensagemRetorno(RetornoRequisicao)

        Catch ex As Exception
            ' Only text reaches the caller: the outer message plus the innermost cause. The
            ' original exception is not attached as InnerException.
            Throw New Exception("Falha ao enviar SMS. " & ex.Message & " - Erro Origem = " & ex.GetBaseException.Message)
        End Try
    End Function

    ''' <summary>
    ''' Reads the "celular" and "mensagem" columns of the first table. Returns one Mensagem per
    ''' request sent, not one per row.
    ''' </summary>
    Public Function EnviarSMS(ByVal dadosSMS As System.Data.DataSet) As System.Collections.Generic.List(Of Mensagem) Implements IEnvioSMS.EnviarSMS
        Try

            Dim sb As New System.Text.StringBuilder
            Dim quantidadeLote As Integer = 10000 ' para cada 10.000
            Dim msgRetorno As New Mensagem
            Dim msgRetornoList As New System.Collections.Generic.List(Of Mensagem)

            Dim proxy As System.Net.WebProxy = ConfiguracaoSMSZenvia.ConfigurarProxy
            Dim celular As String = String.Empty

            For i As Integer = 0 To dadosSMS.Tables(0).Rows.Count - 1
                ' Every non-digit is removed, so "(11) 98765-4321" becomes "11987654321".
                celular = System.Text.RegularExpressions.Regex.Replace(dadosSMS.Tables(0).Rows(i).Item("celular").ToString, "[^\d]", "")
                ' Each line is "55" + digits + ";" + message, e.g. "5511987654321;Olá".
                sb.AppendLine(String.Format("{0}{1};{2}", "55", celular, dadosSMS.Tables(0).Rows(i).Item("mensagem").ToString))

                If (i + 1) Mod quantidadeLote = 0 Then
                    msgRetorno = EnviarMultiplosSMS(sb.ToString, proxy)
                    msgRetornoList.Add(msgRetorno)
                    sb.Clear()
                End If
            Next

            ' Sends whatever is left after the loop. An empty table makes no request and
            ' returns an empty list.
            If sb.ToString.Length > 0 Then
                msgRetorno = EnviarMultiplosSMS(sb.ToString, proxy)
                msgRetornoList.Add(msgRetorno)
            End If

            Return msgRetornoList

        Catch ex As Exception
            Throw New Exception("Falha ao enviar SMS. " & ex.Message & " - Erro Origem = " & ex.GetBaseException.Message)
        End Try
    End Function

    Private Function EnviarMultiplosSMS(ByVal mensagens As String, ByVal proxy As System.Net.WebProxy) As Mensagem
        Try
            Dim metodoWebPost As New WebPostRequest("https://api.zenvia360.com.br/GatewayIntegration/msgSms.do", proxy, Nothing)

            metodoWebPost.AdicionarParametroParaRequisicao("account", ConfiguracaoSMSZenvia.UsuarioSMS)
            metodoWebPost.AdicionarParametroParaRequisicao("code", ConfiguracaoSMSZenvia.SenhaSMS)
            metodoWebPost.AdicionarParametroParaRequisicao("dispatch", "sendMultiple")
            metodoWebPost.AdicionarParametroParaRequisicao("type", "A")
            ' The list is the newline-separated text built by the caller, form-encoded so an "&" in
            ' a message does not end the field.
            metodoWebPost.AdicionarParametroParaRequisicao("list", System.Web.HttpUtility.UrlEncode(mensagens.ToString))

            Dim RetornoRequisicao As String = metodoWebPost.ObterRespostaRequisicao("utf-8", True)
            Dim msgRetorno As New Mensagem

            Return TratarMensagemRetorno(RetornoRequisicao)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The leading reply code decides the result, and the full reply text goes into
    ''' Descricao either way. A reply shorter than three characters throws here.
    ''' </summary>
    Private Function TratarMensagemRetorno(ByVal mensagem As String) As Mensagem Implements IEnvioSMS.TratarMensagemRetorno
        Dim msgRetorno As New Mensagem

        Try

            '00000:MSG ENVIADA COM SUCESSO id=108744
            '00001:Envio inválido text ====> O Id da mensagem não foi informado no parâmetro account)
            '00002:Campos Inválidos text ====> Verificar se a variável msg ou to não estão vazias)
            '00003:Codigo do cliente não é válido text ===> Verificar o conteúdo do parâmetro account)
            '00004:Não foi possível processar a requisição text ===>  Falha no processamento da requisição. No caso do erro 4 avisar o suporte.)
            '00005:Número inválido text ===> Existem números no campo to real que contém caracteres inválidos)
            '00006:Parâmetro account com conteúdo inválido < campo > text ===> O conteúdo da variável account que está sendo enviada não é o mesmo do retornado na resposta anterior)
            '00007:Parâmetro <campo> com conteúdo inválido text ===> O conteúdo de uma das variáveis está inválido)
            '00099:Não foi possível processar a requisição text ===> Falha no processamento da requisição. No caso do erro 99 avisar o suporte.)
            '00100:Credenciais inválidas text ===> Um ou mais dos três parâmetros básicos account, code e dispach não estão presentes ou tem conteúdos inválidos)


            Dim codigoRetorno As String = mensagem.Substring(0, 3)

            ' "00000" or a bare three-digit "000" is success; "00001" to "00099" are errors.
            If mensagem.StartsWith("00000", StringComparison.Ordinal) OrElse (codigoRetorno = "000" AndAlso (mensagem.Length = 3 OrElse Not Char.IsDigit(mensagem(3)))) OrElse codigoRetorno = "200" Then
                msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Ok
                msgRetorno.Descricao = String.Format("SMS enviado com sucesso! {0}{1}", vbCrLf, mensagem)
            Else
                msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
                msgRetorno.Descricao = String.Format("{0}{1}{2}", "O SMS não foi enviado.", vbCrLf, mensagem)
            End If

            Return msgRetorno

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
