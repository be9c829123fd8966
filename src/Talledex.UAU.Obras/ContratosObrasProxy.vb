' Implements the contracts proxy interface by passing each call to a UAU component. The calls
' cover contract balance, the state of a site, general settings, business dates, contract
' discounts, billing requests, unit conversion and the billing report. Most methods build a new
' component on every call and keep no state between calls. Only the measurement object is stored
' in a field and reused. Exceptions from the components reach the caller unchanged.
Imports Talledex.UAU.Comp

Public Class ContratosObrasProxy
    Implements ContratosObras.Proxy.IContratosObrasProxy
    Private _siPendenteValidcao As New SiPendente.SiPendenteValidacao
    Private _validacaoPl As New ValidacaoPlanejamento
    ''' <summary>
    ''' Created by CalculaSaldoReajustado the first time it runs, then kept for the lifetime of this
    ''' proxy.
    ''' </summary>
    Private medicaoCont As MedicaoContrato
    Public Function CalculaSaldoReajustado(empresa As Short, obra As String, contrato As Integer, casasDecPreco As Byte) As Double Implements ContratosObras.Proxy.IContratosObrasProxy.CalculaSaldoReajustado
        Try
            ' The price decimal places are fixed when the object is first built, so a first call
            ' with 2 and a later call with 4 both format prices with 2 places.
            If IsNothing(medicaoCont) Then medicaoCont = New MedicaoContrato(False, New FormatarUtil().FormatarCasasDecPreco(casasDecPreco))
            Return medicaoCont.CalculaSaldoReajustado(contrato, obra, True, False, "#itenscontmnt", empresa)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornarUFObra(empresa As Short, obra As String) As String Implements ContratosObras.Proxy.IContratosObrasProxy.RetornarUFObra
        Dim gerLocalidade As New GerLocalidade
        Try
            ' Only the Desc_uf field of the record found for the site is returned.
            Return gerLocalidade.RetornarUFNacaoPorObra(empresa, obra).Desc_uf
        Catch ex As Exception
            Throw
        End Try

    End Function


    Public Function ConsultarConfigGerais(configuracao As String, strValorDefault As String) As String Implements ContratosObras.Proxy.IContratosObrasProxy.ConsultarConfigGerais
        ' Declared as Object, so the call below is bound at run time and not checked at compile
        ' time.
        Dim _geraConfiguracoesUAU As Object = New GerConfiguracoesUAU
        Try
            ' The setting is always read from the ConfGeral group, and strValorDefault is passed
            ' on to the component unchanged.
            Return _geraConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", configuracao, strValorDefault)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornaDataUtil(data As DateTime, tipo As Byte, empresa As Short, obra As String) As DateTime Implements ContratosObras.Proxy.IContratosObrasProxy.RetornaDataUtil
        ' Late-bound like the settings component, so a wrong argument shape shows up only at run
        ' time.
        Dim _gerTipoVencimento As Object = New GerTipoVencimento
        Try
            Return _gerTipoVencimento.RetornaDataUtil(data, tipo, empresa, obra)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornarTotalDescontosContrato(empresa As Short, contrato As Integer) As Double Implements ContratosObras.Proxy.IContratosObrasProxy.RetornarTotalDescontosContrato
        Dim gerAdiantamentoContrato As New GerAdiantamentoContrato
        Try
            Return gerAdiantamentoContrato.ConsultarValorDescontosContrato(empresa, contrato)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function GravarRequisicoesFaturamento(dadosFaturamento As Dal.Interfaces.Dto.IDadosFaturamentoGravarDto, ByRef success As Boolean) As String Implements ContratosObras.Proxy.IContratosObrasProxy.GravarRequisicoesFaturamento
        Dim _faturamentoDireto As New Obras.Classes.FaturamentoDireto
        Try
            Dim _resultadoExecucao = _faturamentoDireto.GravarRequisicoesCompraFaturamento(dadosFaturamento)
            ' The flag goes back through the ByRef argument and the message is the return value,
            ' so callers must check success to know what the text means.
            success = _resultadoExecucao.Sucesso
            Return _resultadoExecucao.Mensagem
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConversaoUnidadeQtde(qtdeAlterada As Double, unidade As String, unidadeConv As String, casasDecQtde As Integer, ByRef mensagem As String) As Double Implements ContratosObras.Proxy.IContratosObrasProxy.ConversaoUnidadeQtde
        Dim geraConversaoUnid As New GerConversaoUnid
        Dim convQtde As Double
        Try
            ' convQtde starts at zero and is returned as it is unless Converter writes to it by
            ' reference, and the caller's mensagem variable is passed straight through.
            geraConversaoUnid.Converter(DOMINIO_UNID_MEDIDA_QTDE_PRODUTO, qtdeAlterada, convQtde, unidade, unidadeConv, casasDecQtde, True, True, mensagem)
            Return convQtde
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub GerarRelatorioFaturamentoDireto(configImpressao As Dal.Interfaces.Dto.IConfigImpressaoRequisicaoDto) Implements ContratosObras.Proxy.IContratosObrasProxy.GerarRelatorioFaturamentoDireto
        Dim _faturamentoDireto As New Obras.Classes.FaturamentoDireto
        Try
            ' The configuration object is handed over as it is, and the component decides how the
            ' report is shown.
            _faturamentoDireto.VisualizarRelatorioItensRequisicaoFatDireto(configImpressao)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
