Option Explicit On
Option Strict Off

Imports Talledex.UAU.ContratosVendas
Imports Talledex.UAU.ContratosVendas.Proxy
Imports Talledex.UAU.Vendas.Gerenciadores

Public Class ContasReceberVendasProxy
    Implements IContasReceberVendasProxy

    ''' <summary>
    ''' As propostas confirmadas e que já foram executadas contemplam as parcelas recebidas e a receber.
    ''' Filtrado por apenas uma obra!
    ''' </summary>
    ''' <param name="strEmpresaObra"></param>
    ''' <param name="customFiltro"></param>
    ''' <param name="camposOrderBy"></param>
    ''' <param name="dataCalculo"></param>
    ''' <param name="dataCorrecao"></param>
    ''' <param name="correcao"></param>
    ''' <returns>Retorna um Datatable</returns>
    ''' <remarks></remarks>
    Public Function RetornarPropostaConfirmadasReajustadas(strEmpresaObra As String, customFiltro As String, camposOrderBy As String, dataCalculo As Date, dataCorrecao As Date, valorPresente As Boolean, correcao As Boolean) As DataTable Implements IContasReceberVendasProxy.RetornarPropostaConfirmadasReajustadas
        ' Declared as Object under Option Strict Off, so this call is late-bound. A renamed
        ' member or a changed signature fails only at run time with MissingMemberException.
        ' Per the summary, strEmpresaObra must name a single obra.
        Dim gerenciadora As Object = New GerVenda()
        Return CType(gerenciadora.RetornarPropostaConfirmadasReajustadas(strEmpresaObra, customFiltro, camposOrderBy, dataCalculo, dataCorrecao, valorPresente, correcao), DataTable)
    End Function

    ''' <summary>
    ''' Responsável por fazer o sort por tipo de parcela
    ''' </summary>
    ''' <param name="dataCalculo">Data da base de calculo</param>
    ''' <param name="dataVencimento">Data do vencimento da parcela</param>
    ''' <param name="tipoParcela">Tipo da parcela que deseja pegar o sequencial</param>
    ''' <returns>Números para ser feita a ordenação</returns>
    ''' <remarks></remarks>
    Public Function RetornarOrdenacaoParcela(dataCalculo As Date, dataVencimento As Date, tipoParcela As String, receberCustaPrimeiro As Boolean) As Integer Implements IContasReceberVendasProxy.RetornarOrdenacaoParcela
        Dim strTipoParcela As Object = New Talledex.UAU.Vendas.Gerenciadores.GerVenda
        ' Also late-bound. The result is converted to Integer at run time, which throws
        ' InvalidCastException if the returned value is not numeric.
        Return CType(strTipoParcela.RetornarOrdenacaoParcela(dataCalculo, dataVencimento, tipoParcela, receberCustaPrimeiro), Integer)
    End Function

End Class
