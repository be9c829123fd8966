' Each method forwards one service operation through SocketClient.SendRequest and interprets the
' JSON text that comes back. The reply is deserialized into the nested ResultAction shape. A
' missing reply or a false Success flag becomes an Exception carrying the reply's Message.
' Otherwise Body is turned into the caller's result: parsed as a Double, parsed as a Boolean,
' written into a ByRef argument, or handed back unchanged. PreencherDadosRelatorioCorFin goes a
' step further and reads the global temporary table ##RelatorioFinImob through a local SQL entity,
' but only after the remote call reports True.
Imports UAU.VendasProxy.ParcelasTempProxy
Imports UAU.CalculoParcelas.Models
Imports ParcelasTempModels.Models.CalculoVendas
Imports Newtonsoft.Json
Imports UAU.RegistroRecebiveis

''' <summary>
''' Implements ParcelasTempProxy.CalculoVendas by packing each call's arguments into a request model and sending
''' it through SocketClient.SendRequest. Every call here passes 1 as the last argument, and the
''' first argument differs per method.
''' </summary>
Public Class CalculoVendasSocketClient
    Implements ParcelasTempProxy.CalculoVendas

    ''' <summary>
    ''' Private reply shape used as the deserialization target for every call in this class. Body
    ''' stays a string, so each method does its own conversion of it.
    ''' </summary>
    Private Class ResultAction
        Public Property Success As Boolean
        Public Property Message As String
        Public Property Body As String
    End Class

    ''' <summary>
    ''' Sends every argument unchanged under request code 2 and returns the Body of the reply as a
    ''' Double.
    ''' </summary>
    Public Function CalcularDescontoAntecipacaoParcela(ByVal dblValor As Double, ByVal blnAntecipado As Boolean, ByVal dtmCalculo As Date, ByVal lngEmpresa As Integer, ByVal strObra As String, ByVal lngNumVenda As Integer, ByVal intNumparc As Integer, ByVal intNumParcGer As Integer, ByVal strTipoParc As String, ByVal dtmVencimento As Date, ByVal dtmProrrogacao As Date, ByVal intTotalParaQuitacao As Short, ByVal intTotalParcelasSelecionadas As Short) As Double Implements ParcelasTempProxy.CalculoVendas.CalcularDescontoAntecipacaoParcela
        Dim requestModel As New CalcularDescontoAntecipacaoParcelaModel With {
            .DblValor = dblValor,
            .BlnAntecipado = blnAntecipado,
            .DtmCalculo = dtmCalculo,
            .LngEmpresa = lngEmpresa,
            .StrObra = strObra,
            .LngNumVenda = lngNumVenda,
            .IntNumparc = intNumparc,
            .IntNumParcGer = intNumParcGer,
            .StrTipoParc = strTipoParc,
            .DtmVencimento = dtmVencimento,
            .DtmProrrogacao = dtmProrrogacao,
            .IntTotalParaQuitacao = intTotalParaQuitacao,
            .IntTotalParcelasSelecionadas = intTotalParcelasSelecionadas
        }
        ' SendRequest's result is cast to String before Json.NET parses it. Because resultJson is
        ' declared As Object, Success, Message and Body are reached by late binding.
        Dim resultJson As Object = JsonConvert.DeserializeObject(CType(SocketClient.SendRequest(2, requestModel, 1), String), GetType(ResultAction))
        ' When the reply deserializes to Nothing, the null-conditional access yields Nothing for
        ' Message, so the exception text is just "Error: ".
        If resultJson Is Nothing OrElse Not resultJson.Success Then Throw New Exception(String.Format("Error: {0}", resultJson?.Message))
        Dim returnValue As Double = 0.0
        ' TryParse uses the current culture and sets returnValue to 0 when Body is Nothing or not
        ' numeric. A non-numeric Body therefore comes back as 0.0, not as an error.
        Double.TryParse(resultJson?.Body, returnValue)
        Return returnValue
    End Function

    Public Function CalculaTotJuros(ByVal strObra As String, ByVal strNumVenda As String, ByVal lngEmpresa As Integer, ByVal intNumparc As Short, ByVal intNumParcGer As Short, ByVal intTipoParcela As Short, ByVal bytTipoConsulta As Byte) As Double Implements ParcelasTempProxy.CalculoVendas.CalculaTotJuros
        Dim requestModel As New CalculaTotJurosModel With {
            .StrObra = strObra,
            .StrNumVenda = strNumVenda,
            .LngEmpresa = lngEmpresa,
            .IntNumparc = intNumparc,
            .IntNumParcGer = intNumParcGer,
            .IntTipoParcela = intTipoParcela,
            .BytTipoConsulta = bytTipoConsulta
        }
        ' Same flow under request code 3, so an unparseable Body again gives 0.0.
        Dim resultJson As Object = JsonConvert.DeserializeObject(CType(SocketClient.SendRequest(3, requestModel, 1), String), GetType(ResultAction))
        If resultJson Is Nothing OrElse Not resultJson.Success Then Throw New Exception(String.Format("Error: {0}", resultJson?.Message))
        Dim returnValue As Double = 0.0
        Double.TryParse(resultJson?.Body, returnValue)
        Return returnValue
    End Function

    ''' <summary>
    ''' Returns no value, so the only outcome the caller can see is success or an Exception.
    ''' Optional dates default to the literal #12:00:00 AM#, which in VB is midnight on 1 January of
    ''' year 1, and that value is sent as-is.
    ''' </summary>
    Public Sub MontaTabelaTemporariaAReceber(ByVal strEmpresaObra As String, ByVal blnReaj As Boolean, ByVal blnAntecipado As Boolean, ByVal strNomeTab As String, ByVal dtmDataReaj As Date, Optional ByVal dtmDataIni As Date = #12:00:00 AM#, Optional ByVal dtmDataFim As Date = #12:00:00 AM#, Optional ByVal blnSomaResiduo As Boolean = True, Optional ByVal bytQualData As Byte = 1, Optional ByVal strNumVenda As String = Nothing, Optional ByVal strNomeCliente As String = Nothing, Optional ByVal blnProUau As Boolean = False, Optional ByVal blnUsaDataProrrogacao As Boolean = False, Optional ByVal blnDtVenc As Boolean = False, Optional ByVal strFiltroComplementar As String = "", Optional ByVal bytPropostaVenda As Byte = 0) Implements ParcelasTempProxy.CalculoVendas.MontaTabelaTemporariaAReceber
        Dim requestModel As New MontaTabelaTemporariaAReceberModel With {
            .StrEmpresaObra = strEmpresaObra,
            .BlnReaj = blnReaj,
            .BlnAntecipado = blnAntecipado,
            .StrNomeTab = strNomeTab,
            .DtmDataReaj = dtmDataReaj,
            .DtmDataIni = dtmDataIni,
            .DtmDataFim = dtmDataFim,
            .BlnSomaResiduo = blnSomaResiduo,
            .BytQualData = bytQualData,
            .StrNumVenda = strNumVenda,
            .StrNomeCliente = strNomeCliente,
            .BlnProUau = blnProUau,
            .BlnUsaDataProrrogacao = blnUsaDataProrrogacao,
            .BlnDtVenc = blnDtVenc,
            .StrFiltroComplementar = strFiltroComplementar,
            .BytPropostaVenda = bytPropostaVenda
        }
        ' The reply's Success flag is checked, and a failure is raised as an Exception.
        Dim resultJson As Object = JsonConvert.DeserializeObject(CType(SocketClient.SendRequest(10, requestModel, 1), String), GetType(ResultAction))
        If resultJson Is Nothing OrElse Not resultJson.Success Then Throw New Exception(String.Format("Error: {0}", resultJson?.Message))
    End Sub

    ''' <summary>
    ''' Same request flow under code 8, but the Body is converted with Double.Parse rather than
    ''' TryParse.
    ''' </summary>
    Public Function InserirDescontoParcelaAntecipacao(ByVal dblValorParc As Double, ByVal dtCalculo As Date, ByVal dtVencimento As Date, ByVal dtInicioJuros As Date, ByVal bytTipoCalc As Byte, ByVal dblPorcVlrDesc As Double, ByVal blnHabitaSe As Boolean, ByVal strObra As String, ByVal intEmpresa As Short) As Double Implements ParcelasTempProxy.CalculoVendas.InserirDescontoParcelaAntecipacao
        Dim requestModel As New InserirDescontoParcelaAntecipacaoModel With {
            .DblValorParc = dblValorParc,
            .DtCalculo = dtCalculo,
            .DtVencimento = dtVencimento,
            .DtInicioJuros = dtInicioJuros,
            .BytTipoCalc = bytTipoCalc,
            .DblPorcVlrDesc = dblPorcVlrDesc,
            .BlnHabitaSe = blnHabitaSe,
            .StrObra = strObra,
            .IntEmpresa = intEmpresa
        }
        Dim resultJson As Object = JsonConvert.DeserializeObject(CType(SocketClient.SendRequest(8, requestModel, 1), String), GetType(ResultAction))
        If resultJson Is Nothing OrElse Not resultJson.Success Then Throw New Exception(String.Format("Error: {0}", resultJson?.Message))
        ' Double.Parse uses the current culture and throws when Body is Nothing or not numeric.
        ' So, unlike the methods using TryParse, a bad Body here surfaces as an exception, not 0.
        Dim returnValue As Double = Double.Parse(CType(resultJson.Body, String))
        Return returnValue
    End Function

    ''' <summary>
    ''' Under code 6, the reply's Body string is returned as the Object result without any
    ''' conversion.
    ''' </summary>
    Public Function ConsultarParcelasTitularIncluirSPC(ByVal intAtrasoNouMaisDias As Short, ByVal intAtrasoNaNDiasInicio As Short, ByVal intAtrasoNaNDiasFim As Short, ByVal intMaiorAtrasoNDias As Short, ByVal intQtdeParcelasAtrasadas As Short, ByVal blnfiltrarPorTitularPrincipal As Boolean, ByVal strTitular As String, ByVal strEmpObr As String, ByVal blnNaoBuscaCustas As Boolean) As Object Implements ParcelasTempProxy.CalculoVendas.ConsultarParcelasTitularIncluirSPC
        Dim requestModel As New ConsultarParcelasTitularIncluirSPCModel With {
            .IntAtrasoNouMaisDias = intAtrasoNouMaisDias,
            .IntAtrasoNaNDiasInicio = intAtrasoNaNDiasInicio,
            .IntAtrasoNaNDiasFim = intAtrasoNaNDiasFim,
            .IntMaiorAtrasoNDias = intMaiorAtrasoNDias,
            .IntQtdeParcelasAtrasadas = intQtdeParcelasAtrasadas,
            .BlnfiltrarPorTitularPrincipal = blnfiltrarPorTitularPrincipal,
            .StrTitular = strTitular,
            .StrEmpObr = strEmpObr,
            .BlnNaoBuscaCustas = blnNaoBuscaCustas
        }
        Dim resultJson As Object = JsonConvert.DeserializeObject(CType(SocketClient.SendRequest(6, requestModel, 1), String), GetType(ResultAction))
        If resultJson Is Nothing OrElse Not resultJson.Success Then Throw New Exception(String.Format("Error: {0}", resultJson?.Message))
        Dim returnValue As Object = resultJson.Body
        Return returnValue
    End Function

    ''' <summary>
    ''' Of the ByRef parameters, only dblValorCorrecaoAtr is written back, from the reply Body.
    ''' dblValorIdxCorrecaoAtr, vetCalculoDetalhado and blnTemIndiceData are sent in the request but
    ''' keep whatever values the caller passed.
    ''' </summary>
    Public Sub CalculaCorrecaoAtraso(ByRef dblValorCorrecaoAtr As Double, ByVal dtmDataRecebimento As Date, ByVal dtmDataVencimento As Date, ByVal dblValorParcela As Double, ByVal strIdxParc As String, ByVal strTipoIdx As String, ByVal blnComPlano As Boolean, ByVal VetPlanoIdx As ParcelasTempProxy.XArray, ByVal intRetroagir As Short, ByVal intGrupoIdx As Short, ByVal intCarencia As Short, ByRef dblValorIdxCorrecaoAtr As Double, ByVal bytTpVldFer As Byte, ByVal intCodEmp As Short, ByVal strCodObr As String, ByVal blnCorrProRata As Boolean, ByVal bytTipoIdx As Byte, Optional ByRef vetCalculoDetalhado As ParcelasTempProxy.XArray = Nothing, Optional ByVal blnCorrecaoCrescente As Boolean = False, Optional ByVal bytTipoCorrecao As Byte = 0, Optional ByVal blnCorrecaoAtrasoPerson As Boolean = False, Optional ByRef blnTemIndiceData As Boolean = False, Optional ByVal dtmBaseResiduo As Date = #12:00:00 AM#, Optional ByVal dtmPrimeiroReajuste As Date = #12:00:00 AM#) Implements ParcelasTempProxy.CalculoVendas.CalculaCorrecaoAtraso
        Dim requestModel As New CalculaCorrecaoAtrasoModel With {
            .DblValorCorrecaoAtr = dblValorCorrecaoAtr,
            .DtmDataRecebimento = dtmDataRecebimento,
            .DtmDataVencimento = dtmDataVencimento,
            .DblValorParcela = dblValorParcela,
            .StrIdxParc = strIdxParc,
            .StrTipoIdx = strTipoIdx,
            .BlnComPlano = blnComPlano,
            .VetPlanoIdx = VetPlanoIdx,
            .IntRetroagir = intRetroagir,
            .IntGrupoIdx = intGrupoIdx,
            .IntCarencia = intCarencia,
            .DblValorIdxCorrecaoAtr = dblValorIdxCorrecaoAtr,
            .BytTpVldFer = bytTpVldFer,
            .IntCodEmp = intCodEmp,
            .StrCodObr = strCodObr,
            .BlnCorrProRata = blnCorrProRata,
            .BytTipoIdx = bytTipoIdx,
            .VetCalculoDetalhado = vetCalculoDetalhado,
            .BlnCorrecaoCrescente = blnCorrecaoCrescente,
            .BytTipoCorrecao = bytTipoCorrecao,
            .BlnCorrecaoAtrasoPerson = blnCorrecaoAtrasoPerson,
            .BlnTemIndiceData = blnTemIndiceData,
            .DtmBaseResiduo = dtmBaseResiduo,
            .DtmPrimeiroReajuste = dtmPrimeiroReajuste
        }
        Dim resultJson As Object = JsonConvert.DeserializeObject(CType(SocketClient.SendRequest(1, requestModel, 1), String), GetType(ResultAction))
        If resultJson Is Nothing OrElse Not resultJson.Success Then Throw New Exception(String.Format("Error: {0}", resultJson?.Message))
        ' TryParse stores into the ByRef argument directly. For example, a Body of "37.5" under a
        ' culture using "." as the decimal separator sets it to 37.5, while a non-numeric Body
        ' overwrites the caller's value with 0.
        Double.TryParse(resultJson?.Body, dblValorCorrecaoAtr)
    End Sub

    ''' <summary>
    ''' bytTipoIndice is ByRef but is only copied into the request. rsRel receives its recordset
    ''' only when the remote call answers True.
    ''' </summary>
    Public Function PreencherDadosRelatorioCorFin(ByVal lngEmpresa As Integer, ByVal strObra As String, ByVal lngVenda As Integer, ByRef bytTipoIndice As Byte, ByVal dtmDataCalculo As Date, ByVal dtmDataDaVenda As Date, ByVal strDataFinanciamento As String, ByVal dblValorPreFinanciamento As Double, ByRef rsRel As Object) As Boolean Implements ParcelasTempProxy.CalculoVendas.PreencherDadosRelatorioCorFin
        Dim requestModel As New PreencherDadosRelatorioCorFinModel With {
            .LngEmpresa = lngEmpresa,
            .StrObra = strObra,
            .LngVenda = lngVenda,
            .BytTipoIndice = bytTipoIndice,
            .DtmDataCalculo = dtmDataCalculo,
            .DtmDataDaVenda = dtmDataDaVenda,
            .StrDataFinanciamento = strDataFinanciamento,
            .DblValorPreFinanciamento = dblValorPreFinanciamento
        }
        Dim resultJson As Object = JsonConvert.DeserializeObject(CType(SocketClient.SendRequest(11, requestModel, 1), String), GetType(ResultAction))
        If resultJson Is Nothing OrElse Not resultJson.Success Then Throw New Exception(String.Format("Error: {0}", resultJson?.Message))
        ' Boolean.Parse accepts "True" or "False" in any letter case and throws on anything else,
        ' including a Nothing Body. The Boolean is held in an Object and tested by late-bound
        ' conversion.
        Dim returnValue As Object = Boolean.Parse(resultJson?.Body)
        If returnValue Then
            Dim sqlEntity As New Talledex.UAU.DAL.SqlClientEntity
            Try
                ' Reads the global temporary table ##RelatorioFinImob as a recordset, which
                ' happens only after the service has answered True.
                rsRel = sqlEntity.LoadSqlRecordset("SELECT * FROM ##RelatorioFinImob", Nothing, UAUADODB.CommandTypeEnum.adCmdText)
            Catch ex As Exception
                ' A failed query leaves rsRel as Nothing, but the method still returns True. When
                ' the service answers False, rsRel is left exactly as the caller passed it.
                rsRel = Nothing
            End Try
        End If
        Return returnValue
    End Function

End Class
