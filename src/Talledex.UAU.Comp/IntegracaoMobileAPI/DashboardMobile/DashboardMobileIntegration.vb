' Builds the mobile dashboard's data: DashboardCardsModel gets one site-cash card, whose recent
' entries and balance both come from the CaixaObraIntegration created once per instance in the
' constructor.
Namespace IntegracaoMobileAPI.DashboardMobile


    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class DashboardMobileIntegration

        Dim _CaixaObra As CaixaDeObra.CaixaObraIntegration

        Public Sub New()
            ' inicializando proximas gerenciadoras
            _CaixaObra = New CaixaDeObra.CaixaObraIntegration()
        End Sub


        Public Function RetornaCardsDashboard(empresa As Integer, obra As String, codigoFornecedor As Integer) As Model.DashboardCardsModel
            Try
                Dim retorno As New Model.DashboardCardsModel()
                retorno.CaixaObra = RetornaCardCaixaObra(empresa, obra, codigoFornecedor)

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function RetornaCardCaixaObra(empresa As Integer, obra As String, codigoFornecedor As Integer) As Model.CardCaixaObraModel
            Try
                Dim lancamentos = _CaixaObra.RetornaLancamentosFornecedor(empresa, obra, codigoFornecedor, "")
                ' Keeps the six entries with the latest DataPagamento, newest first; a supplier
                ' with fewer than six entries keeps them all.
                lancamentos = lancamentos.OrderByDescending(Function(x) x.DataPagamento).Take(6).ToList()

                ' Saldo covers the 30 days ending now; RetornaSaldo takes the supplier code first,
                ' unlike RetornaLancamentosFornecedor.
                Return New Model.CardCaixaObraModel() With {.Saldo = _CaixaObra.RetornaSaldo(codigoFornecedor, empresa, obra, DateAdd(DateInterval.Day, -30, Date.Now), Date.Now), .UltimosLancamentos = lancamentos}

            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class

End Namespace
