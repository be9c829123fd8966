' Part of GerRecebimento that deals with card receipts and with receipts entered against sales
' proposals. It looks up a card terminal by NSU across contract and proposal receipts, checks
' whether an authorization code already exists, and checks whether a proposal card receipt was
' received today. It also deletes a proposal receipt inside the thread's transaction. The deletion
' loads one joined view of the receipt's rows and logs financial-control events. It then walks
' that same view several times, rewinding it before each pass, to delete the dependent rows before
' the payment rows, and finally updates the proposal status and records a comment.
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Cobranca.Services
Imports Newtonsoft.Json
Imports Talledex.UAU.CalculoParcelas
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.ArquivosLayout.Utils
Imports Talledex.Helpers
Imports Talledex.UAU.VendasProxy.CtrlRecebimento
Imports Talledex.UAU.VendasProxy.LancamentoFinanceiro
Imports Talledex.UAU.Cobranca
Imports Talledex.UAU.RegistroRecebiveis
Imports Talledex.UAU.Recebimentos

Namespace Gerenciadores

    Partial Public Class GerRecebimento

        ''' <summary>
        ''' Builds a UNION of two SELECTs over contract card receipts and proposal card receipts.
        ''' Both halves are filtered by the same NSU and by payment type 'T'. Single quotes in the
        ''' NSU are doubled so the value stays inside its SQL string literal. The result may be
        ''' empty when no receipt carries that NSU.
        ''' </summary>
        Public Function RetornaTerminalViculadoNSU(ByVal nsu As String) As UAUADODB.Recordset

            Dim Ge As New RecebePgtoCartao
            Dim Sql As New StringBuilder

            Try

                ' Status_Rpg is aliased to Status_rpc so both halves of the UNION expose the same
                ' column names to the caller.
                Sql.Append(" SELECT NumTerminal_rpc, Modalidade_rpc, TotalParcelas_rpc, Status_Rpg As Status_rpc FROM RecebePgtoCartao ")
                Sql.Append(" INNER JOIN RecebePgto ")
                Sql.Append(" ON RecebePgto.Empresa_rpg = RecebePgtoCartao.Empresa_rpc ")
                Sql.Append(" AND RecebePgto.NumReceb_Rpg = RecebePgtoCartao.NumReceb_rpc ")
                Sql.Append(" AND RecebePgto.NumCont_Rpg = RecebePgtoCartao.NumCont_rpc ")
                Sql.Append(" AND RecebePgto.Tipo_Rpg = RecebePgtoCartao.Tipo_rpc ")
                Sql.Append("     WHERE NSU_rpc = '" & Replace(nsu, "'", "''") & "' ")
                Sql.Append("     AND Tipo_Rpg = 'T' ")
                Sql.Append(" UNION")
                ' Each column is aliased to the name used in the first SELECT. UNION needs
                ' matching column count and order, and it also drops duplicate rows between the
                ' halves.
                Sql.Append(" SELECT NumTerminal_prpc AS NumTerminal_rpc, Modalidade_prpc As Modalidade_rpc, TotalParcelas_prpc As TotalParcelas_rpc, Status_prpg As Status_rpc  FROM PropostaRecebePgtoCartao ")
                Sql.Append(" INNER JOIN PropostaRecebePgto ")
                Sql.Append("     ON  PropostaRecebePgto.Num_prpg = PropostaRecebePgtoCartao.NumPrpg_prpc ")
                Sql.Append(" INNER JOIN PropostaRecebePgtoDiv ")
                Sql.Append("     ON  PropostaRecebePgtoDiv.NumPrpg_rpd = PropostaRecebePgto.Num_prpg ")
                Sql.Append(" INNER JOIN PropostaParcelaRecebida ")
                Sql.Append("     ON  PropostaParcelaRecebida.Num_ppr = PropostaRecebePgtoDiv.NumPpr_rpd ")
                Sql.Append(" INNER JOIN PropostaVenda ")
                Sql.Append("      ON  PropostaVenda.NumProp_pven = PropostaParcelaRecebida.NumProp_ppr ")
                ' Only proposals whose Status_pven equals 2 contribute rows, so receipts of
                ' proposals in any other status are not found by NSU.
                Sql.Append("     WHERE NSU_prpc = '" & Replace(nsu, "'", "''") & "' AND PropostaVenda.Status_pven = 2 ")
                Sql.Append("     AND Tipo_prpg = 'T' ")

                Return Ge.LoadSqlRecordset(Sql.ToString)

            Catch ex As Exception
                ' Rethrows with the original stack trace. The builder and entity need no cleanup
                ' here.
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Looks only in RecebePgtoCartao, the contract card table. An authorization code stored
        ''' only on a proposal card receipt returns False.
        ''' </summary>
        Public Function VerificarCodigoAutorizacaoRepetidoEmVendas(codAutorizacao As String) As Boolean
            Dim ge As New RecebePgtoCartao
            Dim sql As New StringBuilder

            Try

                sql.Append(" SELECT DISTINCT CodAutorizacao_rpc FROM RecebePgtoCartao ")
                sql.Append("     WHERE CodAutorizacao_rpc = '" & Replace(codAutorizacao, "'", "''") & "'")

                ' DISTINCT has no effect on this test: any matching row gives True, and no rows
                ' gives False.
                If ge.LoadSqlRecordset(sql.ToString).RecordCount > 0 Then
                    Return True
                Else
                    Return False
                End If

            Catch ex As Exception

                Throw

            End Try

        End Function

        'Excluir recebimento que veio via portal de vendas da proposta
        Public Sub ExcluirRecebimentoDaProposta(ByVal empresa As Integer, ByVal recebimento As String, ByVal numeroProposta As Integer, ByVal usuarioLogado As String, Optional ByVal CancelaNaAdquirente As Boolean = False, Optional ByVal senhaCancelaCartao As String = "")

            ' Every delete below runs under the thread's TransactionMgr, so a failure anywhere
            ' rolls back all of them together with the events and comment.
            Dim geProp As New PropostaRecebePgto
            Dim ge As New GerPropostaVenda
            Dim tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr
            Dim msgComentario As String

            Try

                tm.BeginTransaction()

                With geProp
                    ' Besides the payment columns, the view carries the keys each deletion pass
                    ' needs: the Div keys, the parcel number and the application keys.
                    .Query.AddResultExpression("PropostaRecebePgto.*")
                    .Query.AddResultColumn("NumPpr_rpd")
                    .Query.AddResultColumn("NumPrpg_rpd")
                    .Query.AddResultColumn("Num_ppr")
                    .Query.AddResultColumn("Empresa_es")
                    .Query.AddResultColumn("Banco_es")
                    .Query.AddResultColumn("Conta_es")
                    .Query.AddResultColumn("Num_es")
                    .Query.AddResultColumn("EntSai_es")

                    .Joins.Add("PropostaRecebePgtoDiv", JoinParameter.enumJoinType.InnerJoin)
                    .Joins("PropostaRecebePgtoDiv").Num_prpg.JoinColumn = "NumPrpg_rpd"
                    .Joins.Add("PropostaParcelaRecebida", JoinParameter.enumJoinType.InnerJoin)
                    .Joins("PropostaParcelaRecebida").AddJoinCondition( _
                        .Joins("PropostaRecebePgtoDiv"), _
                        PropostaRecebePgtoDiv.Parameters.NumPpr_rpd, _
                        WhereParameter.Operand.Equal).JoinColumn = "Num_ppr"

                    ' A left join, so payments with no linked application still load. For those
                    ' rows the _es columns are null and the application passes skip them.
                    .Joins.Add("EntSaiEmpAplicPropostaRecebePgto", JoinParameter.enumJoinType.LeftJoin)
                    .Joins("EntSaiEmpAplicPropostaRecebePgto").Num_prpg.JoinColumn = "Num_prpg"

                    .Where.Empresa_prpg.Operator = WhereParameter.Operand.Equal
                    .Where.Empresa_prpg.Value = empresa
                    ' The receipt number is compared with the Like operand, unlike
                    ' ValidaRecebimentoCartaoNoDia, which uses Equal.
                    .Where.NumReceb_prpg.Operator = WhereParameter.Operand.Like
                    .Where.NumReceb_prpg.Value = recebimento

                    .Query.Load()
                End With

                ' When no row matches, nothing is deleted, no event or comment is written, and the
                ' empty transaction is still committed.
                If geProp.DefaultView.EOF = False Then

                    'grava e-vento de exclusão controle financeiro
                    GravarEventosExclusaoControleFinanceiro(empresa, recebimento, usuarioLogado)

                    'Exclui Aplicações
                    Using geAplicPropostaRecebePgto As New EntSaiEmpAplicPropostaRecebePgto()
                        ' Each pass calls MoveFirst because the previous loop leaves the cursor at
                        ' EOF. The link rows in EntSaiEmpAplicPropostaRecebePgto are removed in
                        ' this pass, before the EntSaiEmpAplic entries they refer to.
                        geProp.DefaultView.MoveFirst()
                        Do While geProp.DefaultView.EOF = False

                            ' Concatenating "" turns a null value into an empty string. Rows whose
                            ' left join found no application therefore fail this test and are
                            ' skipped.
                            If geProp.DefaultView.Fields.Item("Empresa_es").Value & "" <> "" Then
                                geAplicPropostaRecebePgto.Delete( _
                                    geProp.DefaultView.Fields.Item("Banco_es").Value, _
                                    geProp.DefaultView.Fields.Item("Conta_es").Value, _
                                    geProp.DefaultView.Fields.Item("Empresa_es").Value, _
                                    geProp.DefaultView.Fields.Item("EntSai_es").Value, _
                                    geProp.DefaultView.Fields.Item("Num_es").Value, _
                                    geProp.DefaultView.Fields.Item("Num_prpg").Value)
                            End If

                            geProp.DefaultView.MoveNext()
                        Loop
                    End Using

                    Using geAplic As New EntSaiEmpAplic()
                        geProp.DefaultView.MoveFirst()
                        Do While geProp.DefaultView.EOF = False

                            If geProp.DefaultView.Fields.Item("Empresa_es").Value & "" <> "" Then
                                ' Uses the same application key as the previous pass, minus the
                                ' proposal payment number.
                                geAplic.Delete( _
                                    geProp.DefaultView.Fields.Item("Banco_es").Value, _
                                    geProp.DefaultView.Fields.Item("Conta_es").Value, _
                                    geProp.DefaultView.Fields.Item("Empresa_es").Value, _
                                    geProp.DefaultView.Fields.Item("EntSai_es").Value, _
                                    geProp.DefaultView.Fields.Item("Num_es").Value)
                            End If

                            geProp.DefaultView.MoveNext()
                        Loop
                    End Using

                    'Exclui de PropostaRecebePgtoDiv
                    Using geDiv As New PropostaRecebePgtoDiv()
                        geProp.DefaultView.MoveFirst()
                        Do While geProp.DefaultView.EOF = False

                            ' The inner joins give one view row per Div row, so each row deletes
                            ' exactly its own Div link.
                            geDiv.Delete( _
                                geProp.DefaultView.Fields.Item("NumPpr_rpd").Value, _
                                geProp.DefaultView.Fields.Item("NumPrpg_rpd").Value)

                            geProp.DefaultView.MoveNext()
                        Loop
                    End Using

                    'Exclui PropostaParcelaRecebida
                    Using gePpr As New PropostaParcelaRecebida()
                        geProp.DefaultView.MoveFirst()
                        Do While geProp.DefaultView.EOF = False
                            gePpr.Delete(geProp.DefaultView.Fields.Item("Num_ppr").Value)
                            geProp.DefaultView.MoveNext()
                        Loop
                    End Using

                    'Exclui Card
                    ExcluirRecebimentoCartaoDaProposta(geProp, CancelaNaAdquirente, senhaCancelaCartao)

                    ' The parameter is reused to collect the deleted receipt numbers for the
                    ' comment. For example, rows 15 and 16 build "15,16,", which is trimmed below.
                    recebimento = ""
                    Using gePgto As New PropostaRecebePgto
                        geProp.DefaultView.MoveFirst()
                        Do While geProp.DefaultView.EOF = False
                            recebimento += geProp.DefaultView.Fields.Item("NumReceb_prpg").Value & ","
                            gePgto.Delete(geProp.DefaultView.Fields.Item("Num_prpg").Value)
                            geProp.DefaultView.MoveNext()
                        Loop
                    End Using

                    ' Only a Concluida proposal is moved back to AguardandoLiberacaoFaturamento. A
                    ' proposal in any other status keeps it.
                    If ge.ConsultarStatusPropostaVenda(numeroProposta).Status_pven = GerPropostaVenda.EnumStatusProposta.Concluida Then
                        ge.AlterarStatusPropostaVenda(GerPropostaVenda.EnumStatusProposta.AguardandoLiberacaoFaturamento, numeroProposta)
                    End If

                    Using gerAnexo As New GerAnexo()
                        ' Drops the trailing comma added by the collection loop, e.g. "15,16,"
                        ' becomes "15,16". An empty string is left as it is.
                        If Trim(recebimento) & "" <> "" Then
                            recebimento = Left(recebimento, Len(recebimento) - 1)
                        End If

                        msgComentario = "Foi realizada a exclusão do(s) recebimento(s): " & recebimento & ", referente a proposta " & numeroProposta & ", da empresa " & empresa & "."
                        ' The comment is keyed by the upper-cased text "PROPOSTAVENDA " followed
                        ' by the proposal number. The same key is used to refresh the attachment
                        ' links on the next line.
                        gerAnexo.InserirComentario(GerAnexo.TipoComentario.Observacao_Sistema, UCase("PROPOSTAVENDA " & numeroProposta), msgComentario, Date.Now, usuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.PorLicenca, Nothing)
                        gerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PROPOSTAVENDA " & numeroProposta), empresa, True)
                    End Using


                End If

                ' Commits only after every pass, the status change and the comment have succeeded.
                tm.CommitTransaction()

            Catch ex As Exception

                ' Rolls back everything done since BeginTransaction, then rethrows so the caller
                ' sees the original error.
                tm.RollbackTransaction()

                Throw

            End Try

        End Sub

        ''' <summary>
        ''' Called before any row is deleted, so it reads the reconciled entries as they stand
        ''' before the exclusion. It writes one "Exclusão" event under "Concil Bancária" / "Controle
        ''' Financeiro" for each entry returned by RetornarRecebimentoConciliadoProposta.
        ''' </summary>
        Private Sub GravarEventosExclusaoControleFinanceiro(ByVal empresa As Integer, ByVal recebimento As String, ByVal usuario As String)

            Dim ger As New GerEventos
            Dim geEntSaiEmpAplic As New EntSaiEmpAplic
            Dim eventoInfo As EventosInfo

            Dim descricao As String

            Try

                geEntSaiEmpAplic = RetornarRecebimentoConciliadoProposta(empresa, recebimento)

                While geEntSaiEmpAplic.DefaultView.EOF = False

                    ' The description joins bank, account, entry number and value rounded to two
                    ' decimals. For example, bank 1, account 22, entry 305 and value 100.456 give
                    ' "Entrada-1-22-305-100.46".
                    descricao = "Entrada-" & geEntSaiEmpAplic.DefaultView.Fields.Item("Banco_es").Value & "-" & geEntSaiEmpAplic.DefaultView.Fields.Item("Conta_es").Value & "-" & geEntSaiEmpAplic.DefaultView.Fields.Item("Num_es").Value & "-" & Math.Round(geEntSaiEmpAplic.DefaultView.Fields.Item("Valor_es").Value, 2)

                    ' Date.Today supplies the event date without a time part, and Date.Now
                    ' supplies the full timestamp.
                    eventoInfo = New EventosInfo(descricao, "Concil Bancária", Date.Today, Date.Now, "Exclusão", usuario, "Controle Financeiro", "")

                    ger.InserirEventos(eventoInfo)

                    geEntSaiEmpAplic.MoveNext()

                End While

            Catch ex As Exception

                Throw

            End Try

        End Sub

        ''' <summary>
        ''' Returns True when the given company and receipt number have a proposal payment of type
        ''' 'T' whose received parcel date equals today.
        ''' </summary>
        Public Function ValidaRecebimentoCartaoNoDia(ByVal empresa As Integer, ByVal recebimento As Integer) As Boolean

            Dim gePropostaRecebePgto As New PropostaRecebePgto

            Try

                With gePropostaRecebePgto

                    ' The two inner joins reach PropostaParcelaRecebida, which holds the Data_ppr
                    ' column that the extra condition below tests.
                    .Joins.Add("PropostaRecebePgtoDiv", JoinParameter.enumJoinType.InnerJoin)
                    .Joins("PropostaRecebePgtoDiv").Num_prpg.JoinColumn = "NumPrpg_rpd"
                    .Joins.Add("PropostaParcelaRecebida", JoinParameter.enumJoinType.InnerJoin)
                    .Joins("PropostaParcelaRecebida").AddJoinCondition( _
                        .Joins("PropostaRecebePgtoDiv"), _
                        PropostaRecebePgtoDiv.Parameters.NumPpr_rpd, _
                        WhereParameter.Operand.Equal).JoinColumn = "Num_ppr"

                    .Where.Empresa_prpg.Operator = WhereParameter.Operand.Equal
                    .Where.Empresa_prpg.Value = empresa
                    .Where.NumReceb_prpg.Operator = WhereParameter.Operand.Equal
                    .Where.NumReceb_prpg.Value = recebimento
                    .Where.Tipo_prpg.Operator = WhereParameter.Operand.Equal
                    .Where.Tipo_prpg.Value = "T"
                    ' Today's date is passed as a "yyyy-MM-dd" string with the Equal operand, so
                    ' it stands for midnight of today. A Data_ppr is only equal to it when it
                    ' holds that date with no time of day.
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Data_ppr", System.Data.SqlDbType.DateTime, WhereParameter.Operand.Equal, Date.Now.ToString("yyyy-MM-dd"))

                    .Query.Load()

                    ' Any matching row gives True, and an empty result gives False.
                    Return .DefaultView.RecordCount > 0

                End With

            Catch ex As Exception

                Throw

            End Try

        End Function

    End Class

End Namespace
