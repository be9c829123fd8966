Imports System.Runtime.Serialization
Imports System.Text.RegularExpressions

Public Class EnvioSMS_Sinch
    Implements IEnvioSMS

    Private configuracaoSMSSinchValue As ConfiguraSMS
    Public Property ConfiguracaoSMSSinch As ConfiguraSMS
        Get
            Return configuracaoSMSSinchValue
        End Get
        Set(value As ConfiguraSMS)
            configuracaoSMSSinchValue = value
        End Set
    End Property


    Public Sub New(configSMSSinch As ConfiguraSMS)
        Me.ConfiguracaoSMSSinch = configSMSSinch
    End Sub

    Public Function EnviarSMS(infoUauSMS As Repositorio.InfoUAUSMSInfo) As Mensagem Implements IEnvioSMS.EnviarSMS
        Try
            Dim envio = New EnviarSMSBase
            Dim infoEnvio = envio.EnviarSMS(infoUauSMS, ConfiguracaoSMSSinch)
            Dim msgSMS As New Mensagem
            ' TratarMensagemRetorno is Private and can only be reached through the interface.
            ' The Int32 status is turned into its decimal text, so 200 matches the "200" case.
            msgSMS = DirectCast(Me, IEnvioSMS).TratarMensagemRetorno(Convert.ToInt32(infoEnvio.StatusCode))
            Return msgSMS
        Catch ex As Exception
            ' Only the messages are kept. The caught exception is not attached as
            ' InnerException.
            Throw New Exception("Falha ao enviar SMS. " + ex.Message + " - Erro Origem = " + ex.GetBaseException.Message)
        End Try
    End Function

    Public Function EnviarSMS(dadosSMS As DataSet) As List(Of Talledex.UAU.Comp.Mensagem) Implements IEnvioSMS.EnviarSMS
        ' This one instance is reused for every row. Each row overwrites Mensagem_psms and
        ' NumCelular_psms before sending.
        Dim infoUauSMS As New Repositorio.InfoUAUSMSInfo
        Dim listaDeMensagensRetorno As New List(Of Mensagem)
        Dim mensagemRetorno As New Mensagem
        ' This is the number of recipients sent in one bulk request.
        Dim qteRegistrosMaximo = 1000
        Dim contador = 0
        Dim mensagemAtual As String
        Dim mensagensIguais = 0
        Dim numeroOk As String = ""

        Try
            '------------------cria uma variável com a quantidade de mensagens iguais-------------------------
            For i As Integer = 0 To dadosSMS.Tables(0).Rows.Count - 1
                mensagemAtual = dadosSMS.Tables(0).Rows(i).Item("mensagem").ToString
                If i + 1 <= dadosSMS.Tables(0).Rows.Count - 1 Then
                    If mensagemAtual.Equals(dadosSMS.Tables(0).Rows(i + 1).Item("mensagem").ToString) Then
                        mensagensIguais = mensagensIguais + 1
                    End If
                End If
            Next

            Dim listaNumeros As New List(Of String)
            ' Bulk sending applies only when every adjacent pair matched, which means all rows
            ' share one text. A single row also qualifies. An empty table gets 0 against -1,
            ' so it goes to the per-row branch and an empty list is returned.
            If mensagensIguais = dadosSMS.Tables(0).Rows.Count - 1 Then
                ' Every batch reuses the first row's text, which the check above proved equal
                ' for all rows.
                infoUauSMS.Mensagem_psms = dadosSMS.Tables(0).Rows(0).Item("mensagem").ToString
                'O número de destino geralmente deve ser no formato internacional. O Brasil é 55.
                For i2 As Integer = 0 To dadosSMS.Tables(0).Rows.Count - 1
                    numeroOk = dadosSMS.Tables(0).Rows(i2).Item("celular").ToString
                    If Not String.IsNullOrEmpty(numeroOk) Then
                        ' Drops one leading zero, then strips every non-digit and prefixes the
                        ' country code. For example, "0(11) 98765-4321" becomes
                        ' "5511987654321".
                        If numeroOk.Substring(0, 1) = "0" Then
                            numeroOk = numeroOk.Substring(1, numeroOk.Length - 1)
                        End If
                        numeroOk = "55" & Regex.Replace(numeroOk, "[^\d]", "")
                        listaNumeros.Add(numeroOk)
                        contador = contador + 1
                        ' The counter and the list are reset after each send, so no batch ever
                        ' holds more than qteRegistrosMaximo numbers.
                        If contador >= qteRegistrosMaximo Then
                            Dim num = listaNumeros.ToArray
                            'AQUI ENVIAR
                            mensagemRetorno = EnviarLote(infoUauSMS.Mensagem_psms, num)
                            ' FIM ENVIAR
                            listaNumeros.Clear()
                            contador = 0
                            ' Adiciona o resultado na lista do retorno
                            listaDeMensagensRetorno.Add(mensagemRetorno)
                        End If
                    End If
                Next

                ' Sends the leftover numbers after the last full batch. With 2500 numbers,
                ' batches of 1000 and 1000 go out inside the loop and 500 go out here. Like
                ' the sends in the loop, a failure here is recorded as an error result.
                If contador > 0 Then
                    Dim num = listaNumeros.ToArray
                    'AQUI ENVIAR
                    mensagemRetorno = EnviarLote(infoUauSMS.Mensagem_psms, num)
                    ' FIM ENVIAR
                    ' Adiciona o resultado na lista do retorno
                    listaDeMensagensRetorno.Add(mensagemRetorno)
                End If
            Else
                ' One request and one result are made per row. Rows with an empty "celular"
                ' are skipped without adding a result, so the returned list can be shorter
                ' than the table.
                For i2 As Integer = 0 To dadosSMS.Tables(0).Rows.Count - 1
                    numeroOk = dadosSMS.Tables(0).Rows(i2).Item("celular").ToString
                    If Not String.IsNullOrEmpty(numeroOk) Then
                        infoUauSMS.Mensagem_psms = dadosSMS.Tables(0).Rows(i2).Item("mensagem").ToString
                        infoUauSMS.NumCelular_psms = dadosSMS.Tables(0).Rows(i2).Item("celular").ToString
                        If infoUauSMS.NumCelular_psms.Substring(0, 1) = "0" Then
                            infoUauSMS.NumCelular_psms = infoUauSMS.NumCelular_psms.Substring(1, numeroOk.Length - 1)
                        End If
                        ' Only "-", "(", ")" and spaces are removed here. Any other character
                        ' stays in the number that is sent.
                        infoUauSMS.NumCelular_psms = infoUauSMS.NumCelular_psms.Replace("-", "").Replace(")", "").Replace("(", "").Replace(" ", "")
                        ' The country code is added here. The InfoUAUSMSInfo overload of
                        ' EnviarSMSBase.EnviarSMS adds "55" itself, so a number passed there
                        ' must not already carry it.
                        Dim num() As String = {"55" & infoUauSMS.NumCelular_psms}
                        'AQUI ENVIAR
                        mensagemRetorno = EnviarLote(infoUauSMS.Mensagem_psms, num)
                        ' FIM ENVIAR
                        ' Adiciona o resultado na lista do retorno
                        listaDeMensagensRetorno.Add(mensagemRetorno)
                    End If
                Next
            End If
            Return listaDeMensagensRetorno

        Catch ex As Exception
            Throw New Exception("Falha ao enviar SMS. " + ex.Message + " - Erro Origem = " + ex.GetBaseException.Message)
        End Try
    End Function

    ''' <summary>
    ''' Sends one text to a list of numbers. A failure is returned as an Erro entry carrying the
    ''' exception message instead of being thrown.
    ''' </summary>
    Private Function EnviarLote(texto As String, numeros As String()) As Mensagem
        Try
            Dim envia = New EnviarSMSBase
            Dim infoEnvio = envia.EnviarSMS(texto, numeros, Me.ConfiguracaoSMSSinch)
            Return DirectCast(Me, IEnvioSMS).TratarMensagemRetorno(Convert.ToInt32(infoEnvio.StatusCode))
        Catch ex As Exception
            Return New Mensagem(Enumeradores.TipoMensagem.Erro, ex.Message.ToString)
        End Try
    End Function

    Private Function EnvioSMSValido() As Boolean
        ' Returns False when any of the three settings is blank after trimming. A setting that
        ' is Nothing makes Trim throw instead.
        With Me.ConfiguracaoSMSSinch
            If (
                String.IsNullOrEmpty(.UsuarioSMS.Trim) _
                OrElse String.IsNullOrEmpty(.SenhaSMS.Trim) _
                OrElse String.IsNullOrEmpty(.TelefoneVirtualSMS.Trim)) Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' The DataMember names are the JSON field names the batches endpoint receives. Properties
    ''' can be renamed, but the Name values must stay as they are.
    ''' </summary>
    <DataContract>
    Public Class Bodyobject

        <DataMember(Name:="from")>
        Public Property TelefoneVirtual As String

        <DataMember(Name:="to")>
        Public Property Telefones As String()

        <DataMember(Name:="body")>
        Public Property Mensagem As String
    End Class

    Protected Friend Class EnviarSMSBase
        Inherits Api.Client.Core.Servicos.RestSharp.ApiBase

        Public Sub New()
            MyBase.New("")
        End Sub

        Public Function EnviarSMS(infoUauSMS As Repositorio.InfoUAUSMSInfo, ConfiguracaoSMSSinch As ConfiguraSMS) As Api.Client.Core.Servicos.RestSharp.ApiResponse
            Try
                ' Preparar o caminho do endpoint 
                Dim strURL As String = $"https://sms.api.sinch.com/xms/v1/{ConfiguracaoSMSSinch.UsuarioSMS}/batches"
                Dim apiMethodRoute As New Api.Client.Core.Servicos.RestSharp.ApiMethodRoute(Api.Client.Core.Enumeradores.TipoMetodo.POST,
                                                                                            Api.Client.Core.Enumeradores.TipoContent.NO_DEFINED,
                                                                                            strURL)
                ' Preparar o request
                Dim body = New EnvioSMS_Sinch.Bodyobject
                Dim data = New Api.Client.Core.Servicos.RestSharp.ApiRequest
                apiMethodRoute.HeaderParameter.Add("Authorization", $"Bearer {ConfiguracaoSMSSinch.SenhaSMS}")
                apiMethodRoute.HeaderParameter.Add("Content-Type", "application/json")
                body.TelefoneVirtual = ConfiguracaoSMSSinch.TelefoneVirtualSMS 'Número Virtual (DDR) do remetente - DDD e o número
                ' Always sends to exactly one recipient, prefixed with "55".
                body.Telefones = New String() {"55" + infoUauSMS.NumCelular_psms} 'No caso da UAU é preciso enviar 1 a 1 - Destinatário
                body.Mensagem = infoUauSMS.Mensagem_psms ' - Mensagem
                data.AddValorDefault(body)
                Return MyBase.ExecutarRequest(apiMethodRoute, data, False, Nothing)
            Catch ex As Exception
                Throw New Exception("Falha ao enviar SMS. " + ex.Message + " - Erro Origem = " + ex.GetBaseException.Message)
            End Try
        End Function

        Public Function EnviarSMS(Mensagem As String, ListaNumeros As String(), ConfiguracaoSMSSinch As ConfiguraSMS) As Api.Client.Core.Servicos.RestSharp.ApiResponse
            Try
                ' Preparar o caminho do endpoint  - Endpoint Privado
                Dim strURL As String = $"https://sms.api.sinch.com/xms/v1/{ConfiguracaoSMSSinch.UsuarioSMS}/batches"
                Dim apiMethodRoute As New Api.Client.Core.Servicos.RestSharp.ApiMethodRoute(Api.Client.Core.Enumeradores.TipoMetodo.POST,
                                                                                            Api.Client.Core.Enumeradores.TipoContent.NO_DEFINED,
                                                                                            strURL)
                ' Preparar o request
                Dim body = New EnvioSMS_Sinch.Bodyobject
                Dim data = New Api.Client.Core.Servicos.RestSharp.ApiRequest
                apiMethodRoute.HeaderParameter.Add("Authorization", $"Bearer {ConfiguracaoSMSSinch.SenhaSMS}")
                apiMethodRoute.HeaderParameter.Add("Content-Type", "application/json")
                body.TelefoneVirtual = ConfiguracaoSMSSinch.TelefoneVirtualSMS 'Número Virtual (DDR) do remetente - DDD e o número
                ' Recipients are sent as given, with no prefix added, so callers must pass
                ' numbers already in international form.
                body.Telefones = ListaNumeros 'No caso da UAU é preciso enviar em massa - Destinatário
                body.Mensagem = Mensagem ' - Mensagem
                data.AddValorDefault(body)
                Return MyBase.ExecutarRequest(apiMethodRoute, data, False, Nothing)
            Catch ex As Exception
                Throw New Exception("Falha ao enviar SMS. " + ex.Message + " - Erro Origem = " + ex.GetBaseException.Message)
            End Try
        End Function
    End Class

