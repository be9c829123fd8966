' Implements IRenegociacaoProxy by forwarding each call to one of six collaborators created with
' the instance. Comp.GerVenda handles history deletion and the sale-status webhook, GerAlcada
' handles approval limits, and GerRenegociacao handles boleto checks. GerPersonalizacoes handles
' dação units, GerAnexo handles comments, attachments and linked occurrences, and the Vendas
' GerVenda handles client-billing links. Several methods return SQL text built by a collaborator
' instead of running it, so executing it is left to the caller.
Imports Talledex.UAU.ContratosVendas.Proxy
Imports Talledex.UAU.ContratosVendas
Imports Talledex.UAU.Vendas.ProxyComponentes
Imports Talledex.UAU.Comp.GerAlcada

Namespace ProxyComponentes

    Friend Class RenegociacaoProxy
        Implements IRenegociacaoProxy

        ''' <summary>
        ''' gerenciadora and gerenciadoraVenda are two distinct GerVenda types, from Comp and from
        ''' Vendas.Gerenciadores, and each method calls a specific one.
        ''' </summary>
        Private gerenciadora As New Talledex.UAU.Comp.GerVenda
        Private gerenciadoraAlcada As New Talledex.UAU.Comp.GerAlcada
        Private gerenciadoraRenegociacao As New Talledex.UAU.Vendas.Gerenciadores.GerRenegociacao
        Private gerenciadoraPersonalizacao As New Talledex.UAU.Comp.GerPersonalizacoes
        Private gerenciadoraAnexo As New Talledex.UAU.Comp.GerAnexo
        Private gerenciadoraVenda As New Talledex.UAU.Vendas.Gerenciadores.GerVenda

        ''' <summary>
        ''' Returns the renegotiation manager's string unchanged.
        ''' </summary>
        Public Function ValidaExistenciaBoletoRenegociacaoParcela(empresa As Short, obra As String, numVenda As Integer, numHistorico As Integer) As String Implements IRenegociacaoProxy.ValidaExistenciaBoletoRenegociacaoParcela
            Return gerenciadoraRenegociacao.ExisteBoletoRenegociacaoParcela(empresa, obra, numVenda, numHistorico)
        End Function

        ''' <summary>
        ''' Empty strings are passed for the two text arguments and 0 for the last one. When Sucesso
        ''' is True the result is an empty string, otherwise it is the ResultadoExecucao message.
        ''' </summary>
        Public Function ValidaAlcadaUsuario(empresa As Short, obra As String, usuario As String, tipoAlcada As Byte, valorPrincipal As Decimal) As String Implements IRenegociacaoProxy.ValidaAlcadaUsuario
            Dim resultado As Comp.ResultadoExecucao = gerenciadoraAlcada.ValidaAlcadaUsuario(empresa, obra, "", "", valorPrincipal, usuario, tipoAlcada, 0)
            If resultado.Sucesso Then Return ""
            Return resultado.Mensagem
        End Function

        ''' <summary>
        ''' Only returns the SQL from Comp.GerVenda and runs nothing here.
        ''' </summary>
        Public Function ExcluirTodosHistoricosDeUmaVendaSQL(empresa As Short, obra As String, venda As Integer) As String Implements IRenegociacaoProxy.ExcluirTodosHistoricosDeUmaVendaSQL
            Return gerenciadora.ExcluirTodosHistoricosDeUmaVendaSQL(empresa, obra, venda)
        End Function

        ''' <summary>
        ''' Same as above but limited to one numHistorico; the statement is returned, not executed.
        ''' </summary>
        Public Function ExcluirHistoricoDaVendaSQL(empresa As Short, obra As String, venda As Integer, numHistorico As Integer) As String Implements IRenegociacaoProxy.ExcluirHistoricoDaVendaSQL
            Return gerenciadora.ExcluirHistoricoDaVendaSQL(empresa, obra, venda, numHistorico)
        End Function

        Public Sub DispararWebhookStatusVenda(empresa As Short, obra As String, venda As Integer) Implements IRenegociacaoProxy.DispararWebhookStatusVenda
            gerenciadora.DispararWebhookStatusVenda(empresa, obra, venda)
        End Sub

        Public Function EraUnidadeDacao(empresa As Short, codProduto As Integer, numPersonalizacao As Integer) As Boolean Implements IRenegociacaoProxy.EraUnidadeDacao
            Return gerenciadoraPersonalizacao.EraUnidadeDacao(empresa, codProduto, numPersonalizacao)
        End Function

        ''' <summary>
        ''' Comments are always filed as Venda type with manual selection, and the caller's empresa
        ''' is passed through.
        ''' </summary>
        Public Sub InserirComentario(chave As String, mensagem As String, data As Date, usuario As String, empresa As Short) Implements IRenegociacaoProxy.InserirComentario
            gerenciadoraAnexo.InserirComentario(Comp.GerAnexo.TipoComentario.Venda, chave, mensagem, data, usuario, empresa, Nothing, Comp.GerAnexo.TipoSelecaoComentario.Manual, Nothing)
        End Sub

        ''' <summary>
        ''' empresa defaults to 0 when omitted.
        ''' </summary>
        Public Sub ExcluirAnexos(chave As String, Optional empresa As Short = 0) Implements IRenegociacaoProxy.ExcluirAnexos
            gerenciadoraAnexo.ExcluirAnexos(chave, empresa)
        End Sub

        ''' <summary>
        ''' True refreshes Ocorrencia links and False refreshes Arquivos links, both with the final
        ''' flag set to True.
        ''' </summary>
        Public Sub AtualizarVinculos(tipoOcorrenciaOuArquivos As Boolean, chave As String, Optional empresa As Short = 0) Implements IRenegociacaoProxy.AtualizarVinculos
            If tipoOcorrenciaOuArquivos Then
                gerenciadoraAnexo.AtualizarVinculos(Comp.GerAnexo.TipoAnexo.Ocorrencia, chave, empresa, True)
            Else
                gerenciadoraAnexo.AtualizarVinculos(Comp.GerAnexo.TipoAnexo.Arquivos, chave, empresa, True)
            End If
        End Sub

        Public Sub ExcluirOcorrenciaVinculada(chave As String, usuario As String, empresa As Short) Implements IRenegociacaoProxy.ExcluirOcorrenciaVinculada
            gerenciadoraAnexo.ExcluirOcorrenciaVinculada(chave, usuario, empresa)
        End Sub

        ''' <summary>
        ''' Returns SQL text only, keyed by the same empresa, obra and venda as
        ''' InserirVinculoParcelasSemClienteCobranca.
        ''' </summary>
        Public Function RetornaSQLDeletaClienteCobranca(empresa As Short, obra As String, numeroVenda As Integer) As String Implements IRenegociacaoProxy.RetornaSQLDeletaClienteCobranca
            Return gerenciadoraVenda.RetornaSQLDeletaClienteCobranca(empresa, obra, numeroVenda)
        End Function

        Public Sub ExecuteSQL(sql As String) Implements IRenegociacaoProxy.ExecuteSQL
        End Sub

        Public Sub InserirVinculoParcelasSemClienteCobranca(empresa As Short, obra As String, numeroVenda As Integer) Implements IRenegociacaoProxy.InserirVinculoParcelasSemClienteCobranca
            gerenciadoraVenda.InserirVinculoParcelasSemClienteCobranca(empresa, obra, numeroVenda)
        End Sub
    End Class

End Namespace
