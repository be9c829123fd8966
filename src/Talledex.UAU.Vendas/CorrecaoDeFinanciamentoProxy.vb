Option Explicit On
Option Strict Off

Imports Talledex.UAU.Comp.GerParcelas
Imports Talledex.UAU.Contratos.GerProduto
Imports Talledex.UAU.ContratosVendas
Imports Talledex.UAU.ContratosVendas.Proxy
Imports System.Data.SqlClient
Imports Talledex.UAU.Vendas.Gerenciadores.GerVenda
Imports Talledex.UAU.Vendas.Gerenciadores

Public Class CorrecaoDeFinanciamentoProxy
    Implements ICorrecaoDeFinanciamentoProxy

    ''' <summary>
    ''' FUNÇÃO PARA DEVOLVER O VALOR REAJUSTADO DA PARCELA
    ''' </summary>
    ''' <param name="parcelaParaCalcular">Parcela que será calculada</param>
    ''' <param name="dataCalculo">Data que será feito o calculo</param>
    ''' <param name="dataCorrecao">Data a ser corrigido</param>
    ''' <param name="valorPresente">aplica desconto no valor da parcela</param>
    ''' <remarks></remarks>
    Public Function RetornaValorReajustado(parcelaParaCalcular As DataRow, dataCalculo As Date, dataCorrecao As Date, valorPresente As Boolean) As Double Implements ICorrecaoDeFinanciamentoProxy.RetornaValorReajustado
        Try
            ' .Date drops the time of day, so only the calendar day affects the result. The
            ' row must contain the columns Valor_prc, Empresa_ven, Obra_ven, Num_ven and
            ' NumHistorico_ven with exactly these names. Only dblValorParcela is returned.
            Return New Global.UAU.VendasProxy.CalculoParcela.AmbienteCalculoParcelas().RetornaCalculoDaParcela(parcelaParaCalcular, dataCalculo.Date, dataCorrecao.Date, valorPresente, False, False, "Valor_prc", "Empresa_ven", "Obra_ven", "Num_ven", "NumHistorico_ven", False).dblValorParcela

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
