' Collects pending items, validates them and turns the result into an approval request, keeping
' state between calls in two fields. The expected order is AdicionarSIGerar for each item, then
' ValidarSI, then GerarSolicitacaoAprovacao. Once the request is written,
' GerarSolicitacaoAprovacao resets that state through LimparSIs.
Imports Talledex.UAU.Comp

Public Class PlanejamentoProxy
    Implements ContratosObras.Proxy.IPlanejamentoProxy

    Private _siPendenteValidcao As New SiPendente.SiPendenteValidacao
    Private _validacaoPl As New ValidacaoPlanejamento

    Public Sub AdicionarSIGerar(empresa As Integer, obra As String, item As String, contrato As Integer, produto As Integer, servico As String, insumo As String, mes As Date, valor As Double, G1G2 As Byte, Optional precomaoobra As Double = 0, Optional insumoProc As String = "") Implements ContratosObras.Proxy.IPlanejamentoProxy.AdicionarSIGerar

        Try
            _siPendenteValidcao.AdicionarSIGerar(empresa, obra, item, contrato, produto, servico, insumo, mes, valor, G1G2, precomaoobra, insumoProc)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ValidarSI(Optional validarVerbaEmContrato As Boolean = True, Optional considerarComprometidoPedidos As Boolean = False, Optional porDataPagamento As Boolean = False) As String Implements ContratosObras.Proxy.IPlanejamentoProxy.ValidarSI

        Try
            ' Replaces the planning result with the one Validar builds from the items added so
            ' far, and GerarSolicitacaoAprovacao sends this object. Skipping this call sends a
            ' newly constructed ValidacaoPlanejamento instead.
            _validacaoPl = _siPendenteValidcao.Validar(validarVerbaEmContrato, considerarComprometidoPedidos, porDataPagamento)
            Return _siPendenteValidcao.MensagemValidacao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Declared Private, so callers can reach it only through the interface.
    ''' </summary>
    Private Function GerarSolicitacaoAprovacao(empresa As Short, obra As String, contrato As Integer, origem As Integer) As String Implements ContratosObras.Proxy.IPlanejamentoProxy.GerarSolicitacaoAprovacao
        Try
            Dim gerarAprovacao = New GerAprovacaoPlanejamento
            _validacaoPl.Origem = origem
            _validacaoPl.Contrato = contrato
            ' The header joins company and site with a pipe, so empresa 3 and obra "OB01" give
            ' "3|OB01".
            Dim cab = empresa.ToString & "|" & obra
            Dim msg = gerarAprovacao.GravarPlanejamento(cab, UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, _validacaoPl).Mensagem
            ' The reset runs only after the write returns, so if GravarPlanejamento throws, the
            ' items and the validation result stay in place.
            LimparSIs()
            Return msg
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub LimparSIs() Implements ContratosObras.Proxy.IPlanejamentoProxy.LimparSIs
        ' The old list is emptied before the object is replaced, so any other holder of that list
        ' also sees it empty.
        _siPendenteValidcao.ListaSIGerar.Clear()
        _siPendenteValidcao = New SiPendente.SiPendenteValidacao
        _validacaoPl = New ValidacaoPlanejamento
    End Sub

End Class
