' Serves the two distrato report views, each by creating a new Vendas GerVenda per call. The
' sintético view returns received installments recalculated with readjustment, and the analítico
' view returns the detailed readjustment of received installments. Both pass the same six
' arguments through unchanged.
Option Strict On
Option Explicit On

Imports Talledex.UAU.ContratosVendas
Imports Talledex.UAU.ContratosVendas.Proxy

Public Class RelatorioDistratoVendaProxy
    Implements Global.UAU.Recebimentos.Proxy.IRelatorioDistratoVendaProxy

    Public Function ConsultarParcRelSintetico(tipoConsulta As Byte, _
                                              empresa As Short, _
                                              obra As String, _
                                              venda As Integer, _
                                              numVdd As Integer, _
                                              numVhist As Integer) As System.Data.DataTable Implements Global.UAU.Recebimentos.Proxy.IRelatorioDistratoVendaProxy.ConsultarParcRelSintetico
        ' Catch with a bare Throw rethrows the same exception object, so callers keep the original
        ' stack trace.
        Try
            Dim gerencidora As New Gerenciadores.GerVenda
            Return gerencidora.ConsultarParcelasRecebidasReajustadas(tipoConsulta, empresa, obra, venda, numVdd, numVhist)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Takes the same arguments as ConsultarParcRelSintetico; only the GerVenda method called
    ''' differs.
    ''' </summary>
    Public Function ConsultarParcRelAnalitico(tipoConsulta As Byte, _
                                              empresa As Short, _
                                              obra As String, _
                                              venda As Integer, _
                                              numVdd As Integer, _
                                              numVhist As Integer) As System.Data.DataTable Implements Global.UAU.Recebimentos.Proxy.IRelatorioDistratoVendaProxy.ConsultarParcRelAnalitico
        Try
            Dim gerencidora As New Gerenciadores.GerVenda
            Return gerencidora.CalcularReajuDetalhadoParcelasRecebidas(tipoConsulta, empresa, obra, venda, numVdd, numVhist)
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
