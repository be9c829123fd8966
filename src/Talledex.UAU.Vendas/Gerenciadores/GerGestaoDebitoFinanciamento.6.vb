' Removes a sale parcel that was generated from construction-interest ("juros de obra")
' recognition, and finds which sale and parcel a financial-control entry maps to.
' BuscaControleFinanceiroDeSaida writes the destination company, obra, sale number, parcel type,
' parcel number and general parcel number into the ByRef DTO. ParcelaEstaRecebidas and
' ExcluirParcelaJurosObra read those same fields. ExcluirParcelaJurosObra builds one SQL batch
' that adjusts discounts and deletes the parcel and its dependent rows; when only that parcel
' remains, the batch also settles and removes the sale. It runs the batch inside a thread
' transaction, then fires a webhook and writes an internal comment. EscaparTextoSql prepares every
' text value placed inside quoted SQL literals.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.ControleReconhecimentoIF
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
Imports Talledex.UAU.Vendas.Validacoes
Imports System.Data.SqlClient

Namespace Gerenciadores
    Partial Public Class GerGestaoDebitoFinanciamento

#Region "Métodos"

#Region "Privados"

        ''' <summary>
        ''' Nothing is executed while the statements are being assembled. Every statement is
        ''' appended to sqlUpdateAtualizacao and runs later as one batch inside the transaction.
        ''' sqlDelete is only a scratch builder: each block is cleared, filled with one statement,
        ''' then copied into the main batch.
        ''' </summary>
        Private Sub ExcluirParcelaJurosObra(ByRef paramsDto As DTOReconhecimentoFinanceiro)
            Dim gerenciadorVenda As New GerVenda
            Dim parcelaVenda As New ObjetosDeNegocio.Venda.Parcela
            Dim validacoes As New ValidacoesDaVenda
            Dim sqlUpdateAtualizacao As New Text.StringBuilder
            Dim sqlDelete As New Text.StringBuilder
            Dim enviarWebhook As Boolean = False
            Dim devePrecisarMudarStatusUnidade As Boolean = False

            Try
                ' The sale is loaded from the destination fields in the DTO, so these must already
                ' have been filled (as BuscaControleFinanceiroDeSaida does on success).
                Dim vendaAtual As Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Venda = gerenciadorVenda.PreencherObjetoVenda(paramsDto.EmpresaVendaDestino, paramsDto.ObraVendaDestino, paramsDto.NumeroVendaDestino)

                ' Only a sale with status 0 is processed; any other status makes the method return
                ' without changes or error. The parcel value is added to the discount of the sale
                ' in Vendas and VendasRecebidas. The decimal comma is swapped for a dot so SQL
                ' reads it as a number, e.g. 150,75 becomes 150.75.
                If vendaAtual.StatusVenda = 0 Then
                    'VENDAS
                    sqlUpdateAtualizacao.Append($" UPDATE Vendas SET Desconto_Ven =  Desconto_Ven + {paramsDto.Valor.ToString.Replace(",", ".")} WHERE Empresa_ven = {vendaAtual.Empresa} AND Obra_Ven = '{EscaparTextoSql(vendaAtual.Obra)}' AND Num_Ven = {vendaAtual.Numero}; ")

                    'VENDASRECEBIDAS
                    sqlUpdateAtualizacao.Append($" UPDATE VendasRecebidas SET Desconto_Vrec =  Desconto_Vrec + {paramsDto.Valor.ToString.Replace(",", ".")} WHERE Empresa_vrec = {vendaAtual.Empresa} AND Obra_Vrec = '{EscaparTextoSql(vendaAtual.Obra)}' AND Num_Vrec = {vendaAtual.Numero}; ")

                    ' This check and the one before DELETE FROM Vendas both happen while the batch
                    ' is still unexecuted, so the sale-level cleanup and the final sale deletion
                    ' are decided on the same pre-deletion state.
                    If ExisteApenasParcelaAExcluir(paramsDto) Then
                        'Alterar o Status_Vrec para Quitada
                        If vendaAtual.StatusVenda <> StatusDaVenda.Quitada Then
                            ' The in-memory sale is also set to Quitada, so the object handed to
                            ' SalvarTabelasDuplicadas below carries the new status.
                            vendaAtual.StatusVenda = StatusDaVenda.Quitada

                            ' Keyed by the DTO destination fields, which identify the same sale
                            ' loaded into vendaAtual.
                            sqlUpdateAtualizacao.Append($" UPDATE VendasRecebidas SET Status_VRec = {CInt(StatusDaVenda.Quitada)} WHERE Empresa_vrec = {paramsDto.EmpresaVendaDestino} AND Obra_VRec = '{EscaparTextoSql(paramsDto.ObraVendaDestino)}' AND Num_VRec = {paramsDto.NumeroVendaDestino}; ")

                            enviarWebhook = True
                        End If

                        'VENDASRECEBIDAS
                        If Not validacoes.ExisteNaTabelaVendasRecebidas(vendaAtual.Empresa, vendaAtual.Obra, vendaAtual.Numero) Then
                            ' When the sale has no VendasRecebidas row yet,
                            ' SalvarTabelasDuplicadas receives the batch builder and appends its
                            ' own statements to it. The following UPDATE then copies Anexos_Ven
                            ' from Vendas into the VendasRecebidas row.
                            vendaAtual.SalvarTabelasDuplicadas(False, True, sqlUpdateAtualizacao, True)

                            'VendasRecebidas
                            sqlUpdateAtualizacao.Append($" UPDATE VendasRecebidas SET Anexos_Vrec = Anexos_Ven FROM VendasRecebidas INNER JOIN Vendas	ON Empresa_vrec = Empresa_ven And Obra_VRec = Obra_Ven And Num_VRec = Num_Ven WHERE Empresa_vrec = {vendaAtual.Empresa} And Obra_vrec = '{EscaparTextoSql(vendaAtual.Obra)}' AND Num_vrec = {vendaAtual.Numero}; ")

                            enviarWebhook = True
                        End If

                        'UNIDADE VENDA
                        Dim gerComp As New Comp.GerVenda
                        ' The returned SQL text for the unit status change is appended with a
                        ' terminating semicolon, like every helper result in this batch.
                        sqlUpdateAtualizacao.Append(gerComp.AlteraStatusUnidVendas(vendaAtual.Empresa, vendaAtual.Obra, vendaAtual.Numero, 4, False) & ";")
                        devePrecisarMudarStatusUnidade = True
                        'ITENSVENDA
                        Dim itensDaVenda As New ItensVenda
                        ' The items of this sale are read now, before the batch runs, so the loop
                        ' sees them even though ItensVenda is deleted later in the same batch.
                        itensDaVenda.Where.Empresa_itv.Value = vendaAtual.Empresa
                        itensDaVenda.Where.Obra_Itv.Value = vendaAtual.Obra
                        itensDaVenda.Where.NumVend_Itv.Value = vendaAtual.Numero
                        ' Items whose CodPerson_Itv is "-1" are excluded, so only items linked to
                        ' a unit get a status history entry.
                        itensDaVenda.Where.CodPerson_Itv.Operator = WhereParameter.Operand.NOT_EQUAL
                        itensDaVenda.Where.CodPerson_Itv.Value = "-1"

                        ' The "AND" argument joins all the Where conditions above with AND.
                        itensDaVenda.Query.Load("AND")

                        ' One HistStatusPerson insert is appended per item. Num_hst is computed as
                        ' MAX(Num_hst)+1 inside each statement when the batch executes, so
                        ' consecutive inserts take consecutive numbers: with a current maximum of
                        ' 10, two items get 11 and 12.
                        While Not itensDaVenda.DefaultView.EOF()
                            sqlUpdateAtualizacao.Append($"INSERT INTO HistStatusPerson (NumProd_hst,Empresa_hst,NumPer_hst,Num_hst,Login_hst,DtAlt_hst,UltStatus_hst,Obs_hst,NumCategStatus_hst) SELECT {itensDaVenda.DefaultView.Fields("Produto_Itv").Value},{vendaAtual.Empresa},{itensDaVenda.DefaultView.Fields("CodPerson_Itv").Value},(SELECT ISNULL((SELECT MAX(Num_hst) FROM HistStatusPerson),0) + 1) AS X,'{EscaparTextoSql(paramsDto.Usuario)}',{Comp.MetodosGerais.FormatarDataBD(Date.Now, True)},1,'Venda gerada a partir de juros de obra',NULL;")
                            itensDaVenda.DefaultView.MoveNext()
                        End While


                        'VENDACLIENTES
                        sqlDelete.Clear()
                        ' VendaClientes, ItensVenda and VendasLogParc rows of the sale are removed
                        ' only in this branch, when this parcel is the last one to exclude.
                        sqlDelete.AppendLine("DELETE FROM VendaClientes")
                        sqlDelete.AppendLine($"WHERE Empresa_cven = {paramsDto.EmpresaVendaDestino}")
                        sqlDelete.AppendLine($"AND Obra_CVen = '{EscaparTextoSql(paramsDto.ObraVendaDestino)}'")
                        sqlDelete.AppendLine($"AND Num_CVen = {paramsDto.NumeroVendaDestino};")

                        sqlUpdateAtualizacao.Append(sqlDelete.ToString)

                        'ITENSVENDA
                        sqlDelete.Clear()
                        sqlDelete.AppendLine("DELETE FROM ItensVenda")
                        sqlDelete.AppendLine($"WHERE Empresa_itv = {paramsDto.EmpresaVendaDestino}")
                        sqlDelete.AppendLine($"AND Obra_Itv = '{EscaparTextoSql(paramsDto.ObraVendaDestino)}'")
                        sqlDelete.AppendLine($"AND NumVend_Itv = {paramsDto.NumeroVendaDestino};")

                        sqlUpdateAtualizacao.Append(sqlDelete.ToString)

                        'VENDASLOGPARC
                        sqlDelete.Clear()
                        sqlDelete.AppendLine("DELETE FROM VendasLogParc")
                        sqlDelete.AppendLine($"WHERE Empresa_vlp = {paramsDto.EmpresaVendaDestino}")
                        sqlDelete.AppendLine($"AND Obra_Vlp = '{EscaparTextoSql(paramsDto.ObraVendaDestino)}'")
                        sqlDelete.AppendLine($"AND NumVen_Vlp = {paramsDto.NumeroVendaDestino};")

                        sqlUpdateAtualizacao.Append(sqlDelete.ToString)
                    End If

                    ' The following helpers each return SQL text that is appended to the same
                    ' batch, so their changes commit or roll back together with the deletion of
                    ' the parcel.
                    Dim gerVendaComp As New Comp.GerVenda
                    Dim gerDescontoImposto As New GerDescontoImposto
                    Dim gerNotaFiscal As New Fiscal.GerNotaFiscal

                    'AtualizarStatusRecebAuto
                    sqlDelete.Clear()
                    sqlDelete.AppendLine($"{gerVendaComp.AtualizarStatusRecebAuto(paramsDto.EmpresaVendaDestino, paramsDto.ObraVendaDestino, paramsDto.NumeroVendaDestino, paramsDto.NumParcDestino, paramsDto.NumParcGerDestino, paramsDto.TipoParcDestino, 0, "", 0, 0, Comp.EnumeradoresBoleto.OcorrenciaExclusaoBoleto.ParcelaExcluidaEmContasReceber, paramsDto.Usuario, False)};")
                    sqlUpdateAtualizacao.Append(sqlDelete.ToString)

                    'LiquidacoesProrrogacoes - ParcelaProRR
                    sqlDelete.Clear()
                    ' The prorrogation key is the sale, parcel, obra, type and general parcel
                    ' joined by hyphens, e.g. sale 12, parcel 3, obra OB1, type J, general 5 gives
                    ' "12-3-OB1-J-5". It is combined with the company filter.
                    sqlDelete.AppendLine($" DELETE Prorrogacoes " &
                                        $" FROM Prorrogacoes " &
                                        $" WHERE (((Prorrogacoes.Chave_ProR) Like '{EscaparTextoSql($"{paramsDto.NumeroVendaDestino}-{paramsDto.NumParcDestino}-{paramsDto.ObraVendaDestino}-{paramsDto.TipoParcDestino}-{paramsDto.NumParcGerDestino}")}')) AND (Prorrogacoes.Empresa_ProR = {paramsDto.EmpresaVendaDestino});")
                    sqlUpdateAtualizacao.Append(sqlDelete.ToString)

                    'securitização
                    sqlDelete.Clear()
                    ' The securitization link is matched on the full parcel key: company, obra,
                    ' sale, parcel, general parcel and type.
                    sqlDelete.AppendLine($"DELETE FROM SecuritizacaoParcelaVenda ")
                    sqlDelete.AppendLine($"WHERE Empresa_parven = {paramsDto.EmpresaVendaDestino}")
                    sqlDelete.AppendLine($"AND Obra_parven = '{EscaparTextoSql(paramsDto.ObraVendaDestino)}'")
                    sqlDelete.AppendLine($"AND NumVend_parven = {paramsDto.NumeroVendaDestino}")
                    sqlDelete.AppendLine($"AND NumParc_parven = {paramsDto.NumParcDestino}")
                    sqlDelete.AppendLine($"AND NumParcGer_parven = {paramsDto.NumParcGerDestino}")
                    sqlDelete.AppendLine($"AND TipoParc_parven = '{EscaparTextoSql(paramsDto.TipoParcDestino)}';")
                    sqlUpdateAtualizacao.Append(sqlDelete.ToString)

                    'ExcluirDescontoCondicionalVinculado
                    sqlDelete.Clear()
                    sqlDelete.AppendLine(
                        $"{gerVendaComp.ExcluirDescontoCondicionalVinculado(paramsDto.EmpresaVendaDestino, paramsDto.ObraVendaDestino, paramsDto.NumeroVendaDestino, paramsDto.NumParcDestino, paramsDto.NumParcGerDestino, paramsDto.TipoParcDestino, False)};")
                    sqlUpdateAtualizacao.Append(sqlDelete.ToString)

                    'RETORNAR SQL ALTERAR STATUS RECUPERAÇÃO
                    Dim gerRecuperacao As New Comp.GerInadimplenciaRecuperacao()
                    sqlDelete.Clear()
                    sqlDelete.AppendLine(
                        $"{gerRecuperacao.RetornarSqlAlterarStatusRecuperacao(paramsDto.EmpresaVendaDestino, paramsDto.ObraVendaDestino, paramsDto.NumeroVendaDestino, paramsDto.NumParcDestino, paramsDto.TipoParcDestino, paramsDto.NumParcGerDestino, Comp.EnumeradoresInadimplencia.EnumeradorStatusRecuperacao.Efetivado, False)};")
                    sqlUpdateAtualizacao.Append(sqlDelete.ToString)

                    'ATUALIZAR ETAPA POR EFETIVADO (Se existir)
                    Dim sqlRetorno As String = String.Empty
                    ' The inactivation SQL is appended only when this call returns True; otherwise
                    ' no statement for the active recovery stage enters the batch.
                    If gerRecuperacao.RetornarSqlInativarEtapaAtivaDaRecuperacao(paramsDto.EmpresaVendaDestino, paramsDto.ObraVendaDestino, paramsDto.NumeroVendaDestino, paramsDto.NumParcDestino, paramsDto.TipoParcDestino, paramsDto.NumParcGerDestino, paramsDto.Usuario, Comp.MetodosGerais.FormatarDataBD(Date.Now, True), sqlRetorno, False) Then
                        sqlDelete.Clear()
                        sqlDelete.AppendLine($"{sqlRetorno};")
                        sqlUpdateAtualizacao.Append(sqlDelete.ToString)
                    End If

                    'DeletaDescontoImposto
                    sqlDelete.Clear()
                    sqlDelete.AppendLine(
                        $"{gerDescontoImposto.DeletaDescontoImposto(paramsDto.EmpresaVendaDestino, paramsDto.ObraVendaDestino, paramsDto.NumeroVendaDestino, paramsDto.TipoParcDestino, paramsDto.NumParcDestino, paramsDto.NumParcGerDestino, False, "")};")
                    sqlUpdateAtualizacao.Append(sqlDelete.ToString)

                    'RetiraVinculoNota
                    sqlDelete.Clear()
                    sqlDelete.AppendLine(
                        $"{gerNotaFiscal.RetornarSqlExcluirVincNFVendaParc(paramsDto.EmpresaVendaDestino, paramsDto.ObraVendaDestino, paramsDto.NumeroVendaDestino, paramsDto.NumParcDestino, paramsDto.NumParcGerDestino, paramsDto.TipoParcDestino)}")
                    sqlUpdateAtualizacao.Append(sqlDelete.ToString)

                    'ANEXOS - ArquivoVinculado e OcorrenciaVinculo
                    sqlRetorno = $"PARCVENDA {paramsDto.NumeroVendaDestino}-{paramsDto.NumParcDestino}-{paramsDto.ObraVendaDestino}-{paramsDto.TipoParcDestino}-{paramsDto.NumParcGerDestino}"

                    sqlDelete.Clear()
                    ' Attachments are removed by identifier and company.
                    sqlDelete.AppendLine(String.Format("DELETE From ArquivoVinculado Where Identificador_arq Like '{0}'   AND Empresa_arq = {1};", EscaparTextoSql(sqlRetorno), paramsDto.EmpresaVendaDestino))
                    sqlUpdateAtualizacao.Append(sqlDelete.ToString)

                    ' Occurrence links are matched by document identifier only, with no company
                    ' filter.
                    sqlDelete.AppendLine(String.Format("DELETE From OcorrenciaVinculo Where NumDoc_ocv Like '{0}';", EscaparTextoSql(sqlRetorno)))
                    sqlUpdateAtualizacao.Append(sqlDelete.ToString)

                    'EXCLUIR TAXA DO BOLETO
                    'obs: fixo 0 em emite boleto (campo que esta em desuso. feito assim para nao buildar a dal)
                    Dim gerBoleto As New Comp.Boletos.GerBoleto()
                    sqlDelete.Clear()
                    sqlDelete.AppendLine(
                        $"{gerBoleto.ExcluirTaxaDoBoleto(paramsDto.EmpresaVendaDestino, paramsDto.ObraVendaDestino, paramsDto.NumeroVendaDestino, paramsDto.NumParcDestino, paramsDto.NumParcGerDestino, paramsDto.TipoParcDestino, 0, "")};")
                    sqlUpdateAtualizacao.Append(sqlDelete.ToString)

                    'ContasReceber
                    sqlDelete.Clear()
                    ' The ContasReceber row of the parcel itself is deleted after all the records
                    ' that refer to it have been queued.
                    sqlDelete.AppendLine("DELETE FROM ContasReceber")
                    sqlDelete.AppendLine($"WHERE Empresa_prc = {paramsDto.EmpresaVendaDestino}")
                    sqlDelete.AppendLine($"AND Obra_Prc = '{EscaparTextoSql(paramsDto.ObraVendaDestino)}'")
                    sqlDelete.AppendLine($"AND NumVend_prc = {paramsDto.NumeroVendaDestino}")
                    sqlDelete.AppendLine($"AND NumParc_Prc = {paramsDto.NumParcDestino}")
                    sqlDelete.AppendLine($"AND NumParcGer_Prc = {paramsDto.NumParcGerDestino}")
                    sqlDelete.AppendLine($"AND Tipo_Prc = '{EscaparTextoSql(paramsDto.TipoParcDestino)}';")

                    sqlUpdateAtualizacao.Append(sqlDelete.ToString)

                    ' The sale header is deleted last, after every dependent row in the batch.
                    ' This happens only when this parcel was the only one left.
                    If ExisteApenasParcelaAExcluir(paramsDto) Then
                        ' Vendas
                        sqlDelete.Clear()
                        sqlDelete.AppendLine("DELETE FROM Vendas")
                        sqlDelete.AppendLine($"WHERE Empresa_ven = {paramsDto.EmpresaVendaDestino}")
                        sqlDelete.AppendLine($"AND Obra_ven = '{EscaparTextoSql(paramsDto.ObraVendaDestino)}'")
                        sqlDelete.AppendLine($"AND Num_ven = {paramsDto.NumeroVendaDestino};")

                        sqlUpdateAtualizacao.Append(sqlDelete.ToString)
                    End If

                    ' The transaction starts only after all SQL is built. The sale history, the
                    ' batch, CorrigeLogParcelas and AtualizarVendaReconhecimentoFinanceiro all run
                    ' before CommitTransaction. An exception anywhere in them rolls the transaction
                    ' back and goes to the caller.
                    Dim tManager As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
                    ' The attachment manager is created here but used only after the commit, for
                    ' the comment and link update.
                    Dim gerAnexos As New Comp.GerAnexo()
                    tManager.BeginTransaction()
                    Try

                    'Histórico da Venda
                    gerVendaComp.GerenciarGravacaoHistVenda(vendaAtual.Empresa, vendaAtual.Obra, vendaAtual.Numero, paramsDto.Usuario, Date.Now, Date.Now, 4, -1, 0, 0, 0, False, Date.MinValue, Date.MinValue)

                    ' The Using block disposes the repository right after the batch and the log
                    ' correction, while the transaction is still open.
                    Using repVendas As New Repositorio.Vendas
                        ' The entire accumulated batch goes to the database in a single ExecuteSql
                        ' call. A failure in any statement raises an exception that reaches the
                        ' Catch below and rolls everything back.
                        repVendas.ExecuteSql(sqlUpdateAtualizacao.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

                        'correção log parcelas
                        gerVendaComp.CorrigeLogParcelas(vendaAtual.Empresa, vendaAtual.Obra, vendaAtual.Numero)
                    End Using

                    ' The recognition update is part of the same transaction, so it is undone if
                    ' it throws.
                    AtualizarVendaReconhecimentoFinanceiro(paramsDto)

                    tManager.CommitTransaction()
                    Catch
                        tManager.RollbackTransaction()
                        Throw
                    End Try

                    ' The webhook is fired only after a successful commit. It runs only when the
                    ' status changed to Quitada or the VendasRecebidas copy was created.
                    If enviarWebhook Then
                        gerVendaComp.DispararWebhookStatusVenda(vendaAtual.Empresa, vendaAtual.Obra, vendaAtual.Numero)
                    End If

                    ' The comment and link update run outside the transaction. An exception here
                    ' reaches the caller even though the deletion is already committed.
                    Dim cabecalho As String = String.Empty
                    Dim texto As String = String.Empty
                    ' The header has the form "VENDAS <sale>-<obra>", e.g. "VENDAS 12-OB1". It is
                    ' used both as the comment title and as the key for AtualizarVinculos.
                    cabecalho = "VENDAS " & vendaAtual.Numero & "-" & vendaAtual.Obra
                    texto = "******************************************************************************" & vbNewLine
                    texto += "Parcela excluída a partir do controle financeiro de juros de obra: " & vbNewLine
                    texto += "Tipo da parcela: " & paramsDto.TipoParcDestino & vbNewLine
                    texto += "Número da parcela: " & paramsDto.NumParcDestino & vbNewLine
                    texto += "Número geral da parcela: " & paramsDto.NumParcGerDestino & vbNewLine
                    texto += "______________________________________________________________________________" & vbNewLine
                    texto += "Empresa do controle: " & paramsDto.Empresa & vbNewLine
                    texto += "Banco do controle: " & paramsDto.Banco & vbNewLine
                    texto += "Conta do controle: " & paramsDto.Conta & vbNewLine
                    texto += "Data do controle: " & paramsDto.Data & vbNewLine
                    texto += "Valor do controle: " & paramsDto.Valor & vbNewLine
                    texto += "Nº do controle de reconhecimento: " & paramsDto.NumeroReconhecimentoJurosObra & vbNewLine
                    texto += "******************************************************************************"

                    gerAnexos.InserirComentario(Comp.GerAnexo.TipoComentario.Interno, cabecalho, texto, Now(), paramsDto.Usuario, vendaAtual.Empresa, Nothing, Comp.GerAnexo.TipoSelecaoComentario.Todos, Nothing)
                    gerAnexos.AtualizarVinculos(Comp.GerAnexo.TipoAnexo.Comercial, cabecalho, CInt(vendaAtual.Empresa), True)
                End If
            Catch
                ' The exception is rethrown unchanged, so the caller gets the original error.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Tries to resolve the destination sale and parcel in three stages. First it looks for
        ''' exactly one linked control record; then it uses the recognition configuration with a
        ''' match on value plus payment date; finally it matches on value alone. On success it
        ''' writes the six destination fields into the DTO and returns True. Each failure path logs
        ''' an occurrence and returns False.
        ''' </summary>
        Private Function BuscaControleFinanceiroDeSaida(ByRef paramsDto As DTOReconhecimentoFinanceiro) As Boolean
            Dim repReconhecimentoControleFinanceiro As New ReconhecimentoControleFinanceiro
            Dim repContasReceberDestino As New ContasReceber
            Dim sql As New Text.StringBuilder()
            Try

                'SOLTA UM SELECT
                'Reconhecimentos de Juros Obra
                Dim repReconhecimentoJurosObra As New ReconhecimentoJurosObra
                ' The recognition record is loaded into the DTO because its due date and payment
                ' date are used by the queries below.
                repReconhecimentoJurosObra.LoadByPrimaryKey(paramsDto.NumeroReconhecimentoJurosObra)
                paramsDto.ReconhecimentoJurosObra = repReconhecimentoJurosObra.GetInfoData()

                ' Candidate control records are found through their financial entry. The entry
                ' must match the company, bank, account and value from the DTO, must be an output
                ' (EntSai_es = 1) and must not be linked (PossuiLink_es = 0). The record must
                ' already have a generated sale, and the recognition must match the due date and
                ' contract.
                sql.AppendLine("SELECT ReconhecimentoControleFinanceiro.*")
                sql.AppendLine("FROM EntSaiEmpAplic")
                sql.AppendLine("INNER Join ReconhecimentoControleFinanceiro")
                sql.AppendLine("    On EntSaiEmpAplic.Empresa_es = ReconhecimentoControleFinanceiro.EmpresaEs_rcf")
                sql.AppendLine("    And EntSaiEmpAplic.Banco_es = ReconhecimentoControleFinanceiro.BancoEs_rcf")
                sql.AppendLine("    And EntSaiEmpAplic.Conta_es = ReconhecimentoControleFinanceiro.ContaEs_rcf")
                sql.AppendLine("    And EntSaiEmpAplic.Num_es = ReconhecimentoControleFinanceiro.NumEs_rcf")
                sql.AppendLine("    And EntSaiEmpAplic.EntSai_es = ReconhecimentoControleFinanceiro.EntSaiEs_rcf")
                sql.AppendLine("INNER Join ReconhecimentoJurosObra")
                sql.AppendLine("          On ReconhecimentoJurosObra.Num_RJO = ReconhecimentoControleFinanceiro.NumRJO_rcf")
                sql.AppendLine($"WHERE Empresa_es = {paramsDto.Empresa} ")
                sql.AppendLine($" And Banco_es = {paramsDto.Banco}")
                sql.AppendLine($" And Conta_es = '{EscaparTextoSql(paramsDto.Conta)}'")
                sql.AppendLine($" And EntSai_es = 1")
                sql.AppendLine($" And Valor_es = {paramsDto.Valor.ToString.Replace(",", ".")}")
                ' The due date text is parsed with the current culture and rewritten as
                ' month/day/year, so it compares with DT_VENCIMENTO_RJO regardless of how it was
                ' stored in the DTO.
                sql.AppendLine($" And DT_VENCIMENTO_RJO = '{DateTime.Parse(paramsDto.ReconhecimentoJurosObra.DT_VENCIMENTO_RJO).ToString("MM/dd/yyyy")}'")
                sql.AppendLine(" And PossuiLink_es = 0")
                sql.AppendLine(" And VendaParcelaGerada_rcf = 1")
                sql.AppendLine(" And NumVendaGerada_rcf IS NOT NULL")
                sql.AppendLine($" And NU_CONTRATO_RJO = '{EscaparTextoSql(paramsDto.NumeroContrato)}'")

                repReconhecimentoControleFinanceiro.LoadFromSqlRepository(sql.ToString(), Nothing)
                ' When matched, the destination comes from the generated-sale columns of the
                ' control record instead of from ContasReceber.
                If repReconhecimentoControleFinanceiro.RowCount = 1 Then 'se achar 1, está ok; 0 ou mais de 1 significa que não há como diferenciar as vendas
                    paramsDto.EmpresaVendaDestino = repReconhecimentoControleFinanceiro.GetInfoData.EmpVendaGerada_rcf
                    paramsDto.ObraVendaDestino = repReconhecimentoControleFinanceiro.GetInfoData.ObraVendaGerada_rcf
                    paramsDto.NumeroVendaDestino = repReconhecimentoControleFinanceiro.GetInfoData.NumVendaGerada_rcf
                    paramsDto.TipoParcDestino = repReconhecimentoControleFinanceiro.TipoParcVendaGerada_rcf
                    paramsDto.NumParcDestino = repReconhecimentoControleFinanceiro.NumParcVendaGerada_rcf
                    paramsDto.NumParcGerDestino = repReconhecimentoControleFinanceiro.NumParcGerVendaGerada

                    Return True
                ElseIf Not BuscaConfiguracaoDeReconhecimento(paramsDto) Then
                    GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsDto, EnumeradoresVenda.TipoOcorrenciaLogJurosObra.ERRO_ReconhecimentoJurosObraAbortadoPorConfiguracao, ""))

                    Return False
                Else
                    'VALIDA SE EXISTE ALGUMA VENDA JA COM RECONHECIMENTO JUROS OBRA
                    If paramsDto.ConfiguracaoReconhecimentoJurosObra.UtilizarEmpresaObraVendaPrincipal_crjo Then
                        paramsDto.ConfiguracaoReconhecimentoJurosObra.EmpresaVendaDestino_crjo = paramsDto.EmpresaVendaPrincipal
                        paramsDto.ConfiguracaoReconhecimentoJurosObra.ObraVendaDestino_crjo = paramsDto.ObraVendaPrincipal
                    End If

                    ' The ContasReceber queries below filter on the destination company, obra and
                    ' sale number as they stand after this check.
                    If Not VendaReconhecimentoJurosObraExiste(paramsDto) Then
                        GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsDto, EnumeradoresVenda.TipoOcorrenciaLogJurosObra.ERRO_VendaReconhecimentoJurosObraNaoLocalizada, ""))

                        Return False
                    End If


                    'e ai vai fazer a parada mesmo

                    sql.Clear()
                    ' TOP 1 limits the result to at most one row, so the RowCount test succeeds
                    ' whenever any parcel matches. The ORDER BY then picks the earliest date, and
                    ' within it the lowest parcel number. Parcel types '0', '1', 'A' and 'R' are
                    ' never chosen.
                    sql.AppendLine("SELECT TOP 1 *")
                    sql.AppendLine("FROM ContasReceber")
                    sql.AppendLine($"WHERE Empresa_prc = {paramsDto.EmpresaVendaDestino} ")
                    sql.AppendLine($" And NumVend_prc = {paramsDto.NumeroVendaDestino}")
                    sql.AppendLine($" And Obra_prc = '{EscaparTextoSql(paramsDto.ObraVendaDestino)}'")
                    sql.AppendLine($" And Valor_Prc = {paramsDto.Valor.ToString.Replace(",", ".")}")
                    ' Here the parcel date is matched against the recognition payment date,
                    ' formatted month/day/year the same way as the due date above.
                    sql.AppendLine($" And Data_Prc = '{DateTime.Parse(paramsDto.ReconhecimentoJurosObra.DT_PAGAMENTO_RJO).ToString("MM/dd/yyyy")}'")
                    sql.AppendLine("AND Tipo_Prc NOT IN ('0','1','A','R')")
                    sql.AppendLine("ORDER BY Data_Prc, NumParc_Prc")
                    repContasReceberDestino.LoadFromSqlRepository(sql.ToString(), Nothing)


                    If repContasReceberDestino.RowCount = 1 Then 'se achar 1, está ok
                        paramsDto.EmpresaVendaDestino = repContasReceberDestino.GetInfoData.Empresa_prc
                        paramsDto.ObraVendaDestino = repContasReceberDestino.GetInfoData.Obra_Prc
                        paramsDto.NumeroVendaDestino = repContasReceberDestino.GetInfoData.NumVend_prc
                        paramsDto.TipoParcDestino = repContasReceberDestino.Tipo_Prc
                        paramsDto.NumParcDestino = repContasReceberDestino.NumParc_Prc
                        paramsDto.NumParcGerDestino = repContasReceberDestino.NumParcGer_Prc

                        Return True
                    End If

                    ' Fallback without the date filter: the first open parcel of the sale with the
                    ' same value is taken, in the same date and parcel order.
                    sql.Clear()
                    sql.AppendLine("SELECT TOP 1 *")
                    sql.AppendLine("FROM ContasReceber")
                    sql.AppendLine($"WHERE Empresa_prc = {paramsDto.EmpresaVendaDestino} ")
                    sql.AppendLine($" And NumVend_prc = {paramsDto.NumeroVendaDestino}")
                    sql.AppendLine($" And Obra_prc = '{EscaparTextoSql(paramsDto.ObraVendaDestino)}'")
                    sql.AppendLine($" And Valor_Prc = {paramsDto.Valor.ToString.Replace(",", ".")}")
                    sql.AppendLine("AND Tipo_Prc NOT IN ('0','1','A','R')")
                    sql.AppendLine("ORDER BY Data_Prc, NumParc_Prc")
                    repContasReceberDestino.LoadFromSqlRepository(sql.ToString(), Nothing)

                    If repContasReceberDestino.RowCount = 1 Then 'se achar 1, está ok
                        paramsDto.EmpresaVendaDestino = repContasReceberDestino.GetInfoData.Empresa_prc
                        paramsDto.ObraVendaDestino = repContasReceberDestino.GetInfoData.Obra_Prc
                        paramsDto.NumeroVendaDestino = repContasReceberDestino.GetInfoData.NumVend_prc
                        paramsDto.TipoParcDestino = repContasReceberDestino.Tipo_Prc
                        paramsDto.NumParcDestino = repContasReceberDestino.NumParc_Prc
                        paramsDto.NumParcGerDestino = repContasReceberDestino.NumParcGer_Prc

                        Return True
                    End If

                    'SE NÃO ACHAR >> ERRO
                    GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsDto, EnumeradoresVenda.TipoOcorrenciaLogJurosObra.ERRO_VendaReconhecimentoJurosObraNaoLocalizada, ""))
                    Return False
                End If
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns True when at least one Recebidas row exists for the full destination parcel key,
        ''' meaning the parcel already has a receipt recorded.
        ''' </summary>
        Private Function ParcelaEstaRecebidas(ByRef paramsDto As DTOReconhecimentoFinanceiro) As Boolean
            Dim repRecebidas As New Recebidas
            Try
                repRecebidas.Where.Empresa_rec.Value = paramsDto.EmpresaVendaDestino
                repRecebidas.Where.Obra_Rec.Value = paramsDto.ObraVendaDestino
                repRecebidas.Where.NumVend_Rec.Value = paramsDto.NumeroVendaDestino
                repRecebidas.Where.Tipo_Rec.Value = paramsDto.TipoParcDestino
                repRecebidas.Where.NumParc_Rec.Value = paramsDto.NumParcDestino
                repRecebidas.Where.NumParcGer_Rec.Value = paramsDto.NumParcGerDestino
                ' The six key conditions are combined with AND, so only rows of that exact parcel
                ' count.
                repRecebidas.Query.Load("AND")

                Return repRecebidas.RowCount() > 0
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Doubles each single quote so the value can sit inside a quoted SQL literal, e.g. O'Neil
        ''' becomes O''Neil. Convert.ToString turns Nothing into an empty string, so a missing value
        ''' yields ''.
        ''' </summary>
        Private Shared Function EscaparTextoSql(ByVal valor As Object) As String
            Return Convert.ToString(valor).Replace("'", "''")
        End Function

#End Region

#End Region

    End Class
End Namespace