#Region "[INTERFACE IEnvioSMS]"
    Private Function TratarMensagemRetorno(mensagem As String) As Mensagem Implements IEnvioSMS.TratarMensagemRetorno
        Dim mensagemRetorno As New Mensagem
        Try
            ' Any code not listed falls to the generic error. Every description ends with the
            ' raw code on its own line.
            Select Case mensagem
                Case "200" 'Entregue na operadora com sucesso!
                    mensagemRetorno.TipoMsg = Enumeradores.TipoMensagem.Ok
                    mensagemRetorno.Descricao = $"Entregue na operadora com sucesso! {vbNewLine}{mensagem}"
                Case "101" 'Expirado antes de ser entregue ao aparelho 
                    mensagemRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
                    mensagemRetorno.Descricao = $"Expirado antes de ser entregue ao aparelho {vbNewLine}{mensagem}"
                Case "103" 'Operadora rejeitou a mensagem 
                    mensagemRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
                    mensagemRetorno.Descricao = $"Operadora rejeitou a mensagem {vbNewLine}{mensagem}"
                Case "201" ' O limite de mensagens setado pelo administrador de sua empresa, para sua conta ou sub conta, foi excedido. Ou, caso sua empresa utilize o modelo pré-pago de créditos, ele terminou.
                    mensagemRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
                    mensagemRetorno.Descricao = $"O limite de mensagens setado pelo administrador de sua empresa, para sua conta ou sub conta, foi excedido. Ou, caso sua empresa utilize o modelo pré-pago de créditos, ele terminou. {vbNewLine}{mensagem}"
                Case "202" ' O número de destino é inválido (Não é um número de celular válido).
                    mensagemRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
                    mensagemRetorno.Descricao = $"O número de destino é inválido (Não é um número de celular válido). {vbNewLine}{mensagem}"
                Case "203" ' O número de destino está na lista bloqueada, e foi inserido manualmente por sua empresa.
                    mensagemRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
                    mensagemRetorno.Descricao = $"O número de destino está na lista bloqueada, e foi inserido manualmente por sua empresa. {vbNewLine}{mensagem}"
                Case "204" ' O número de destino solicitou opt-out, e não quer receber mais mensagens desta sub conta. (Este status é específico para contas de mobile marketing).
                    mensagemRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
                    mensagemRetorno.Descricao = $"O número de destino solicitou opt-out, e não quer receber mais mensagens desta sub conta. (Este status é específico para contas de mobile marketing). {vbNewLine}{mensagem}"
                Case "205" ' O número de destino já recebeu a quantidade máxima de mensagens que uma mesma empresa pode enviar, dentro de um período de tempo. (Este status é específico para contas de Mobile Marketing, e esta é uma regra das operadoras).
                    mensagemRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
                    mensagemRetorno.Descricao = $"O número de destino já recebeu a quantidade máxima de mensagens que uma mesma empresa pode enviar, dentro de um período de tempo. (Este status é específico para contas de Mobile Marketing, e esta é uma regra das operadoras). {vbNewLine}{mensagem}"
                Case "207" ' O texto da mensagem contém palavras que não são aceitas pela operadora. Estas palavras podem ser de baixo calão, ou, caso sua conta seja de Mobile Marketing, podem ser de grandes marcas.
                    mensagemRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
                    mensagemRetorno.Descricao = $"O texto da mensagem contém palavras que não são aceitas pela operadora. Estas palavras podem ser de baixo calão, ou, caso sua conta seja de Mobile Marketing, podem ser de grandes marcas. {vbNewLine}{mensagem}"
                Case "301" ' Ocorreu um erro na plataforma da Wavy.
                    mensagemRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
                    mensagemRetorno.Descricao = $"Ocorreu um erro na plataforma da Wavy. {vbNewLine}{mensagem}"
                Case Else
                    mensagemRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
                    mensagemRetorno.Descricao = $"{"O SMS não foi enviado."}{vbNewLine}{mensagem}"
            End Select
            Return mensagemRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

End Class
