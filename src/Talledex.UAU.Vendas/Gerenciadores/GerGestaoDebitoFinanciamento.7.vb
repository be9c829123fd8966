' Turns a list of construction-interest financial recognition records into sale data, either as a
' new sale or as an extra installment on an existing sale. GerarVendaReconhecimentoJurosObra sorts
' the shared _listaReconhecimentoFinanceiro by date and passes each item to
' GravarVendaReconhecimentoJurosObra. That method loads the configuration, checks the destination
' sale and, when an item is rejected, writes a log entry and stops only that item. For an existing
' sale, GravarParcelaJurosObra collects all changes as SQL text and runs them in one thread
' transaction together with the sale history and renegotiation records. After the commit it sends
' a status webhook when needed and attaches a history comment. The DTO is changed along the way,
' so later steps read values that earlier steps set.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
Imports Talledex.UAU.Vendas.Enumeradores
Namespace Gerenciadores
Partial Public Class GerGestaoDebitoFinanciamento
    Implements IDisposable

#Region "Métodos privados"

#Region "Reconhecimento financeiro"

    ''' <summary>
    ''' Returns True when at least one receivable row matches the full destination installment key,
    ''' combining company, project, sale, type, installment number and general installment number
    ''' with AND. Any exception is rethrown unchanged.
    ''' </summary>
    Private Function ParcelaEstaAReceber(ByRef paramsDto As DTOs.DTOReconhecimentoFinanceiro) As Boolean
        Dim contasReceber As New ContasReceber

        Try
            With contasReceber
                .Where.Empresa_prc.Value = paramsDto.EmpresaVendaDestino
                .Where.Obra_Prc.Value = paramsDto.ObraVendaDestino
                .Where.NumVend_prc.Value = paramsDto.NumeroVendaDestino
                .Where.Tipo_Prc.Value = paramsDto.TipoParcDestino
                .Where.NumParc_Prc.Value = paramsDto.NumParcDestino
                .Where.NumParcGer_Prc.Value = paramsDto.NumParcGerDestino
                .Query.Load("AND")

                Return (.RowCount > 0)
            End With
        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters only by company, project and sale number, so the result is True only when the
    ''' destination sale has exactly one receivable row in total. Zero rows or two rows both give
    ''' False.
    ''' </summary>
    Private Function ExisteApenasParcelaAExcluir(ByRef paramsDto As DTOs.DTOReconhecimentoFinanceiro) As Boolean
        Dim contasReceber As New ContasReceber

        Try
            With contasReceber
                .Where.Empresa_prc.Value = paramsDto.EmpresaVendaDestino
                .Where.Obra_Prc.Value = paramsDto.ObraVendaDestino
                .Where.NumVend_prc.Value = paramsDto.NumeroVendaDestino
                .Query.Load("AND")

                Return (.RowCount = 1)
            End With
        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sorting first makes items post in date order: dates 10, 5 and 20 are processed as 5, 10, 20.
    ''' The field is replaced by the sorted copy. A logged rejection does not stop the loop, but an
    ''' exception from GravarParcelaJurosObra ends it.
    ''' </summary>
    Public Sub GerarVendaReconhecimentoJurosObra()

        _listaReconhecimentoFinanceiro = _listaReconhecimentoFinanceiro.OrderBy(Function(x) x.Data).ToList
        For Each paramsDto As DTOs.DTOReconhecimentoFinanceiro In _listaReconhecimentoFinanceiro
            GravarVendaReconhecimentoJurosObra(paramsDto)
        Next
    End Sub

    ''' <summary>
    ''' Each guard below logs its own message type through
    ''' PreencherLogReconhecimentoControleFinanceiro and exits, so a rejected item writes nothing
    ''' else.
    ''' </summary>
    Private Sub GravarVendaReconhecimentoJurosObra(ByVal paramsDto As DTOs.DTOReconhecimentoFinanceiro)

        If BuscaConfiguracaoDeReconhecimento(paramsDto) = False Then
            GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsDto, DTOs.EnTipoMensagemReconhecimentoFinanceiro.ConfiguracaoDeReconhecimentoNaoEncontrada, ""))
            Exit Sub
        End If

        'Condição: carregar configurações
        If paramsDto.ConfiguracaoReconhecimentoJurosObra.UtilizarEmpresaObraVendaPrincipal_crjo <> 0 Then
            ' When the flag is nonzero, the configured destination company and project are
            ' overwritten with the principal sale's values before any later lookup reads them.
            paramsDto.ConfiguracaoReconhecimentoJurosObra.EmpresaVendaDestino_crjo = paramsDto.EmpresaVendaPrincipal
            paramsDto.ConfiguracaoReconhecimentoJurosObra.ObraVendaDestino_crjo = paramsDto.ObraVendaPrincipal
        End If

        ' The product must be set before VendaReconhecimentoJurosObraExiste runs and before the
        ' comparison below, which checks it against ProdutoVendaDestino.
        paramsDto.ProdutoVendaPrincipal = RetornaCodigoProdutoVendaPrincipal(paramsDto)
        Dim vendaJaExiste As Boolean = VendaReconhecimentoJurosObraExiste(paramsDto)
        ' Rejects the item only when the sale exists and company, project and product all match
        ' the principal sale. An existing sale that differs from the principal falls through to
        ' the installment branch.
        If vendaJaExiste AndAlso
            paramsDto.EmpresaVendaPrincipal = paramsDto.EmpresaVendaDestino And
            paramsDto.ObraVendaPrincipal = paramsDto.ObraVendaDestino And
            paramsDto.ProdutoVendaPrincipal = paramsDto.ProdutoVendaDestino Then 'Não será possível lançar em uma venda existente, pois a obra já possui um controle, 
            'o que só é possível alterar ou excluir.
            GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsDto, DTOs.EnTipoMensagemReconhecimentoFinanceiro.ContratoJaPossuiReconhecimentoNaObra, ""))
            Exit Sub
        End If

        Dim reconhecimentoJurosObra As New ReconhecimentoJurosObra
        ' The recognition record is loaded by its number, converted with CLng, and stored on the
        ' DTO for the steps that follow.
        reconhecimentoJurosObra.LoadByPrimaryKey(CLng(paramsDto.NumeroReconhecimentoJurosObra))
        paramsDto.ReconhecimentoJurosObra = reconhecimentoJurosObra.GetInfoData

        If vendaJaExiste = False Then

            ' New-sale path: the sale can only be assembled when a personalization for the new
            ' sale is found from the model.
            If BuscaPersonalizacaoDaNovaVendaReconhecimento(paramsDto) = False Then
                GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsDto, DTOs.EnTipoMensagemReconhecimentoFinanceiro.PersonalizacaoDaVendaPeloModeloInvalida, ""))
                Exit Sub
            End If

            ' If any destination unit is already marked as sold, the new sale is refused.
            If paramsDto.PersonalizacoesDestino.Where(Function(y) y.Vendido_unid).Count > 0 Then
                GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsDto, DTOs.EnTipoMensagemReconhecimentoFinanceiro.UnidadeVendidaApenasOBSIndisponivel, ""))
                Exit Sub
            End If


            Dim assistenteVenda As New DTOs.DTOAssistenteVenda
            ' When filling the assistant DTO returns False, nothing is logged here and the item
            ' ends without a sale.
            If PreencherObjetoDTODaVendaDeReconhecimento(assistenteVenda, paramsDto) Then
                'Condição: se preencheu corretamente, gravar venda
                Dim resultadoExecucao As New ResultadoExecucao
                resultadoExecucao = GravarVendaReconhecimento(assistenteVenda, paramsDto)
                ' The failure message returned by the save is passed into the log entry.
                If resultadoExecucao.Sucesso = False Then
                    GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsDto, DTOs.EnTipoMensagemReconhecimentoFinanceiro.ErroAoSalvarVendaDeReconhecimento, resultadoExecucao.Mensagem))
                    Exit Sub
                End If
            End If
        Else
            ' Existing-sale path: pending history is checked with the CobrancaRenegociacao
            ' validation type before an installment is added.
            Dim paramsVendaPendente As New DTOParmsVendaHistPendente
            Dim gerVenda As New Talledex.UAU.Comp.GerVenda

            paramsVendaPendente.Empresa = paramsDto.EmpresaVendaDestino
            paramsVendaPendente.Obra = paramsDto.ObraVendaDestino
            paramsVendaPendente.NumeroVenda = paramsDto.NumeroVendaDestino
            paramsVendaPendente.TipoValidacao = EnTipoValidacao.CobrancaRenegociacao

            Dim validacaoHistoricoPendente As Talledex.UAU.Comp.GerVenda.VendaPendente = gerVenda.VendaHistPendente(paramsVendaPendente)
            If validacaoHistoricoPendente.Pendente Then
                ' A pending history blocks the item unless its maintenance type is one of these
                ' three. For example, a pending GestaoDeDebito history still lets the installment
                ' be written.
                If validacaoHistoricoPendente.TipoManutencao <> EnTipoManutencao.GestaoDeDebito AndAlso
                        validacaoHistoricoPendente.TipoManutencao <> EnTipoManutencao.AlteracaoPorAtoRegistro AndAlso
                        validacaoHistoricoPendente.TipoManutencao <> EnTipoManutencao.RenegociacaoFinanciamento Then

                    GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsDto, DTOs.EnTipoMensagemReconhecimentoFinanceiro.VendaComHistoricoPendente, ""))
                    Exit Sub
                End If
            End If

            GravarParcelaJurosObra(paramsDto)

        End If

    End Sub

    ''' <summary>
    ''' Builds the installment and every related statement into sqlConsolidar without running them,
    ''' then executes the whole batch inside a transaction.
    ''' </summary>
    Private Sub GravarParcelaJurosObra(ByRef paramsDto As DTOs.DTOReconhecimentoFinanceiro)

        Dim _gerVenda As New GerVenda
        Dim datParc As New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Parcela
        Dim _valida As New Talledex.UAU.Vendas.Validacoes.ValidacoesDaVenda
        Dim sqlConsolidar As New StringBuilder
        Dim houveAlteracaoStatus As Boolean = False

        Try

            Dim novaVenda As Venda = _gerVenda.PreencherObjetoVenda(paramsDto.EmpresaVendaDestino, paramsDto.ObraVendaDestino, paramsDto.NumeroVendaDestino)

            ' Only Normal or Quitada sales receive the installment. Any other status exits without
            ' a log entry.
            If novaVenda.StatusVenda <> EnumeradoresVenda.StatusDaVenda.Normal And novaVenda.StatusVenda <> EnumeradoresVenda.StatusDaVenda.Quitada Then
                Exit Sub
            End If

            ' If the installment cannot be filled, the method exits with no log written here.
            If PreencherParcelaJurosObra(paramsDto, datParc) = False Then
                Exit Sub
            End If

            ' The installment is added to the in-memory sale before the duplicate-table saves, so
            ' any copy built from novaVenda includes it.
            novaVenda.Parcelas.Add(datParc)

            'Histórico para a tela de cobrança
            If datParc.DataVencimento < novaVenda.DataDaVenda Then
                ' Nothing has been written to the database yet, so rejecting here only discards
                ' the in-memory change.
                GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsDto, DTOs.EnTipoMensagemReconhecimentoFinanceiro.DataVencimentoMenorQueDataVenda, ""))
                Exit Sub
            End If

            ' When the sale should exist in Vendas but does not, it is copied there. If its status
            ' is not Normal, it is first set to Normal, and the VendasRecebidas status is set to 0
            ' to match.
            If _gerVenda.DeveraGravarVendasReceber(novaVenda) AndAlso _valida.ExisteNaTabelaVendas(paramsDto.EmpresaVendaDestino, paramsDto.ObraVendaDestino, paramsDto.NumeroVendaDestino) = False Then
                If novaVenda.StatusVenda <> StatusDaVenda.Normal Then
                    novaVenda.StatusVenda = EnumeradoresVenda.StatusDaVenda.Normal
                    sqlConsolidar.Append(String.Format(" UPDATE VendasRecebidas SET Status_VRec = {0} WHERE Empresa_vrec = {1} AND Obra_VRec = '{2}' AND Num_VRec = {3}; ", 0, paramsDto.EmpresaVendaDestino, Replace(paramsDto.ObraVendaDestino, "'", "''"), paramsDto.NumeroVendaDestino))
                End If

                ' The shared builder is passed in, so the rows produced for Vendas can join the
                ' same batch.
                novaVenda.SalvarTabelasDuplicadas(True, False, sqlConsolidar, True)

                sqlConsolidar.Append(String.Format(" UPDATE Vendas SET Status_Ven = {0} WHERE Empresa_ven = {1} AND Obra_Ven = '{2}' AND Num_Ven = {3}; ", 0, novaVenda.Empresa, Replace(novaVenda.Obra, "'", "''"), novaVenda.Numero))
                sqlConsolidar.Append(String.Format(" UPDATE Vendas SET Anexos_Ven = Anexos_Vrec FROM Vendas INNER JOIN VendasRecebidas " & vbTab & "ON Empresa_vrec = Empresa_ven And Obra_VRec = Obra_Ven And Num_VRec = Num_Ven WHERE Empresa_vrec = {0} And Obra_vrec = '{1}' AND Num_vrec = {2}; ", novaVenda.Empresa, Replace(novaVenda.Obra, "'", "''"), novaVenda.Numero))

                ' The flag is checked after the commit to decide whether the status webhook is
                ' sent.
                houveAlteracaoStatus = True
                'grava tabela unidadevenda 1 vendido
                Dim _gerVendaAtualizaUnidVenda As New Talledex.UAU.Comp.GerVenda
                sqlConsolidar.Append(_gerVendaAtualizaUnidVenda.AlteraStatusUnidVendas(novaVenda.Empresa, novaVenda.Obra, novaVenda.Numero, 1, False) & ";")

                'Verifica se as unidades que estão sendo vendidas possuem pessoas associadas a elas
                'Separa o produto e pessoa para inserir a ocorrencia no historico Historico Status Person
                'ocorria de inserir vendasce, vendas fazem com que inclua no status person
                Dim infoItens As New ItensRecebidas
                ' Loads only the items whose person code is not -1, meaning units that have a
                ' person linked.
                With infoItens
                    .Where.Empresa_itr.Value = novaVenda.Empresa
                    .Where.Obra_Itr.Value = novaVenda.Obra
                    .Where.NumVend_Itr.Value = novaVenda.Numero
                    .Where.CodPerson_Itr.Operator = WhereParameter.Operand.NotEqual
                    .Where.CodPerson_Itr.Value = "-1"
                    .Query.Load("AND")

                    While Not .DefaultView.EOF
                        ' Adds one HistStatusPerson insert per item row. Num_hst is computed
                        ' inside each statement as the current maximum plus one, or 1 when the
                        ' table is empty, so each statement sees the rows inserted before it in
                        ' the batch.
                        sqlConsolidar.Append(String.Format("INSERT INTO HistStatusPerson (NumProd_hst,Empresa_hst,NumPer_hst,Num_hst,Login_hst,DtAlt_hst,UltStatus_hst,Obs_hst,NumCategStatus_hst) SELECT {0},{1},{2},(SELECT ISNULL((SELECT MAX(Num_hst) FROM HistStatusPerson),0) + 1) AS X,'{3}',{4},1,'Venda gerada a partir de juros de obra',NULL;", .DefaultView.Fields("Produto_Itr").Value, novaVenda.Empresa, .DefaultView.Fields("CodPerson_Itr").Value, Replace(paramsDto.Usuario, "'", "''"), MetodosGerais.FormatarDataBD(Date.Now, True)))
                        .DefaultView.MoveNext()
                    End While

                End With
            End If

            ' The comma is replaced with a dot so a value formatted as 150,75 becomes the SQL
            ' literal 150.75. The same amount is added to both Vendas and VendasRecebidas.
            sqlConsolidar.Append(String.Format(" UPDATE Vendas SET Acrescimo_Ven = Acrescimo_Ven + {0} WHERE Empresa_ven = {1} AND Obra_Ven = '{2}' AND Num_Ven = {3}; ", paramsDto.Valor.ToString.Replace(",", "."), novaVenda.Empresa, Replace(novaVenda.Obra, "'", "''"), novaVenda.Numero))
            sqlConsolidar.Append(String.Format(" UPDATE VendasRecebidas SET Acrescimo_Vrec = Acrescimo_Vrec + {0} WHERE Empresa_vrec = {1} AND Obra_Vrec = '{2}' AND Num_Vrec = {3}; ", paramsDto.Valor.ToString.Replace(",", "."), novaVenda.Empresa, Replace(novaVenda.Obra, "'", "''"), novaVenda.Numero))

            ' This mirrors the Vendas branch. If the sale should be in VendasRecebidas but is
            ' missing, it is copied there and its attachments are taken from Vendas.
            If _gerVenda.DeveraGravarVendasRecebidas(novaVenda) AndAlso _valida.ExisteNaTabelaVendasRecebidas(novaVenda.Empresa, novaVenda.Obra, novaVenda.Numero) = False Then
                novaVenda.SalvarTabelasDuplicadas(False, True, sqlConsolidar, True)
                sqlConsolidar.Append(String.Format(" UPDATE VendasRecebidas SET Anexos_Vrec = Anexos_Ven FROM VendasRecebidas INNER JOIN Vendas" & vbTab & "ON Empresa_vrec = Empresa_ven And Obra_VRec = Obra_Ven And Num_VRec = Num_Ven WHERE Empresa_vrec = {0} And Obra_vrec = '{1}' AND Num_vrec = {2}; ", novaVenda.Empresa, Replace(novaVenda.Obra, "'", "''"), novaVenda.Numero))
            End If

            ' The installment insert comes last, after the statements that ensure the sale rows
            ' exist.
            sqlConsolidar.Append(datParc.RetornaInsert(paramsDto.EmpresaVendaDestino, paramsDto.ObraVendaDestino, paramsDto.NumeroVendaDestino, novaVenda.ClientePrincipal(), paramsDto.Usuario).ToString)

            ' The history record, the renegotiation link, the SQL batch and
            ' AtualizarVendaReconhecimentoFinanceiro all commit or roll back together on the
            ' thread's transaction.
            Dim tMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr
            Dim gerVenda As New Talledex.UAU.Comp.GerVenda
            Dim gerVendaPrincipal As New Talledex.UAU.Comp.GerVenda
            Dim manutencaoAnexo As New GerAnexo
            Dim obGerRenegociacao As New GerRenegociacao
            Dim parcelaDaRenegociacao As New ParcelasCriadasNaRenegociacaoInfo
            Dim infoHistoricoVenda As New VendaHist

            tMgr.BeginTransaction()
            Try

            ' The AtoRegistro history is written first so that ConsultarUltimohistoricoDeVenda
            ' returns it, and its Num_vhist links the new installment in the renegotiation table.
            gerVenda.GerenciarGravacaoHistVenda(novaVenda.Empresa, novaVenda.Obra, novaVenda.Numero, paramsDto.Usuario, Date.Now(), Date.Now(), EnTipoManutencao.AtoRegistro, -1, 0, 0, 0, False, Date.MinValue, Date.MinValue)

            infoHistoricoVenda = gerVenda.ConsultarUltimohistoricoDeVenda(novaVenda.Empresa, novaVenda.Obra, novaVenda.Numero)

            parcelaDaRenegociacao = obGerRenegociacao.MontarInfoParcelasCriadasNarenegociacao(novaVenda.Empresa, novaVenda.Obra, novaVenda.Numero, infoHistoricoVenda.Num_vhist, datParc.TipoParcela, datParc.NumeroParcela, datParc.NumeroParcelaGeral, "", 0, 0)
            obGerRenegociacao.InserirParcelasCriadasNaRenegociacao(parcelaDaRenegociacao)

            Using vendas As New Talledex.UAU.Repositorio.Vendas

                ' The whole accumulated batch runs as a single text command.
                Call vendas.ExecuteSql(sqlConsolidar.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

                'Correção do log de parcelas, as parcelas estão sendo gravadas uma a mais nas tabelas de log.
                gerVendaPrincipal.CorrigeLogParcelas(novaVenda.Empresa, novaVenda.Obra, novaVenda.Numero)
            End Using

            AtualizarVendaReconhecimentoFinanceiro(paramsDto)
            tMgr.CommitTransaction()
            Catch
                ' Any failure rolls back every step in the transaction and rethrows, so the
                ' webhook and the comment are skipped.
                tMgr.RollbackTransaction()
                Throw
            End Try

            ' The webhook is sent only after a successful commit, and only when the sale status
            ' was reset to Normal.
            If houveAlteracaoStatus Then
                gerVenda.DispararWebhookStatusVenda(novaVenda.Empresa, novaVenda.Obra, novaVenda.Numero)
            End If

            Dim tituloComentario As String = String.Empty
            Dim descricaoComentario As String = String.Empty

            ' The title combines sale and project, so sale 12 in project ABC gives "VENDAS
            ' 12-ABC".
            tituloComentario = "VENDAS " & novaVenda.Numero & "-" & novaVenda.Obra
            descricaoComentario = "******************************************************************************" & vbNewLine
            descricaoComentario &= "Tipo da parcela: " & paramsDto.TipoParcDestino & vbNewLine
            descricaoComentario &= "Número da parcela: " & paramsDto.NumParcDestino & vbNewLine
            descricaoComentario &= "Número geral da parcela: " & paramsDto.NumParcGerDestino & vbNewLine
            descricaoComentario &= "______________________________________________________________________________" & vbNewLine
            descricaoComentario &= "Parcela gerada a partir do controle financeiro de juros de obra: " & vbNewLine
            descricaoComentario &= "Empresa do controle: " & paramsDto.Empresa & vbNewLine
            descricaoComentario &= "Banco do controle: " & paramsDto.Banco & vbNewLine
            descricaoComentario &= "Conta do controle: " & paramsDto.Conta & vbNewLine
            descricaoComentario &= "Data do controle: " & paramsDto.Data & vbNewLine
            descricaoComentario &= "Valor do controle: " & paramsDto.Valor & vbNewLine
            descricaoComentario &= "Nº controle de reconhecimento: " & paramsDto.NumeroReconhecimentoJurosObra & vbNewLine
            descricaoComentario &= "******************************************************************************"

            ' The comment and its link are written after the commit. A failure here rethrows while
            ' the sale data stays saved.
            manutencaoAnexo.InserirComentario(GerAnexo.TipoComentario.Historico, tituloComentario, descricaoComentario, Now, paramsDto.Usuario, novaVenda.Empresa, Nothing, GerAnexo.TipoSelecaoComentario.Padrao, Nothing)
            manutencaoAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Venda, tituloComentario, novaVenda.Empresa, True)


        Catch ex As Exception
            ' A bare Throw keeps the original stack trace for the caller.
            Throw
        End Try

    End Sub


#End Region

#End Region

End Class
End Namespace
