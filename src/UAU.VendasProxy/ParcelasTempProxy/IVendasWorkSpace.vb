' Declares the workspace contract that groups five facets behind read-only properties: cached
' strings, sales calculations, bank collection, a statement report and an IRPF report. It also
' declares a bank and address record and the form enum used in boleto printing. Most results come
' back as Object or through ByRef arguments, which leaves the shape of returned data to
' implementers.
Imports UAU.VendasProxy.ParcelasTempProxy

Namespace ParcelasTempProxy
#Region "Cache"


    ''' <summary>
    ''' Both settings are typed as String, so any numeric or on/off meaning must be parsed by
    ''' whoever reads them.
    ''' </summary>
    Public Interface CacheVendas
        Property gstrTaxaJuros As String
        Property gstrBaseOnOff As String
    End Interface

#End Region

#Region "Calculo de Vendas"

    Public Interface CalculoVendas

        ''' <summary>
        ''' Parameters without a keyword are ByVal by VB's default, so no argument here is written
        ''' back; the result comes only from the Double return.
        ''' </summary>
        Function InserirDescontoParcelaAntecipacao(dblValorParc As Double, dtCalculo As Date, dtVencimento As Date, dtInicioJuros As Date, bytTipoCalc As Byte, dblPorcVlrDesc As Double, blnHabitaSe As Boolean, ByVal strObra As String, ByVal intEmpresa As Short) As Double

        ''' <summary>
        ''' Every numeric threshold is a Short, capping day and count filters at 32767; the result
        ''' is an untyped Object.
        ''' </summary>
        Function ConsultarParcelasTitularIncluirSPC(ByVal intAtrasoNouMaisDias As Short, ByVal intAtrasoNaNDiasInicio As Short, ByVal intAtrasoNaNDiasFim As Short, ByVal intMaiorAtrasoNDias As Short, ByVal intQtdeParcelasAtrasadas As Short, ByVal blnfiltrarPorTitularPrincipal As Boolean, ByVal strTitular As String, ByVal strEmpObr As String, blnNaoBuscaCustas As Boolean) As Object

        ''' <summary>
        ''' Identifies the parcel by seven ByVal keys plus a Byte query type and returns a Double
        ''' total.
        ''' </summary>
        Function CalculaTotJuros(ByVal strObra As String, ByVal strNumVenda As String, ByVal lngEmpresa As Integer, ByVal intNumparc As Short, ByVal intNumParcGer As Short, ByVal intTipoParcela As Short, ByVal bytTipoConsulta As Byte) As Double

        Function CalcularDescontoAntecipacaoParcela(dblValor As Double, blnAntecipado As Boolean, dtmCalculo As Date, lngEmpresa As Integer, strObra As String, lngNumVenda As Integer, intNumparc As Integer, intNumParcGer As Integer, strTipoParc As String, dtmVencimento As Date, dtmProrrogacao As Date, intTotalParaQuitacao As Short, intTotalParcelasSelecionadas As Short) As Double

        ''' <summary>
        ''' bytTipoIndice and rsRel are ByRef, so an index type and a report recordset can come back
        ''' through them alongside the Boolean result.
        ''' </summary>
        Function PreencherDadosRelatorioCorFin(ByVal lngEmpresa As Integer, ByVal strObra As String, ByVal lngVenda As Integer, ByRef bytTipoIndice As Byte, ByVal dtmDataCalculo As Date, ByVal dtmDataDaVenda As Date, strDataFinanciamento As String, ByVal dblValorPreFinanciamento As Double, ByRef rsRel As Object) As Boolean

        ''' <summary>
        ''' Most filters are optional. An omitted date becomes #12:00:00 AM#, which with no date
        ''' part is 1 January of year 1, or Date.MinValue. blnSomaResiduo defaults to True and
        ''' bytQualData to 1.
        ''' </summary>
        Sub MontaTabelaTemporariaAReceber(ByVal strEmpresaObra As String, ByVal blnReaj As Boolean, ByVal blnAntecipado As Boolean, ByVal strNomeTab As String, ByVal dtmDataReaj As Date, Optional ByVal dtmDataIni As Date = #12:00:00 AM#, Optional ByVal dtmDataFim As Date = #12:00:00 AM#, Optional ByVal blnSomaResiduo As Boolean = True, Optional ByVal bytQualData As Byte = 1, Optional ByVal strNumVenda As String = Nothing, Optional ByVal strNomeCliente As String = Nothing, Optional ByVal blnProUau As Boolean = False, Optional ByVal blnUsaDataProrrogacao As Boolean = False, Optional ByVal blnDtVenc As Boolean = False, Optional ByVal strFiltroComplementar As String = "", Optional ByVal bytPropostaVenda As Byte = 0)

        ''' <summary>
        ''' dblValorCorrecaoAtr, dblValorIdxCorrecaoAtr, vetCalculoDetalhado and blnTemIndiceData
        ''' are ByRef, so results can return through them. The two optional dates default to
        ''' Date.MinValue, so an omitted date cannot be told apart from that value.
        ''' </summary>
        Sub CalculaCorrecaoAtraso(ByRef dblValorCorrecaoAtr As Double, ByVal dtmDataRecebimento As Date, ByVal dtmDataVencimento As Date, ByVal dblValorParcela As Double, ByVal strIdxParc As String, ByVal strTipoIdx As String, ByVal blnComPlano As Boolean, ByVal VetPlanoIdx As XArray, ByVal intRetroagir As Short, ByVal intGrupoIdx As Short, ByVal intCarencia As Short, ByRef dblValorIdxCorrecaoAtr As Double, ByVal bytTpVldFer As Byte, ByVal intCodEmp As Short, ByVal strCodObr As String, ByVal blnCorrProRata As Boolean, ByVal bytTipoIdx As Byte, Optional ByRef vetCalculoDetalhado As XArray = Nothing, Optional ByVal blnCorrecaoCrescente As Boolean = False, Optional ByVal bytTipoCorrecao As Byte = 0, Optional ByVal blnCorrecaoAtrasoPerson As Boolean = False, Optional ByRef blnTemIndiceData As Boolean = False, Optional ByVal dtmBaseResiduo As Date = #12:00:00 AM#, Optional ByVal dtmPrimeiroReajuste As Date = #12:00:00 AM#)

    End Interface

#End Region

#Region "Cobranca Bancaria"

    Public Interface CobrancaBancaria

        ''' <summary>
        ''' Returns failure text through the ByRef strMensagemErro beside the Boolean result; the
        ''' new due date is passed as a String.
        ''' </summary>
        Function AlterarDataVencimentoBoleto(ByVal seuNumeroBoleto As String, ByVal lngBanco As Integer, ByVal lngEmpresa As Integer, ByVal strNovaDataVencimento As String, ByRef strMensagemErro As String) As Boolean

        ''' <summary>
        ''' Takes the parcel keys as an untyped Object among twenty ByVal arguments and returns an
        ''' untyped Object.
        ''' </summary>
        Function GerarRemessaCobrancaWebServer(ByVal vetChavesParcelas As Object, ByVal dtmDataCalculo As Date, ByVal blnAntecipado As Boolean, ByVal blnComReajuste As Boolean, ByVal blnBoletoExpirado As Boolean, ByVal bytBoletoCarne As Byte, ByVal blnBolSacadoDet As Boolean, ByVal blnCarneTresVias As Boolean, ByVal blnNaoValidarDados As Boolean, ByVal blnResiduo As Boolean, ByVal blnUsarPadraoBolAvuldo As Boolean, ByVal blnAgruparParcelas As Boolean, ByVal blnAgruparVendas As Boolean, ByVal strLocalArquivos As String, ByVal bytPropostaVenda As Byte, ByVal dblValorParcial As Double, padraoCobranca As Integer, excluirBoletosExistentes As Boolean, reaproveitarBoleto As Boolean, valTaxaBoletoReaproveitado As Double) As Object

    End Interface

#End Region

#Region "Estrutura EstFavorecido"

    ''' <summary>
    ''' Holds bank, contact and address data as settable properties; numeric-looking codes are kept
    ''' as Strings, while bytTipoConta, bytTipoPes and bytRecebeBoletoPorEmail are Bytes.
    ''' </summary>
    Public Interface EstFavorecido
        Property strAgencia As String
        Property strBanco As String
        Property strNomeAg As String
        Property bytTipoConta As Byte
        Property strConta As String
        Property strNome As String
        Property bytTipoPes As Byte
        Property bytRecebeBoletoPorEmail As Byte
        Property strEmail As String
        Property strCgc As String
        Property strEndCompleto As String
        Property strEndereco As String
        Property strNumero As String
        Property strComplemento As String
        Property strSetor As String
        Property strCidade As String
        Property strUf As String
        Property strCEP As String
        Property strCodPes As String

    End Interface

#End Region

#Region "Relatório Demonstrativo"

    Public Interface RelDemonstrativo

        ''' <summary>
        ''' desconsiderarParcelasVendaCarteira is optional and defaults to False, so callers may
        ''' pass only the twelve required arguments.
        ''' </summary>
        Function ConsultarParcelasRelDemonstrativo(ByVal lngEmpresa As Integer, ByVal strObra As String, ByVal lngNumVenda As Integer, ByVal strTiposParcela As String, ByVal blnMostrarAPagar As Boolean, ByVal blnPrincJuros As Boolean, ByVal blnDescPorAdiantamento As Boolean, ByVal blnAntecipacao As Boolean, ByVal blnOcultaPrefCustas As Boolean, ByVal dtDataCalculo As Date, ByVal blnDtDeposito As Boolean, ByVal blnOcultarPago As Boolean, Optional desconsiderarParcelasVendaCarteira As Boolean = False) As Object

        Function PreencheVetRelCabecalho(ByVal strEmpVenda As String, ByVal strObra As String, ByVal strNumVenda As String, ByVal blnNomeFantaisa As Boolean) As Object

    End Interface
#End Region

#Region "Relatorio Demonstrativo IRPF"

    Public Interface RelDemonstrativoIRPF

        Function ConsultarValoresPagosIRPF(ByVal strVendaObraEmpresa As String, ByVal dtmDataVisao As Date, Optional ByVal strTiposParcelas As String = "") As Object

        Function MontaDadosParcelaRecebida(ByVal CodigoEmpresaObraVenda As String, ByVal intAnoBase As Short, Optional ByVal strTiposParcelas As String = "") As Object

    End Interface
#End Region

#Region "VendasWorkSpace"

    Public Interface VendasWorkSpace

        ''' <summary>
        ''' Each facet is read-only, so callers cannot swap an implementation through this
        ''' interface.
        ''' </summary>
        ReadOnly Property Cache As CacheVendas

        ReadOnly Property CalculoVendas As CalculoVendas

        ReadOnly Property CobrancaBancaria As CobrancaBancaria

        ReadOnly Property RelDemonstrativoIRPF As RelDemonstrativoIRPF

        ReadOnly Property RelDemonstrativo As RelDemonstrativo

    End Interface
#End Region

#Region "Enums"

    ''' <summary>
    ''' Nenhum is 0, the default of an unset FormularioBoleto, the type that ImprimeBloquetos takes
    ''' as its first argument.
    ''' </summary>
    Public Enum FormularioBoleto
        Nenhum = 0
        Enum_FrmReceber = 1
        Enum_FrmBoletoAvulso = 2
    End Enum

#End Region

End Namespace
