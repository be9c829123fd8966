' Implements IContratosVendasProxy by forwarding each call to one of two collaborators created
' with the instance. Pix charge checks go to a PixCobranca, and the repasse, bank and tax-discount
' questions go to a GerDescontoImposto. No other state is kept, and every call reuses those two
' objects.
Imports Talledex.UAU.ContratosVendas.Proxy
Imports Talledex.UAU.Vendas.ProxyComponentes
Imports Talledex.UAU.Vendas.Integracoes.Cobrancas


Namespace ProxyComponentes

    ''' <summary>
    ''' Declared without an access modifier, so the class is Friend and visible only inside this
    ''' assembly.
    ''' </summary>
    Class GerenciamentoCustasProxy
        Implements IContratosVendasProxy

        Private gerenciadoraDescontoImposto As New Talledex.UAU.Vendas.GerDescontoImposto
        Private oPixCobranca As New PixCobranca

        ''' <summary>
        ''' The optional arguments default to 0 or an empty string and are passed on unchanged.
        ''' </summary>
        Public Sub VerificandoPixPorTipoBusca(obra As String, numeroVenda As Integer, empresa As Integer, status As Integer, tipoBusca As Integer, Optional numeroParcela As Integer = 0, Optional tipoParcela As String = "", Optional numParcGer As Integer = 0) Implements IContratosVendasProxy.VerificandoPixPorTipoBusca
            oPixCobranca.VerificandoPixPorTipoBusca(obra, numeroVenda, empresa, status, tipoBusca, numeroParcela, tipoParcela, numParcGer)
        End Sub

        Public Function ExisteRepassePrevisto(empresa As Int16, obra As String, venda As Integer, numParc As Integer, numParcGer As Integer, tipoParc As String) As Boolean Implements IContratosVendasProxy.ExisteRepassePrevisto
            Return gerenciadoraDescontoImposto.ExisteRepassePrevisto(empresa, obra, venda, numParc, numParcGer, tipoParc)
        End Function

        Public Function ParcelaEstaEmBanco(empresa As Int16, obra As String, venda As Integer, numParc As Integer, numParcGer As Integer, tipoParc As String) As Boolean Implements IContratosVendasProxy.ParcelaEstaEmBanco
            Return gerenciadoraDescontoImposto.ParcelaEstaEmBanco(empresa, obra, venda, numParc, numParcGer, tipoParc)
        End Function

        ''' <summary>
        ''' The forwarded argument order differs from this signature: tipoParcela moves ahead of
        ''' numParc and numParcGer. Any change to either signature must keep this mapping.
        ''' </summary>
        Public Function DeletaDescontoImposto(empresa As Int16, obra As String, venda As Integer, numParc As Integer, numParcGer As Integer, tipoParcela As String, executar As Boolean, tipoImposto As String) As String Implements IContratosVendasProxy.DeletaDescontoImposto
            Return gerenciadoraDescontoImposto.DeletaDescontoImposto(empresa, obra, venda, tipoParcela, numParc, numParcGer, executar, tipoImposto)
        End Function
    End Class

End Namespace
