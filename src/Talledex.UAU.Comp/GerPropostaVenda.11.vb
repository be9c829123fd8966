' Data access for sales proposals. One method builds raw SQL that returns the payment splits
' recorded against a single installment, together with their bank entries, card data and card-fee
' entries. The other methods read, write or delete rows of PropostaLogParc, PropostaComissao and
' PropostaComissaoParcelamento through repository entities. Each method creates its own entity or
' StringBuilder, so no state is shared between calls. Every method wraps its work in a Try whose
' Catch ends in a bare Throw, which passes the exception to the caller with its original stack
' trace.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerPropostaVenda

    ''' <summary>
    ''' Buscar dados de recebimentos de uma parcela de propostas
    ''' </summary>
    ''' <param name="numeroProposta">Número da proposta</param>
    ''' <param name="numeroParcela">Número da parcela</param>
    ''' <param name="numeroParcelaGeral">Número da parcela geral</param>
    ''' <param name="tipoParcela">Tipo da parcela</param>
    ''' <returns>Recordset populado</returns>
    Public Function BuscarDadosRecebimentosDaParcelaDaProposta(numeroProposta As Integer,
                                                               numeroParcela As Integer,
                                                               numeroParcelaGeral As Integer,
                                                               tipoParcela As String) As UAUADODB.Recordset
        Try
            ' This entity is used only for its LoadSqlRecordset call at the end; none of its own
            ' fields are set.
            Dim recebePagamentoDive As New RecebePgtoDiv
            Dim sql As New StringBuilder
            ' The select list mixes columns from the split, the payment, the received installment,
            ' the proposal, the bank entry, the account, the card data and the card-fee entry, all
            ' of which the joins below bring in.
            sql.AppendLine("SELECT PropostaVenda.Empresa_pven, PropostaVenda.Obra_pven, PropostaVenda.NumProp_pven, PropostaParcelaRecebida.NumParc_ppr, ")
            sql.AppendLine("        PropostaParcelaRecebida.NumParcGer_ppr, PropostaParcelaRecebida.Tipo_ppr, PropostaRecebePgtoDiv.PercentValor_rpd, PropostaRecebePgto.ProrrogaChq_prpg, ")
            sql.AppendLine("        PropostaRecebePgto.DescTit_prpg, PropostaRecebePgto.Tipo_prpg, PropostaRecebePgto.NumCont_prpg, EntSaiEmpAplic.Empresa_es, ")
            ' The branch comes from CCorrente but is aliased Agencia_es, so the recordset exposes
            ' it under the same naming as the EntSaiEmpAplic columns around it.
            sql.AppendLine("        EntSaiEmpAplic.Banco_es, EntSaiEmpAplic.Conta_es, CCorrente.Agencia_banco AS Agencia_es, EntSaiEmpAplic.Num_es, EntSaiEmpAplic.EntSai_es, ")
            sql.AppendLine("        EntSaiEmpAplic.Obra_es, EntSaiEmpAplic.Data_es, EntSaiEmpAplic.Usuario_es, EntSaiEmpAplic.Valor_es, EntSaiEmpAplic.Natureza_es, ")
            sql.AppendLine("        EntSaiEmpAplic.Cap_es, EntSaiEmpAplic.MesPL_es, EntSaiEmpAplic.NumDoc_es, EntSaiEmpAplic.Emissao_es, EntSaiEmpAplic.HistLanc_es, EntSaiEmpAplic.CategMovFin_es, ")
            sql.AppendLine("        EntSaiEmpAplic.DataCad_es, PropostaRecebePgto.DataConciliacao_prpg, PropostaRecebePgto.Cheque_prpg, PropostaRecebePgto.BancoChq_prpg, PropostaRecebePgto.AgenciaChq_prpg, ")
            sql.AppendLine("        PropostaRecebePgto.ContaChq_prpg, PropostaRecebePgto.DataCad_prpg, PropostaRecebePgto.UserResp_prpg, PropostaRecebePgto.User_prpg, PropostaRecebePgto.DataDev_prpg, ")
            sql.AppendLine("        PropostaRecebePgtoDiv.PercentPrinc_rpd, PropostaRecebePgtoDiv.PercentCorr_rpd, PropostaRecebePgtoDiv.PercentCorrEmb_rpd, PropostaRecebePgtoDiv.PercentCorrAtr_rpd, ")
            sql.AppendLine("        PropostaRecebePgtoDiv.PercentJurComp_rpd, PropostaRecebePgtoDiv.PercentJurCompEmb_rpd, PropostaRecebePgtoDiv.PercentJurAtr_rpd, PropostaRecebePgtoDiv.PercentMultaAtr_rpd, ")
            sql.AppendLine("        PropostaRecebePgtoDiv.PercentAcres_rpd, PropostaRecebePgtoDiv.PercentDesc_rpd, PropostaRecebePgtoDiv.PercentDescAntec_rpd, PropostaRecebePgtoDiv.PercentDescontoCusta_rpd, ")
            sql.AppendLine("        PropostaRecebePgtoDiv.PercentDescontoImposto_rpd, PropostaRecebePgtoDiv.PercentDescontoCondicional_rpd, PropostaRecebePgtoDiv.PercentTaxaBol_rpd, PropostaRecebePgtoDiv.HistLancRec_rpd, ")
            sql.AppendLine("        PropostaRecebePgtoCartao.NumTerminal_prpc, PropostaRecebePgtoCartao.NSU_prpc, PropostaRecebePgtoCartao.CodAutorizacao_prpc, PropostaRecebePgtoCartao.ValorTaxaCartao_prpc, ")
            ' TaxaCartao is a second copy of EntSaiEmpAplic. Its Num_es and EntSai_es are aliased
            ' so they don't collide with the same-named columns of the main bank entry in the
            ' recordset.
            sql.AppendLine("        PropostaRecebePgtoCartao.Modalidade_prpc, PropostaRecebePgtoCartao.TotalParcelas_prpc, PropostaRecebePgtoCartao.NumResumoVenda_prpc, TaxaCartao.Num_es AS NumEsTaxaCartao, ")
            sql.AppendLine("        TaxaCartao.EntSai_es AS EntSaiTaxaCartao, PropostaRecebePgtoDiv.ValorPrincipalPrice_rpd, PropostaRecebePgtoDiv.ValorJurosPrice_rpd, PropostaRecebePgtoCartao.NumReferencia_prpc, PropostaRecebePgto.UserResp_prpg, ")
            sql.AppendLine("        PropostaRecebePgtoDiv.NumMdr_rpd ")
            ' PropostaRecebePgtoDiv drives the query. A split is returned only if its payment, its
            ' received installment and that installment's proposal all exist, because those three
            ' joins are inner.
            sql.AppendLine("FROM   PropostaRecebePgtoDiv ")
            sql.AppendLine("INNER JOIN PropostaRecebePgto ")
            sql.AppendLine("        ON  PropostaRecebePgto.Num_prpg = PropostaRecebePgtoDiv.NumPrpg_rpd ")
            sql.AppendLine("INNER JOIN PropostaParcelaRecebida ")
            sql.AppendLine("        ON  PropostaParcelaRecebida.Num_ppr = PropostaRecebePgtoDiv.NumPpr_rpd ")
            sql.AppendLine("INNER JOIN PropostaVenda ")
            sql.AppendLine("        ON  PropostaVenda.NumProp_pven = PropostaParcelaRecebida.NumProp_ppr ")
            ' The remaining joins are left joins, so a payment with no linked bank entry, account
            ' or card data still appears, with those columns null. If the link table holds several
            ' entries for one payment, the split row is repeated once per entry.
            sql.AppendLine("LEFT JOIN EntSaiEmpAplicPropostaRecebePgto ")
            sql.AppendLine("        ON  EntSaiEmpAplicPropostaRecebePgto.Num_prpg = PropostaRecebePgto.Num_prpg ")
            ' A bank entry is matched on all five key parts (company, bank, account, number,
            ' in/out), copied from the link row.
            sql.AppendLine("LEFT JOIN EntSaiEmpAplic ")
            sql.AppendLine("        ON  EntSaiEmpAplic.Empresa_es = EntSaiEmpAplicPropostaRecebePgto.Empresa_es ")
            sql.AppendLine("        AND EntSaiEmpAplic.Banco_es = EntSaiEmpAplicPropostaRecebePgto.Banco_es ")
            sql.AppendLine("        AND EntSaiEmpAplic.Conta_es = EntSaiEmpAplicPropostaRecebePgto.Conta_es ")
            sql.AppendLine("        AND EntSaiEmpAplic.Num_es = EntSaiEmpAplicPropostaRecebePgto.Num_es ")
            sql.AppendLine("        AND EntSaiEmpAplic.EntSai_es = EntSaiEmpAplicPropostaRecebePgto.EntSai_es ")
            sql.AppendLine("LEFT JOIN CCorrente ")
            sql.AppendLine("        ON  CCorrente.Empresa_banco = EntSaiEmpAplic.Empresa_es ")
            sql.AppendLine("        AND CCorrente.Numero_banco = EntSaiEmpAplic.Banco_es ")
            sql.AppendLine("        AND CCorrente.Conta_banco = EntSaiEmpAplic.Conta_es ")
            ' Card data hangs off the payment, and its fee entry is found through the same
            ' five-part key stored on the card row.
            sql.AppendLine("LEFT JOIN PropostaRecebePgtoCartao ")
            sql.AppendLine("        ON  PropostaRecebePgtoCartao.NumPrpg_prpc = PropostaRecebePgto.Num_prpg ")
            sql.AppendLine("LEFT JOIN EntSaiEmpAplic  AS TaxaCartao ")
            sql.AppendLine("        ON  TaxaCartao.Empresa_es = PropostaRecebePgtoCartao.Empresa_prpc ")
            sql.AppendLine("        AND TaxaCartao.Banco_es = PropostaRecebePgtoCartao.Banco_prpc ")
            sql.AppendLine("        AND TaxaCartao.Conta_es = PropostaRecebePgtoCartao.Conta_prpc ")
            sql.AppendLine("        AND TaxaCartao.Num_es = PropostaRecebePgtoCartao.NumEs_prpc ")
            sql.AppendLine("        AND TaxaCartao.EntSai_es = PropostaRecebePgtoCartao.EntSai_prpc ")
            ' AppendFormat adds no line break. The multi-line literal carries a newline and indent
            ' into the SQL, which the database reads as whitespace. The integers are formatted
            ' straight into the text. In tipoParcela each quote is doubled, so A'B becomes the
            ' literal 'A''B'.
            sql.AppendFormat("WHERE  PropostaParcelaRecebida.NumProp_ppr = {0} AND PropostaParcelaRecebida.NumParc_ppr = {1}
                                    AND PropostaParcelaRecebida.NumParcGer_ppr = {2} AND PropostaParcelaRecebida.Tipo_ppr = '{3}'",
                                    numeroProposta,
                                    numeroParcela,
                                    numeroParcelaGeral,
                                    Replace(tipoParcela, "'", "''"))
            ' The leading space keeps ORDER BY from running into the closing quote of the type
            ' literal, since the WHERE text ends without a line break.
            sql.AppendLine(" ORDER BY   PropostaParcelaRecebida.NumParc_ppr")
            ' The finished text runs as one statement, and the recordset it yields is returned
            ' unchanged.
            Return recebePagamentoDive.LoadSqlRecordset(sql.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Insere um registro na tabela PropostaLogParc
    ''' </summary>
    Public Sub InserirPropostaLogParc(Info As Repositorio.PropostaLogParcInfo)
        Try
            ' A new entity is built on each call. Info carries the values for the row to insert.
            Dim Entity As Repositorio.PropostaLogParc = New Repositorio.PropostaLogParc
            Entity.Insert(Info)
        Catch Ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera um registro na tabela PropostaLogParc
    ''' </summary>
    Public Sub AlterarPropostaLogParc(Info As Repositorio.PropostaLogParcInfo)
        Try
            ' Like the insert, this builds a fresh entity and passes Info to Alter, so the values
            ' to change come entirely from Info.
            Dim Entity As Repositorio.PropostaLogParc = New Repositorio.PropostaLogParc
            Entity.Alter(Info)
        Catch Ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Consulta os registros da tabela PropostaLogParc
    ''' </summary>
    Public Function ConsultarPropostaLogParc(numProposta As Integer, Optional tipo As String = "") As Repositorio.PropostaLogParc
        Try
            Dim qry As Repositorio.PropostaLogParc = New Repositorio.PropostaLogParc
            ' The select list is built explicitly: the log's own columns, every column of
            ' TipoVenc, two plain names resolved from the joined Obras and Indices tables, and two
            ' computed percentages.
            With qry
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.NumProp_plp)
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.NumParam_plp)
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.TipoPar_plp)
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.NumParc_plp)
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.Valor_plp)
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.CodTv_plp)
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.IdxReaj_plp)
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.Amort_plp)
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.BeginEnd_plp)
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.DataParc_plp)
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.DataJuros_plp)
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.DataReaj_plp)
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.DtJurosComJuros_plp)
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.GrupoIdx_plp)
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.TipoValor_plp)
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.DataSegJuros_plp)
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.CarenciaAtraso_plp)
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.CarenciaAtrasoCorrecao_plp)
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.CobrarJurosProRata_plp)
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.CobrarJurosProRataPrimeiroMes_plp)
                .Query.AddResultColumn(PropostaLogParc.ColumnNames.Competencia_plp)
                .Query.AddResultExpression("TipoVenc.*")
                .Query.AddResultColumn("ValidaFeriado_Obr")
                .Query.AddResultColumn("Tipo_idx")
                ' Each percentage is multiplied by 100 and returned under its original column
                ' name, with NULL read as 0. A stored 0.015 comes back as 1.5, and a NULL comes
                ' back as 0.
                .Query.AddResultExpression("COALESCE(PorcJuros_plp, 0) * 100", PropostaLogParc.ColumnNames.PorcJuros_plp)
                .Query.AddResultExpression("COALESCE(PorcSegJuros_plp, 0) * 100", PropostaLogParc.ColumnNames.PorcSegJuros_plp)

                ' All five joins are inner. A log row whose due type, index, installment type,
                ' proposal or works has no match is left out of the result.
                .Joins.Add("TipoVenc", JoinParameter.enumJoinType.Inner)
                .Joins("TipoVenc").CodTv_plp.JoinColumn = TipoVenc.ColumnNames.Cod_tv
                .Query.Joins("TipoVenc").AddResultColumnFromJoinedTable(TipoVenc.ColumnNames.Descr_tv)
                .Joins.Add("Indices", JoinParameter.enumJoinType.Inner)
                .Joins("Indices").IdxReaj_plp.JoinColumn = Repositorio.Indices.ColumnNames.Cod_idx
                .Query.Joins("Indices").AddResultColumnFromJoinedTable(Repositorio.Indices.ColumnNames.Descr_idx)
                .Joins.Add("Parcelas", JoinParameter.enumJoinType.Inner)
                .Joins("Parcelas").TipoPar_plp.JoinColumn = Repositorio.Parcelas.ColumnNames.Tipo_par
                .Query.Joins("Parcelas").AddResultColumnFromJoinedTable(Repositorio.Parcelas.ColumnNames.Descricao_par)
                .Joins.Add("PropostaVenda", JoinParameter.enumJoinType.Inner)
                .Joins("PropostaVenda").NumProp_plp.JoinColumn = PropostaVenda.ColumnNames.NumProp_pven
                .Joins.Add("Obras", JoinParameter.enumJoinType.Inner)
                ' Obras is joined on two columns taken from the PropostaVenda join (company and
                ' works code), so this must follow the PropostaVenda join added just above.
                .Joins("Obras").AddJoinCondition(.Joins("PropostaVenda"), PropostaVenda.Parameters.Empresa_pven, WhereParameter.Operand.Equal).JoinColumn = Obras.ColumnNames.Empresa_obr
                .Joins("Obras").AddJoinCondition(.Joins("PropostaVenda"), PropostaVenda.Parameters.Obra_pven, WhereParameter.Operand.Equal).JoinColumn = Obras.ColumnNames.Cod_obr

                .Where.NumProp_plp.Operator = WhereParameter.Operand.Equal
                .Where.NumProp_plp.Value = numProposta

                ' A tipo that is Nothing or empty adds no type filter, and every log row of the
                ' proposal is returned.
                If Not String.IsNullOrEmpty(tipo) Then
                    .Where.TipoPar_plp.Operator = WhereParameter.Operand.Equal
                    .Where.TipoPar_plp.Value = tipo
                End If

                ' Rows come back in ascending NumParam_plp order.
                .Query.AddOrderBy(PropostaLogParc.ColumnNames.NumParam_plp, WhereParameter.Dir.ASC)

                ' Load runs the query and fills qry, which is returned as the result set for the
                ' caller to walk.
                .Query.Load()
            End With

            Return qry
        Catch Ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Exclui linha da tabela PropostaLogParc
    ''' </summary>
    ''' <param name="numProposta">Numero PK da proposta</param>
    ''' <param name="isRenegociacao">Mantém as parcelas que já possuem recebimento</param>
    Public Sub ExcluirPropostaLogParcPorNumProposta(numProposta As Integer, Optional isRenegociacao As Boolean = False)
        Try
            Dim entity As New PropostaLogParc
            Dim sql As String = ""
            ' In renegotiation mode, log rows are left-joined to received installments on proposal
            ' and type. Only rows that found no receipt (Num_ppr IS NULL) are deleted. The match
            ' ignores installment number, so one receipt keeps every log row of its type. For
            ' example, proposal 10 has log rows of types E and M and one receipt of type M: only
            ' the E rows are deleted.
            If isRenegociacao Then
                sql = "DELETE PropostaLogParc "
                sql += "FROM PropostaLogParc "
                sql += "LEFT JOIN PropostaParcelaRecebida "
                sql += "   ON PropostaParcelaRecebida.NumProp_ppr = PropostaLogParc.NumProp_plp "
                sql += "   AND PropostaParcelaRecebida.Tipo_ppr = PropostaLogParc.TipoPar_plp "
                ' numProposta is an Integer, so the formatted text holds only digits and an
                ' optional minus sign.
                sql += String.Format("WHERE PropostaLogParc.NumProp_plp = {0} ", numProposta)
                sql += "   AND PropostaParcelaRecebida.Num_ppr IS NULL; "
            Else
                ' Without renegotiation, every log row of the proposal is deleted, whatever has
                ' been received.
                sql = "DELETE FROM PropostaLogParc "
                sql += String.Format("WHERE PropostaLogParc.NumProp_plp = {0}; ", numProposta)
            End If
            ' The text runs as one statement through a fresh entity, and nothing is loaded back.
            entity.ExecuteSql(sql)

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This deletes the log rows of one proposal that have one installment type. Quotes in tipo are
    ''' doubled before it is placed in the literal, so the value is compared as written.
    ''' </summary>
    Public Sub ExcluirPropostaLogParcPorPropostaTipo(numProposta As Integer, tipo As String)
        Try
            Dim entity As New PropostaLogParc
            Dim sql As String = String.Format("DELETE FROM PropostaLogParc WHERE NumProp_plp = {0} AND TipoPar_plp = '{1}'; ", numProposta, Replace(tipo, "'", "''"))
            entity.ExecuteSql(sql)

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Insere um registro na tabela PropostaComissao
    ''' </summary>
    Public Sub InserirPropostaComissao(Info As Repositorio.PropostaComissaoInfo)
        Try
            Dim Entity As Repositorio.PropostaComissao = New Repositorio.PropostaComissao
            Entity.Insert(Info)
        Catch Ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera um registro na tabela PropostaComissao
    ''' </summary>
    Public Sub AlterarPropostaComissao(Info As Repositorio.PropostaComissaoInfo)
        Try
            Dim Entity As Repositorio.PropostaComissao = New Repositorio.PropostaComissao
            Entity.Alter(Info)
        Catch Ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Consulta os registros da tabela PropostaComissao
    ''' </summary>
    Public Function ConsultarPropostaComissao(NumProp_psc As Integer) As Repositorio.PropostaComissao
        Try
            Dim qry As Repositorio.PropostaComissao = New Repositorio.PropostaComissao
            With qry
                ' Both joins are left outer, so a commission whose person or role code has no
                ' match is still returned, with a null name or description.
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.LeftOuter)
                .Joins("Pessoas").CodPes_pcs.JoinColumn = Pessoas.ColumnNames.Cod_pes
                .Query.Joins("Pessoas").AddResultColumnFromJoinedTable(Pessoas.ColumnNames.Nome_pes)

                .Joins.Add("Cargos", JoinParameter.enumJoinType.LeftOuter)
                .Joins("Cargos").CodCad_pcs.JoinColumn = Cargos.ColumnNames.Cod_cad
                .Query.Joins("Cargos").AddResultColumnFromJoinedTable(Cargos.ColumnNames.Descr_cad)

                .Where.NumProp_pcs.Operator = WhereParameter.Operand.Equal
                .Where.NumProp_pcs.Value = NumProp_psc
                ' Commissions come back in ascending Num_pcs order after being filtered to the one
                ' proposal.
                .Query.AddOrderBy(PropostaComissao.ColumnNames.Num_pcs, WhereParameter.Dir.ASC)

                .Query.Load()
            End With

            Return qry
        Catch Ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Consultar valor da proposta de comissão
    ''' </summary>
    ''' <param name="EnumTipoPgto">Tipo de comissão</param>
    ''' <param name="NumProp_pcs">Numero PK da proposta</param>
    ''' <returns>Valor total de acordo com filtro aplicado</returns>
    Public Function ConsultarValorPropostaComissao(EnumTipoPgto As EnumTipoPgtoComissao, NumProp_pcs As Integer) As Double
        Try

            Dim PropostaComissao As New PropostaComissao
            With PropostaComissao
                ' The load returns a single row holding the sum of ValComissao_pcs over every
                ' commission that passes the filters below.
                .Aggregate.ValComissao_pcs.Function = AggregateParameter.Func.Sum
                'filtros
                .Where.NumProp_pcs.Operator = WhereParameter.Operand.Equal
                .Where.NumProp_pcs.Value = NumProp_pcs
                ' Direta filters TipoPgto_pcs to 0 and Indireta to 1. There is no Case Else, so
                ' any other enum value leaves the type unfiltered and sums all commissions of the
                ' proposal.
                Select Case EnumTipoPgto
                    Case EnumTipoPgtoComissao.Direta
                        .Where.TipoPgto_pcs.Operator = WhereParameter.Operand.Equal
                        .Where.TipoPgto_pcs.Value = 0
                    Case EnumTipoPgtoComissao.Indireta
                        .Where.TipoPgto_pcs.Operator = WhereParameter.Operand.Equal
                        .Where.TipoPgto_pcs.Value = 1
                End Select

                .Query.Load()
            End With

            ' The sum is read from the first row of DefaultView and converted by Dbl. For example,
            ' Direta rows of 100 and 250 give 350.
            Return MetodosGerais.Dbl(PropostaComissao.DefaultView.Fields("ValComissao_pcs").Value)
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Consultar status das propostas
    ''' </summary>
    ''' <param name="listaStatus">Lista de status concatenadas com virgulas</param>
    ''' <returns>Listagem de propostas</returns>
    Public Function ConsultarPropostaStatus(listaStatus As String, empresa As Short, obra As String) As Repositorio.PropostaVenda
        Try
            Dim proposta As New Repositorio.PropostaVenda
            With proposta
                ' Each CASE turns a code into text of the form "code - label". Codes not listed,
                ' such as TipoVenda 3, get NULL because there is no ELSE.
                .Query.AddResultExpression("CASE TipoVenda_pven When 0 Then '0 - Venda' WHEN 1 THEN '1 - Aluguel' WHEN 2 THEN '2 - Aluguel garantido' WHEN 5 THEN '5 - Aluguel shopping' END AS TipoProposta_pven")
                .Query.AddResultExpression("CASE Status_pven WHEN 1 THEN '1 - Ativa' WHEN 2 THEN '2 - Confirmada' WHEN 3 THEN '3 - Expirada' WHEN 4 THEN '4 - Cancelada' WHEN 5 THEN '5 - Vendida' WHEN 6 THEN '6 - Quitada' END AS StatusProposta_pven")
                .Query.AddResultExpression("CASE StatusAprov_pven WHEN 1 THEN '1 - Não aprovada' WHEN 2 THEN '2 - Pré-aprovada pelo sistema' WHEN 3 THEN '3 - Pré-aprovada pelo usuário' END AS StatusAprovProposta_pven")
                ' The prospect join is inner, so a proposal whose client prospect number matches
                ' no Prospect row is dropped.
                .Joins.Add("Prospect", JoinParameter.enumJoinType.Inner)
                .Joins("Prospect").NumPptCliente_pven.JoinColumn = Prospect.ColumnNames.Num_ppt
                .Query.Joins("Prospect").AddResultColumnFromJoinedTable(Prospect.ColumnNames.Nome_ppt)

                ' Pessoas is reached through the prospect's CodPes_ppt with a left outer join, so
                ' a prospect with no linked person still appears, with a null code and name.
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.LeftOuter)
                .Joins("Pessoas").AddJoinCondition(.Joins("Prospect"), Prospect.Parameters.CodPes_ppt, WhereParameter.Operand.Equal).JoinColumn = Pessoas.ColumnNames.Cod_pes
                .Query.Joins("Pessoas").AddResultColumnFromJoinedTable(Pessoas.ColumnNames.Cod_pes)
                .Query.Joins("Pessoas").AddResultColumnFromJoinedTable(Pessoas.ColumnNames.Nome_pes)

                .Where.Empresa_pven.Operator = WhereParameter.Operand.Equal
                .Where.Empresa_pven.Value = empresa

                .Where.Obra_pven.Operator = WhereParameter.Operand.Equal
                .Where.Obra_pven.Value = obra

                ' listaStatus goes to the In operand as one string. Per the summary it holds
                ' comma-separated codes, such as "1,2", which the CASE above labels Ativa and
                ' Confirmada.
                .Where.Status_pven.Operator = WhereParameter.Operand.In
                .Where.Status_pven.Value = listaStatus

                .Query.Load()
            End With

            Return proposta
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Exclui linha da tabela PropostaComissao
    ''' </summary>
    ''' <param name="NumProp_pcs">Numero PK da proposta</param>
    Public Sub ExcluirPropostaComissaoPorNumProposta(NumProp_pcs As Integer)
        Try
            Dim Entity As Repositorio.PropostaComissao = New Repositorio.PropostaComissao
            Entity.Where.NumProp_pcs.Operator = WhereParameter.Operand.Equal
            Entity.Where.NumProp_pcs.Value = NumProp_pcs
            ' DeleteFromQuery removes every row that matches the Where set above, which here means
            ' all commissions of the proposal.
            Entity.Query.DeleteFromQuery()
        Catch Ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui linha da tabela PropostaComissaoParcelamento
    ''' </summary>
    ''' <param name="NumProp_pcs">Numero PK da proposta</param>
    Public Sub ExcluirPropostaComissaoParcelamentoPorNumProposta(NumProp_pcs As Integer)
        Try
            Dim Entity As Repositorio.PropostaComissaoParcelamento = New Repositorio.PropostaComissaoParcelamento
            Entity.Where.NumProp_pcp.Operator = WhereParameter.Operand.Equal
            ' The parameter keeps the _pcs name but filters NumProp_pcp, so all installment-plan
            ' rows of the proposal are removed.
            Entity.Where.NumProp_pcp.Value = NumProp_pcs
            Entity.Query.DeleteFromQuery()
        Catch Ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Insere um registro na tabela PropostaComissaoParcelamento
    ''' </summary>
    Public Sub InserirPropostaComissaoParcelamento(Info As Repositorio.PropostaComissaoParcelamentoInfo)
        Try
            Dim Entity As Repositorio.PropostaComissaoParcelamento = New Repositorio.PropostaComissaoParcelamento
            ' Each call builds a new entity, and Info supplies the installment-plan row to insert.
            Entity.Insert(Info)
        Catch Ex As Exception
            Throw
        End Try
    End Sub

End Class
