' Two CobrancaBancaria operations go through SocketClient.SendRequest with 2 as the last argument:
' code 1 changes a boleto's due date and code 0 generates a remittance. Replies are deserialized
' into SocketClient.ResultAction, and a missing reply or a false Success flag becomes an Exception
' carrying the Message. The due-date change recovers a Boolean result and a message by splitting
' the Body text. The remittance returns the Body itself, or a text built from Message when Body is
' empty.
Imports UAU.VendasProxy.ParcelasTempProxy
Imports Newtonsoft.Json
Imports UAU.Infra.WcfHelpers

Public Class CobrancaBancariaSocketClient
    Implements CobrancaBancaria

    ''' <summary>
    ''' Returns the Boolean encoded in the reply and writes the accompanying message text into
    ''' strMensagemErro.
    ''' </summary>
    Public Function AlterarDataVencimentoBoleto(seuNumeroBoleto As String, lngBanco As Integer, lngEmpresa As Integer, strNovaDataVencimento As String, ByRef strMensagemErro As String) As Boolean Implements CobrancaBancaria.AlterarDataVencimentoBoleto
        Dim requestModel As New ParcelasTempModels.Models.CobrancaBancaria.AlterarDataVencimentoBoletoModel With {
            .seuNumeroBoleto = seuNumeroBoleto,
            .lngBanco = lngBanco,
            .lngEmpresa = lngEmpresa,
            .strNovaDataVencimento = strNovaDataVencimento
        }
        Dim resultJson As Object = JsonConvert.DeserializeObject(CType(SocketClient.SendRequest(1, requestModel, 2), String), GetType(SocketClient.ResultAction))
        If resultJson Is Nothing OrElse Not resultJson.Success Then Throw New Exception(String.Format("Error: {0}", resultJson?.Message))
        ' Strips every square bracket and splits at the first comma only, so commas inside the
        ' message survive. For example, "[True,Data alterada, ok]" becomes "True" and "Data
        ' alterada, ok", giving True and that message.
        Dim listMessage As Object = resultJson.Body.ToString().Replace("[", "").Replace("]", "").Split({","c}, 2).ToList()
        Dim returnValue As Boolean = False
        If listMessage IsNot Nothing AndAlso listMessage.Count > 0 Then
            ' Index 1 holds everything after the first comma. Index 0 is converted by
            ' Convert.ToBoolean, which accepts "True" or "False" in any letter case.
            strMensagemErro = listMessage(1).ToString()
            returnValue = Convert.ToBoolean(listMessage(0))
        End If

        Return returnValue
    End Function

    ''' <summary>
    ''' Returns the reply Body when it has text; otherwise it returns "evento: " followed by the
    ''' reply Message.
    ''' </summary>
    Public Function GerarRemessaCobrancaWebServer(vetChavesParcelas As Object, _
                                               dtmDataCalculo As Date, _
                                               blnAntecipado As Boolean, _
                                               blnComReajuste As Boolean, _
                                               blnBoletoExpirado As Boolean, _
                                               bytBoletoCarne As Byte, _
                                               blnBolSacadoDet As Boolean, _
                                               blnCarneTresVias As Boolean, _
                                               blnNaoValidarDados As Boolean, _
                                               blnResiduo As Boolean, _
                                               blnUsarPadraoBolAvuldo As Boolean, _
                                               blnAgruparParcelas As Boolean, _
                                               blnAgruparVendas As Boolean, _
                                               strLocalArquivos As String, _
                                               bytPropostaVenda As Byte, _
                                               dblValorParcial As Double,
                                               ByVal padraoCobranca As Integer,
                                               ByVal excluirBoletosExistentes As Boolean,
                                               ByVal reaproveitarBoleto As Boolean,
                                               valTaxaBoletoReaproveitado As Double) As Object Implements CobrancaBancaria.GerarRemessaCobrancaWebServer

        Dim requestModel As New ParcelasTempModels.Models.CobrancaBancaria.GerarRemessaCobrancaWebServerModel With {
            .vetChavesParcelas = CType(vetChavesParcelas, String()),
            .dtmDataCalculo = dtmDataCalculo,
            .blnAntecipado = blnAntecipado,
            .blnComReajuste = blnComReajuste,
            .blnBoletoExpirado = blnBoletoExpirado,
            .bytBoletoCarne = bytBoletoCarne,
            .blnBolSacadoDet = blnBolSacadoDet,
            .blnCarneTresVias = blnCarneTresVias,
            .blnNaoValidarDados = blnNaoValidarDados,
            .blnResiduo = blnResiduo,
            .blnUsarPadraoBolAvuldo = blnUsarPadraoBolAvuldo,
            .blnAgruparParcelas = blnAgruparParcelas,
            .blnAgruparVendas = blnAgruparVendas,
            .strLocalArquivos = strLocalArquivos,
            .bytPropostaVenda = bytPropostaVenda,
            .dblValorParcial = dblValorParcial,
            .padraoCobranca = padraoCobranca,
            .excluirBoletosExistentes = excluirBoletosExistentes,
            .reaproveitarBoleto = reaproveitarBoleto,
            .valTaxaBoletoReaproveitado = valTaxaBoletoReaproveitado
        }
        Dim resultJson As Object = JsonConvert.DeserializeObject(CType(SocketClient.SendRequest(0, requestModel, 2), String), GetType(SocketClient.ResultAction))
        If resultJson Is Nothing OrElse Not resultJson.Success Then Throw New Exception(String.Format("Error: {0}", resultJson?.Message))
        ' Body may be Nothing or render as an empty string. Either case is treated as having no
        ' payload.
        If String.IsNullOrEmpty(resultJson.Body?.ToString()) Then
            Return "evento: " & resultJson.Message
        Else
            Return resultJson.Body
        End If

    End Function

End Class
