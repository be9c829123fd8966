' Adapts the IContratosVendaCompProxy contract to five manager objects covering SPC integration,
' sales, boletos, delinquency recovery and attachments. Each member passes its arguments straight
' to the matching manager method and returns that method's result unchanged. A few members add
' fixed values the caller cannot choose: the current time for tax responsibility, a fixed comment
' type and selection for comments, and a fixed flag for attachment removal. The proxy keeps no
' state besides the managers, so it needs no particular order of calls.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.ContratosVendas.Proxy
Imports System.String

Namespace ProxyComponentes
    Friend Class ContratosVendasProxy
        Implements IContratosVendaCompProxy

        ''' <summary>
        ''' Each manager is created together with the proxy instance and reused by every call made
        ''' on it.
        ''' </summary>
        Private gerenciadoraIntegracaoSPC As New GerIntegracaoSPC
        Private gerenciadoraVenda As New GerVenda
        Private gerenciadoraBoleto As New Talledex.UAU.Comp.Boletos.GerBoleto
        Private gerenciadoraInadimplencia As New GerInadimplenciaRecuperacao
        Private gerenciadoraAnexo As New GerAnexo

#Region "Gerenciadora Integração SPC"

        Public Function ExisteParcelaEnviadaSPC(empresa As Short, obra As String, venda As Integer, numParc As Integer, numParcGer As Integer, tipoParc As String, codigoTitular As Long) As Boolean _
            Implements IContratosVendaCompProxy.ExisteParcelaEnviadaSPC

            ' The result comes directly from the SPC manager; no conversion or caching happens
            ' here.
            Return gerenciadoraIntegracaoSPC.ExisteParcelaEnviadaSPC(empresa, obra, venda, numParc, numParcGer, tipoParc, codigoTitular)

        End Function

#End Region

#Region "Gerenciadora Venda"

        ''' <summary>
        ''' The string returned by the sale manager reaches the caller as is, and the Executar flag
        ''' is forwarded without change.
        ''' </summary>
        Public Function AtualizarStatusRecebAuto(empresa As Short, obra As String, venda As Integer, numParc As Integer, numParcGer As Integer, tipoParc As String, banco As Long, SeuNumeroBoleto As String,
                                                 valorLiquidoRecebido As Double, valorDoAcrescimoRecebido As Double, ocorrenciaExclusao As Integer, usuarioLogado As String, Executar As Boolean) As String Implements IContratosVendaCompProxy.AtualizarStatusRecebAuto
            Return gerenciadoraVenda.AtualizarStatusRecebAuto(empresa, obra, venda, numParc, numParcGer, tipoParc, banco, SeuNumeroBoleto, valorLiquidoRecebido, valorDoAcrescimoRecebido, ocorrenciaExclusao, usuarioLogado, Executar)

        End Function

        ''' <summary>
        ''' The three ByRef parameters go straight into the manager call, so afterwards they hold
        ''' whatever that call leaves in them.
        ''' </summary>
        Public Sub BuscaStatusVenPerson(empresa As Short, obra As String, numVenda As Integer, blnQuitada As Boolean, blnQuitarAluguel As Boolean, ByRef bytStatusVen As Byte,
                                        ByRef bytStatusUnid As Byte, ByRef blnAltStatusUnid As Boolean) Implements IContratosVendaCompProxy.BuscaStatusVenPerson
            gerenciadoraVenda.BuscaStatusVenPerson(empresa, obra, numVenda, blnQuitada, blnQuitarAluguel, bytStatusVen, bytStatusUnid, blnAltStatusUnid)

        End Sub

        Public Sub AtualizarRespContaTributoParcVenda(empresa As Short, obra As String, numVen As Integer) Implements IContratosVendaCompProxy.AtualizarRespContaTributoParcVenda
            ' The reference date is always the machine's current local time when the call runs, so
            ' a caller cannot backdate the update.
            gerenciadoraVenda.AtualizarRespContaTributoParcVenda(empresa, obra, numVen, DateTime.Now())
        End Sub

        ''' <summary>
        ''' When the caller leaves out executar, False is what the manager receives.
        ''' </summary>
        Public Function AlteraStatusUnidVendas(empresa As Short, obra As String, numVen As Integer, statusUnid As Integer, Optional executar As Boolean = False) As String _
            Implements IContratosVendaCompProxy.AlteraStatusUnidVendas
            Return gerenciadoraVenda.AlteraStatusUnidVendas(empresa, obra, numVen, statusUnid, executar)
        End Function

        Public Function GravarHistoricoUnidVendas(empresa As Short, obra As String, venda As Integer, ultimoStatus As Integer, usrLogin As String, motivoStatus As Integer, Optional executar As Boolean = False) As String Implements IContratosVendaCompProxy.GravarHistoricoUnidVendas
            Return gerenciadoraVenda.GravarHistoricoUnidVendas(empresa, obra, venda, ultimoStatus, usrLogin, motivoStatus, executar)
        End Function

        ''' <summary>
        ''' The Rec variants forward to separate manager methods and are not aliases of
        ''' AlteraStatusUnidVendas or GravarHistoricoUnidVendas.
        ''' </summary>
        Public Function AlteraStatusUnidVendasRec(empresa As Short, obra As String, numVen As Integer, statusUnid As Integer, Optional executar As Boolean = False) As String Implements IContratosVendaCompProxy.AlteraStatusUnidVendasRec
            Return gerenciadoraVenda.AlteraStatusUnidVendasRec(empresa, obra, numVen, statusUnid, executar)
        End Function

        Public Function GravarHistoricoUnidVendasRec(empresa As Short, obra As String, venda As Integer, ultimoStatus As Integer, usrLogin As String, motivoStatus As Integer, Optional executar As Boolean = False) As String Implements IContratosVendaCompProxy.GravarHistoricoUnidVendasRec
            Return gerenciadoraVenda.GravarHistoricoUnidVendasRec(empresa, obra, venda, ultimoStatus, usrLogin, motivoStatus, executar)
        End Function

        ''' <summary>
        ''' AlterarStatusVendaQuitado and AlterarStatusVendaNormal differ only in the manager method
        ''' they call, and both take the same arguments.
        ''' </summary>
        Public Function AlterarStatusVendaQuitado(empresa As Short, obra As String, numVen As Integer, statusUnid As Integer, Optional executar As Boolean = False) As String Implements IContratosVendaCompProxy.AlterarStatusVendaQuitado
            Return gerenciadoraVenda.AlterarStatusVendaQuitado(empresa, obra, numVen, statusUnid, executar)
        End Function

        Public Function AlterarStatusVendaNormal(empresa As Short, obra As String, numVen As Integer, statusUnid As Integer, Optional executar As Boolean = False) As String Implements IContratosVendaCompProxy.AlterarStatusVendaNormal
            Return gerenciadoraVenda.AlterarStatusVendaNormal(empresa, obra, numVen, statusUnid, executar)
        End Function

#End Region

#Region "Gerenciadora Boleto"

        ''' <summary>
        ''' The eight identifying arguments are forwarded in the same order they arrive.
        ''' </summary>
        Public Function ExcluirTaxaDoBoleto(Empresa As Short, obra As String, venda As Integer, numParc As Integer, numParcGer As Integer, tipoParc As String, banco As Long, SeuNumeroBoleto As String) As String _
            Implements IContratosVendaCompProxy.ExcluirTaxaDoBoleto
            Return gerenciadoraBoleto.ExcluirTaxaDoBoleto(Empresa, obra, venda, numParc, numParcGer, tipoParc, banco, SeuNumeroBoleto)
        End Function

        Public Sub ExcluiBoleto(usuario As String, tipoBoleto As Integer) Implements IContratosVendaCompProxy.ExcluiBoleto
            ' Only the user and boleto type are passed, so the manager alone decides which boletos
            ' are affected.
            gerenciadoraBoleto.ExcluiBoleto(usuario, tipoBoleto)
        End Sub

