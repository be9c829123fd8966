' Implements the `RelDemonstrativo` proxy by forwarding each call to a local socket service
' through `SocketClient`. Each method packs its arguments into a request model and sends it with
' `modelIndex` 3 and a method index that selects the server operation. It then deserializes the
' JSON reply into `ResultAction`. A missing or unsuccessful reply raises an exception; otherwise
' the reply's `Body` string is returned as is.
Imports ParcelasTempModels.Models.RelDemonstrativo

Public Class RelDemonstrativoSocketClient
    Implements ParcelasTempProxy.RelDemonstrativo

    Public Function ConsultarParcelasRelDemonstrativo(lngEmpresa As Int32, strObra As String, lngNumVenda As Int32, strTiposParcela As String, blnMostrarAPagar As Boolean, blnPrincJuros As Boolean, blnDescPorAdiantamento As Boolean, blnAntecipacao As Boolean, blnOcultaPrefCustas As Boolean, dtDataCalculo As Date, blnDtDeposito As Boolean, blnOcultarPago As Boolean, Optional desconsiderarParcelasVendaCarteira As Boolean = False) As Object Implements ParcelasTempProxy.RelDemonstrativo.ConsultarParcelasRelDemonstrativo
        'retornar o dto equivalente
        Dim model As Object = New ConsultarParcelasRelDemonstrativoModel() With {
            .LngEmpresa = lngEmpresa,
            .StrObra = strObra,
            .LngNumVenda = lngNumVenda,
            .StrTiposParcela = strTiposParcela,
            .BlnMostrarAPagar = blnMostrarAPagar,
            .BlnPrincJuros = blnPrincJuros,
            .BlnDescPorAdiantamento = blnDescPorAdiantamento,
            .BlnAntecipacao = blnAntecipacao,
            .BlnOcultaPrefCustas = blnOcultaPrefCustas,
            .DtDataCalculo = dtDataCalculo,
            .BlnDtDeposito = blnDtDeposito,
            .BlnOcultarPago = blnOcultarPago,
            .DesconsiderarParcelasVendaCarteira = desconsiderarParcelasVendaCarteira
        }

        ' Method index 1 selects the installment query on the server. `result` is typed `Object`,
        ' so `Success`, `Message` and `Body` are resolved late-bound.
        Dim result As Object = Newtonsoft.Json.JsonConvert.DeserializeObject(SocketClient.SendRequest(methodIndex:=1, model:=model, modelIndex:=3), GetType(SocketClient.ResultAction))

        ' A null reply also throws, and its message is then just `Error: ` because
        ' `result?.Message` yields Nothing.
        If result Is Nothing OrElse Not result.Success Then
            Throw New Exception($"Error: {result?.Message}")
        End If

        If result Is Nothing Then
            Return Nothing
        End If

        ' `Body` is the server's payload string and is returned without further deserialization.
        Return result.Body
    End Function

    Public Function PreencheVetRelCabecalho(strEmpVenda As String, strObra As String, strNumVenda As String, blnNomeFantaisa As Boolean) As Object Implements ParcelasTempProxy.RelDemonstrativo.PreencheVetRelCabecalho
        'retornar o dto equivalente
        Dim model As Object = New PreencheVetRelCabecalhoModel() With {
            .StrEmpVenda = strEmpVenda,
            .StrObra = strObra,
            .StrNumVenda = strNumVenda,
            .BlnNomeFantaisa = blnNomeFantaisa
        }

        ' Method index 0 selects the header fill operation. The error handling below matches
        ' `ConsultarParcelasRelDemonstrativo`.
        Dim result As Object = Newtonsoft.Json.JsonConvert.DeserializeObject(SocketClient.SendRequest(methodIndex:=0, model:=model, modelIndex:=3), GetType(SocketClient.ResultAction))

        If result Is Nothing OrElse Not result.Success Then
            Throw New Exception($"Error: {result?.Message}")
        End If

        If result Is Nothing Then
            Return Nothing
        End If

        Return result.Body
    End Function

End Class