#End Region

#Region "Gerenciadora Inadimplencia"

        ''' <summary>
        ''' In this method tipoParc comes before numParcGer, which is the reverse of most other
        ''' members here, so callers must match this order.
        ''' </summary>
        Public Function AlterarStatusRecuperacao(empresa As Short, obra As String, venda As Integer, numParc As Integer, tipoParc As String,
                                                 numParcGer As Integer, status As Integer, executar As Boolean) As String _
                                                    Implements IContratosVendaCompProxy.AlterarStatusRecuperacao
            ' The public name hides the fact that the call goes to
            ' RetornarSqlAlterarStatusRecuperacao, and the returned string is whatever that method
            ' produces for the given executar value.
            Return gerenciadoraInadimplencia.RetornarSqlAlterarStatusRecuperacao(empresa, obra, venda, numParc, tipoParc, numParcGer, status, executar)
        End Function

        Public Function AlterarEtapaAtivaDaRecuperacao(empresa As Short, obra As String, venda As Integer, numParc As Integer, tipoParc As String,
                                                       numParcGer As Integer, usuario As String, data As String, strSQL As String, executar As Boolean) As Boolean _
                                                            Implements IContratosVendaCompProxy.AlterarEtapaAtivaDaRecuperacao
            ' The caller's strSQL is handed to the manager, and the Boolean answer comes back
            ' unchanged.
            Return gerenciadoraInadimplencia.RetornarSqlInativarEtapaAtivaDaRecuperacao(empresa, obra, venda, numParc, tipoParc, numParcGer, usuario, data, strSQL, executar)
        End Function

#End Region

#Region "Gerenciadora Anexos"

        Public Sub InserirComentario(chave As String, mensagem As String, data As Date, usuario As String, empresa As Short) _
            Implements IContratosVendaCompProxy.InserirComentario
            ' Every comment inserted through this proxy is fixed as an internal comment with group
            ' selection, and Nothing is passed for both of the other optional arguments.
            gerenciadoraAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, chave, mensagem, data, usuario, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
        End Sub

        Public Sub ExcluirAnexos(chave As String, ByRef empresa As Short) _
        Implements IContratosVendaCompProxy.ExcluirAnexos
            ' empresa is declared ByRef but is only passed on, and removal always runs with the
            ' True flag and Nothing as the last argument.
            gerenciadoraAnexo.ExcluirAnexos(chave, empresa, True, Nothing)
        End Sub
        Public Sub ExcluirOcorrenciaVinculada(chave As String, usuario As String, empresa As Short) _
          Implements IContratosVendaCompProxy.ExcluirOcorrenciaVinculada
            ' A plain forward with no added arguments.
            gerenciadoraAnexo.ExcluirOcorrenciaVinculada(chave, usuario, empresa)
        End Sub

#End Region

    End Class

End Namespace
