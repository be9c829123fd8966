' Reads and deletes data tied to a sales proposal through the data-access entity objects. The
' query methods configure an entity's result columns, joins and filters, call Load, and hand back
' the loaded entity for the caller to read. The delete and status methods instead assemble SQL
' text, with integers interpolated and strings quote-doubled, and run it through ExecuteSql on a
' new entity. The renegotiation variants LEFT JOIN PropostaParcelaRecebida and keep only rows
' where it is NULL, so installments that already have a receipt are never removed. No state is
' shared between methods, since each one builds its own entity objects.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAU.Seguranca
Imports Talledex.UAU.Comp.EntidadesNegocio
Imports Talledex.UAU.Infra.Comp
Imports System.Math
Imports Talledex.UAU.Cobranca.Services

Partial Public Class GerPropostaVenda
    Implements IDisposable

    ''' <summary>
    ''' Loads the financial control entries (EntSaiEmpAplic) that were generated by payments
    ''' received on the given proposal. The path runs from the entry to its link row on five key
    ''' columns, then to the payment, its division rows, and the received installment that carries
    ''' the proposal number. Distinct collapses the repeated rows that appear when one payment is
    ''' split across several PropostaRecebePgtoDiv rows.
    ''' </summary>
    Public Function ConsultarPropostaControleFinanceiro(NumProp_ppar As Integer) As EntSaiEmpAplic
        Try
            Dim oTituloPagar As New EntSaiEmpAplic
            Dim oPropostaParcelaRecebida As New PropostaParcelaRecebida

            With oTituloPagar

                .Query.Distinct = True

                .Query.AddResultExpression("EntSaiEmpAplic.*")
                ' Converting to VARCHAR style 101 and back to DATETIME drops the time part, so
                ' DataCad holds only the calendar day of DataCad_es.
                .Query.AddResultExpression("CONVERT(DATETIME, CONVERT(VARCHAR, DataCad_es, 101))", "DataCad")
                ' Style 108 yields hh:mi:ss. A registration at 14:35:00 gives Hora_es '14:35:00',
                ' while one stored at exactly midnight is taken as having no recorded time and
                ' gives NULL.
                .Query.AddResultExpression("CASE WHEN CONVERT(CHAR(10), DataCad_es, 108) = '00:00:00' THEN NULL ELSE CONVERT(CHAR(10), DataCad_es, 108) END", "Hora_es")
                .Query.AddResultColumn("Desc_cger")
                .Query.AddResultColumn("Desc_cmf")
                .Query.AddResultColumn("Status_prpg")
                .Query.AddResultColumn("Agencia_banco")
                .Query.AddResultColumn("Numero_banco")
                .Query.AddResultColumn("Conta_banco")

                ' The link table ties each entry to its payment through the entry's full
                ' five-column key. All five columns must match, or entries from other accounts or
                ' companies would be linked.
                .Joins.Add("EntSaiEmpAplicPropostaRecebePgto", JoinParameter.enumJoinType.JoinInner)
                .Joins("EntSaiEmpAplicPropostaRecebePgto").Empresa_es.JoinColumn = "Empresa_es"
                .Joins("EntSaiEmpAplicPropostaRecebePgto").Banco_es.JoinColumn = "Banco_es"
                .Joins("EntSaiEmpAplicPropostaRecebePgto").Conta_es.JoinColumn = "Conta_es"
                .Joins("EntSaiEmpAplicPropostaRecebePgto").Num_es.JoinColumn = "Num_es"
                .Joins("EntSaiEmpAplicPropostaRecebePgto").EntSai_es.JoinColumn = "EntSai_es"

                .Joins.Add("PropostaRecebePgto", JoinParameter.enumJoinType.JoinInner)
                ' This condition is set against the link table's Num_prpg rather than the base
                ' entity, because EntSaiEmpAplic has no payment number of its own.
                .Joins("PropostaRecebePgto").AddJoinCondition(oTituloPagar.Joins("EntSaiEmpAplicPropostaRecebePgto"), _EntSaiEmpAplicPropostaRecebePgto.Parameters.Num_prpg, WhereParameter.Operand.Equal).JoinColumn = "Num_prpg"

                ' CCorrente maps the entry's company, bank and account onto the bank account row,
                ' which supplies the Agencia_banco, Numero_banco and Conta_banco columns. Because
                ' this is an inner join, entries with no matching account are dropped.
                .Joins.Add("CCorrente", JoinParameter.enumJoinType.JoinInner)
                .Joins("CCorrente").Empresa_es.JoinColumn = "Empresa_banco"
                .Joins("CCorrente").Banco_es.JoinColumn = "Numero_banco"
                .Joins("CCorrente").Conta_es.JoinColumn = "Conta_banco"

                .Joins.Add("PropostaRecebePgtoDiv", JoinParameter.enumJoinType.JoinInner)
                .Joins("PropostaRecebePgtoDiv").AddJoinCondition(oTituloPagar.Joins("PropostaRecebePgto"), _PropostaRecebePgto.Parameters.Num_prpg, WhereParameter.Operand.Equal).JoinColumn = "NumPrpg_rpd"

                .Joins.Add("PropostaParcelaRecebida", JoinParameter.enumJoinType.JoinInner)
                .Joins("PropostaParcelaRecebida").AddJoinCondition(oTituloPagar.Joins("PropostaRecebePgtoDiv"), _PropostaRecebePgtoDiv.Parameters.NumPpr_rpd, WhereParameter.Operand.Equal).JoinColumn = "Num_ppr"

                ' Both category joins are LEFT, so an entry without a nature or financial category
                ' is still returned, with Desc_cger or Desc_cmf as NULL.
                .Joins.Add("CategoriasDeTipoDeMovimentacao", JoinParameter.enumJoinType.JoinLeft)
                .Joins("CategoriasDeTipoDeMovimentacao").Natureza_es.JoinColumn = "Codigo_cger"

                .Joins.Add("CategoriasDeMovFin", JoinParameter.enumJoinType.JoinLeft)
                .Joins("CategoriasDeMovFin").CategMovFin_es.JoinColumn = "Codigo_cmf"

                ' The PropostaParcelaRecebida object is never loaded. It only provides the typed
                ' where parameter on NumProp_ppr that is added to this query, with UseParameter
                ' turned off.
                oPropostaParcelaRecebida.Where.NumProp_ppr.Operator = WhereParameter.Operand.Equal
                oPropostaParcelaRecebida.Where.NumProp_ppr.Value = NumProp_ppar
                oPropostaParcelaRecebida.Where.NumProp_ppr.UseParameter = False

                .Query.AddWhereParemeter(oPropostaParcelaRecebida.Where.NumProp_ppr)

                ' Results come back in ascending order of Data_es.
                .Query.AddOrderBy("Data_es", WhereParameter.Dir.ASC)

                .Query.Load()
            End With

            Return oTituloPagar

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the distinct installment types (Tipo_pPar) that exist for a proposal. For example,
    ''' three installments sharing two types produce two rows. The inner join to PropostaVenda means
    ''' a proposal number missing from PropostaVenda returns no rows, even if installments exist.
    ''' </summary>
    Public Function ConsultarTiposParcelasProposta(ByVal NumProp_ppar As Integer) As PropostaParcela
        Try
            Dim oPropostaParcela As New PropostaParcela

            With oPropostaParcela
                .Query.Distinct = True

                .Query.AddResultColumn("Tipo_pPar")

                .Joins.Add("PropostaVenda", JoinParameter.enumJoinType.JoinInner)
                .Joins("PropostaVenda").NumProp_ppar.JoinColumn = "NumProp_pven"

                .Query.AddWhereParemeter(WhereParameter.Conj._AND,
                                         "NumProp_ppar",
                                         SqlDbType.Int, WhereParameter.Operand.Equal, NumProp_ppar)

                ' Load is given "AND" as the conjunction for the where parameter added above.
                .Query.Load("AND")

                Return oPropostaParcela
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta os pagamentos do controle financeiro feitos por recebimento vinculado a proposta informada
    ''' </summary>
    ''' <param name="numeroProposta">Numero da proposta a ser verificada</param>
    ''' <returns>Retorna todas as parcelas de controle financeiro de entrada relacionadas a proposta informada de forma estruturada por PropostaRecebePgto</returns>
    Public Function ConsultarRecebimentosVinculadosAoControleFinanceiroEntrada(numeroProposta As Integer, numeroControle As Integer) As PropostaRecebePgto
        ' Returns the payment rows of the proposal whose NumEs_prpg equals the given control
        ' number, with each row's type and card fee. There is no Distinct, so a payment split
        ' across several received installments appears once per installment.
        Try
            Dim PropostaRecebePgto As New PropostaRecebePgto
            With PropostaRecebePgto
                .Query.AddResultColumn("Tipo_prpg")
                ' TaxaCartao is the second join of EntSaiEmpAplic, so ValorTaxaCartao is the value
                ' of the entry recorded for the card fee. It is NULL for payments with no card
                ' row.
                .Query.AddResultExpression("TaxaCartao.Valor_es AS ValorTaxaCartao")

                .Joins.Add("EntSaiEmpAplicPropostaRecebePgto", JoinParameter.enumJoinType.JoinInner)
                .Joins("EntSaiEmpAplicPropostaRecebePgto").Num_prpg.JoinColumn = "Num_prpg"

                ' The entry is matched on all five key columns of the link row, the same chain
                ' used in ConsultarPropostaControleFinanceiro.
                .Joins.Add("EntSaiEmpAplic", JoinParameter.enumJoinType.JoinInner)
                .Joins("EntSaiEmpAplic").AddJoinCondition(.Joins("EntSaiEmpAplicPropostaRecebePgto"), _EntSaiEmpAplicPropostaRecebePgto.Parameters.Empresa_es, WhereParameter.Operand.Equal).JoinColumn = "Empresa_es"
                .Joins("EntSaiEmpAplic").AddJoinCondition(.Joins("EntSaiEmpAplicPropostaRecebePgto"), _EntSaiEmpAplicPropostaRecebePgto.Parameters.Banco_es, WhereParameter.Operand.Equal).JoinColumn = "Banco_es"
                .Joins("EntSaiEmpAplic").AddJoinCondition(.Joins("EntSaiEmpAplicPropostaRecebePgto"), _EntSaiEmpAplicPropostaRecebePgto.Parameters.Conta_es, WhereParameter.Operand.Equal).JoinColumn = "Conta_es"
                .Joins("EntSaiEmpAplic").AddJoinCondition(.Joins("EntSaiEmpAplicPropostaRecebePgto"), _EntSaiEmpAplicPropostaRecebePgto.Parameters.Num_es, WhereParameter.Operand.Equal).JoinColumn = "Num_es"
                .Joins("EntSaiEmpAplic").AddJoinCondition(.Joins("EntSaiEmpAplicPropostaRecebePgto"), _EntSaiEmpAplicPropostaRecebePgto.Parameters.EntSai_es, WhereParameter.Operand.Equal).JoinColumn = "EntSai_es"

                .Joins.Add("PropostaRecebePgtoDiv", JoinParameter.enumJoinType.JoinInner)
                .Joins("PropostaRecebePgtoDiv").Num_prpg.JoinColumn = "NumPrpg_rpd"

                .Joins.Add("PropostaParcelaRecebida", JoinParameter.enumJoinType.JoinInner)
                .Joins("PropostaParcelaRecebida").AddJoinCondition(.Joins("PropostaRecebePgtoDiv"), _PropostaRecebePgtoDiv.Parameters.NumPpr_rpd, WhereParameter.Operand.Equal).JoinColumn = "Num_ppr"

                ' This is a LEFT join so that payments made by means other than card are still
                ' returned.
                .Joins.Add("PropostaRecebePgtoCartao", JoinParameter.enumJoinType.JoinLeft)
                .Joins("PropostaRecebePgtoCartao").Num_prpg.JoinColumn = "NumPrpg_prpc"

                ' EntSaiEmpAplic is added again under the alias TaxaCartao, so that its columns
                ' and conditions do not collide with the first EntSaiEmpAplic join. It is joined
                ' on the card row's five entry-key columns.
                .Joins.Add("EntSaiEmpAplic", "TaxaCartao", JoinParameter.enumJoinType.JoinLeft, False)
                .Joins("TaxaCartao").AddJoinCondition(.Joins("PropostaRecebePgtoCartao"), _PropostaRecebePgtoCartao.Parameters.Empresa_prpc, WhereParameter.Operand.Equal).JoinColumn = "Empresa_es"
                .Joins("TaxaCartao").AddJoinCondition(.Joins("PropostaRecebePgtoCartao"), _PropostaRecebePgtoCartao.Parameters.Banco_prpc, WhereParameter.Operand.Equal).JoinColumn = "Banco_es"
                .Joins("TaxaCartao").AddJoinCondition(.Joins("PropostaRecebePgtoCartao"), _PropostaRecebePgtoCartao.Parameters.Conta_prpc, WhereParameter.Operand.Equal).JoinColumn = "Conta_es"
                .Joins("TaxaCartao").AddJoinCondition(.Joins("PropostaRecebePgtoCartao"), _PropostaRecebePgtoCartao.Parameters.NumEs_prpc, WhereParameter.Operand.Equal).JoinColumn = "Num_es"
                .Joins("TaxaCartao").AddJoinCondition(.Joins("PropostaRecebePgtoCartao"), _PropostaRecebePgtoCartao.Parameters.EntSai_prpc, WhereParameter.Operand.Equal).JoinColumn = "EntSai_es"

                ' Both filters are combined with AND, so a row must belong to the proposal and
                ' also to the given control number.
                .Query.AddWhereParemeter(WhereParameter.Conj._AND, "NumProp_ppr", SqlDbType.Int, WhereParameter.Operand.Equal, numeroProposta)
                .Query.AddWhereParemeter(WhereParameter.Conj._AND, "NumEs_prpg", SqlDbType.Int, WhereParameter.Operand.Equal, numeroControle)
            End With
            PropostaRecebePgto.Query.Load("AND")
            Return PropostaRecebePgto
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exclui as pixTransacaoCobParcelasProposta de acordo com o numeroProposta
    ''' </summary>
    ''' <param name="numProposta">Numero da proposta</param>
    ''' <param name="isRenegociacao">define se a exclusao ira verificar a existencia de parcelas recebidas</param>
    Public Sub ExcluirPixTransacaoCobParcelasPropostaPorNumProposta(
                                            numProposta As Integer,
                                           Optional isRenegociacao As Boolean = False,
                                           Optional numParc As Integer = 0,
                                           Optional numParcGer As Integer = 0,
                                           Optional tipo As String = ""
                                        )
        ' Deletes the Pix charge links of a proposal. In renegotiation mode it removes only links
        ' with no received installment and can be narrowed to a single installment. Otherwise it
        ' deletes every link of the proposal and ignores numParc, numParcGer and tipo. If the
        ' charges must also have their status changed, AtualizarStatusPixTransacaoCobProposta has
        ' to run first, because its update finds charges only through these link rows.
        Try
            Dim oPixTransacaoCobParcelasProposta As New PixTransacaoCobParcelasProposta
            Dim strSQL As String = ""
            If isRenegociacao Then
                strSQL = "DELETE PixTransacaoCobParcelasProposta "
                strSQL &= "FROM PixTransacaoCobParcelasProposta "
                strSQL &= "LEFT JOIN PropostaParcelaRecebida "
                strSQL &= "   ON PropostaParcelaRecebida.NumProp_ppr = PixTransacaoCobParcelasProposta.NumProp_Ptcpp "
                strSQL &= "   AND PropostaParcelaRecebida.NumParc_ppr = PixTransacaoCobParcelasProposta.NumParc_Ptcpp "
                strSQL &= "   AND PropostaParcelaRecebida.NumParcGer_ppr = PixTransacaoCobParcelasProposta.NumParcGer_Ptcpp "
                strSQL &= "   AND PropostaParcelaRecebida.Tipo_ppr = PixTransacaoCobParcelasProposta.Tipo_Ptcpp "
                strSQL &= $"WHERE PixTransacaoCobParcelasProposta.NumProp_Ptcpp = {numProposta} "
                ' Only positive values add a filter, so 0, which is the default, or a negative
                ' number leaves every installment number included.
                If numParc > 0 Then
                    strSQL &= $" AND PixTransacaoCobParcelasProposta.NumParc_Ptcpp = {numParc} "
                End If
                If numParcGer > 0 Then
                    strSQL &= $" AND PixTransacaoCobParcelasProposta.NumParcGer_Ptcpp = {numParcGer} "
                End If
                If Not String.IsNullOrEmpty(tipo) Then
                    ' Single quotes are doubled so the value stays a single literal. For example,
                    ' tipo O'X becomes 'O''X'.
                    strSQL &= $" AND PixTransacaoCobParcelasProposta.Tipo_Ptcpp = '{Replace(tipo, "'", "''")}' "
                End If
                ' The LEFT JOIN leaves Num_ppr NULL only when no receipt matches the installment
                ' key, so links of received installments are kept.
                strSQL &= "   AND PropostaParcelaRecebida.Num_ppr IS NULL; "
            Else
                strSQL = "DELETE FROM PixTransacaoCobParcelasProposta "
                strSQL &= $"WHERE NumProp_Ptcpp = {numProposta}; "
            End If

            oPixTransacaoCobParcelasProposta.ExecuteSql(strSQL)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Builds the status update through AtualizarStatusPixTransacaoCobPropostaSQL and runs it
    ''' through a PixTransacaoCob entity, so the executed text is the same text callers can obtain
    ''' separately.
    ''' </summary>
    Public Sub AtualizarStatusPixTransacaoCobProposta(
                                           numProposta As Integer,
                                           novoStatus As Integer,
                                           usuario As String,
                                           Optional numParc As Integer = 0,
                                           Optional numParcGer As Integer = 0,
                                           Optional tipo As String = ""
                                        )
        Try
            Dim oPixTransacaoCob As New PixTransacaoCob
            ' The SQL is built by a separate public function so it can also be taken as text.
            Dim strSQL As String = AtualizarStatusPixTransacaoCobPropostaSQL(numProposta, novoStatus, usuario, numParc, numParcGer, tipo)

            oPixTransacaoCob.ExecuteSql(strSQL)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns SQL that sets the status, cancelling user and cancelling time on the proposal's Pix
    ''' charges. For numProposta 10, novoStatus 3 and numParc 2, it updates only charges in status 1
    ''' linked to installment 2 of proposal 10. A zero numParc or numParcGer, or an empty tipo,
    ''' leaves that filter out.
    ''' </summary>
    Public Function AtualizarStatusPixTransacaoCobPropostaSQL(
                                           numProposta As Integer,
                                           novoStatus As Integer,
                                           usuario As String,
                                           Optional numParc As Integer = 0,
                                           Optional numParcGer As Integer = 0,
                                           Optional tipo As String = ""
                                        ) As String
        Try
            Dim strSQL As String = ""

            strSQL = "UPDATE PixTransacaoCob "
            strSQL &= $"SET PixTransacaoCob.StatusPixCob_Ptc = {novoStatus} "
            ' The user name is quote-doubled before being embedded, in the same way as tipo.
            strSQL &= $" , PixTransacaoCob.UsrCancelamento_Ptc  = '{Replace(usuario, "'", "''")}' "
            ' The FormatarDataBD result is inserted without surrounding quotes, so it must already
            ' be a complete SQL date literal.
            strSQL &= $"  , PixTransacaoCob.DataCancelamento_Ptc =  {MetodosGerais.FormatarDataBD(Now(), True)} "
            strSQL &= "FROM   PixTransacaoCob "
            ' Charges are reached only through their link rows. A charge with no
            ' PixTransacaoCobParcelasProposta row for the proposal is never updated.
            strSQL &= "INNER Join PixTransacaoCobParcelasProposta "
            strSQL &= "   ON  PixTransacaoCobParcelasProposta.IdPtc_Ptcpp   = PixTransacaoCob.Id_Ptc "
            ' Only charges currently in status 1 are changed, so running the update again leaves
            ' charges that are already in another status untouched.
            strSQL &= $"WHERE  PixTransacaoCob.StatusPixCob_Ptc              = 1 "
            strSQL &= $"  AND PixTransacaoCobParcelasProposta.NumProp_Ptcpp = {numProposta} "
            If numParc > 0 Then
                strSQL &= $" AND PixTransacaoCobParcelasProposta.NumParc_Ptcpp = {numParc} "
            End If
            If numParcGer > 0 Then
                strSQL &= $" AND PixTransacaoCobParcelasProposta.NumParcGer_Ptcpp = {numParcGer} "
            End If
            If Not String.IsNullOrEmpty(tipo) Then
                strSQL &= $" AND PixTransacaoCobParcelasProposta.Tipo_Ptcpp = '{Replace(tipo, "'", "''")}' "
            End If
            strSQL &= "; "

            Return strSQL
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Exclui as propostas parcelas de acordo com o numeroProposta
    ''' </summary>
    ''' <param name="numProposta">Numero da proposta</param>
    ''' <param name="isRenegociacao">define se a exclusao ira verificar a existencia de parcelas recebidas</param>
    Public Sub ExcluirPropostaParcelaPorNumProposta(numProposta As Integer,
                                                    Optional isRenegociacao As Boolean = False)
        ' Deletes a proposal's installments. Renegotiation mode spares every installment that has
        ' a receipt, matched on proposal, number, general number and type. The other mode deletes
        ' all of the proposal's installments unconditionally.
        Try
            Dim oPropostaParcela As New PropostaParcela
            Dim strSQL As String = ""
            If isRenegociacao Then
                strSQL = "DELETE PropostaParcela "
                strSQL &= "FROM PropostaParcela "
                strSQL &= "LEFT JOIN PropostaParcelaRecebida "
                strSQL &= "   ON PropostaParcelaRecebida.NumProp_ppr = PropostaParcela.NumProp_ppar "
                ' The leading tab only adds whitespace to the SQL text and has no effect on the
                ' statement.
                strSQL &= String.Format("{0}", vbTab) & "  And PropostaParcelaRecebida.NumParc_ppr = PropostaParcela.NumParc_ppar "
                strSQL &= "   And PropostaParcelaRecebida.NumParcGer_ppr = PropostaParcela.NumParcGer_ppar "
                strSQL &= "   And PropostaParcelaRecebida.Tipo_ppr = PropostaParcela.Tipo_ppar "
                strSQL &= $"WHERE PropostaParcela.NumProp_ppar = {numProposta} "
                ' Rows with a matching receipt get a non-NULL Num_ppr and so survive the delete.
                strSQL &= "   And PropostaParcelaRecebida.Num_ppr IS NULL; "
            Else
                strSQL = "DELETE FROM PropostaParcela "
                strSQL &= $"WHERE NumProp_ppar = {numProposta}; "
            End If

            oPropostaParcela.ExecuteSql(strSQL)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes exactly one installment by its full four-part key, with tipo quote-doubled. Nothing
    ''' checks for receipts, so a received installment is removed as well.
    ''' </summary>
    Public Sub ExcluirPropostaParcelaPorChave(numProposta As Integer, numParc As Integer, numParcGer As Integer, tipo As String)
        Try
            Dim oPropostaParcela As New PropostaParcela
            Dim strSQL As String = ""

            strSQL = "DELETE FROM PropostaParcela "
            strSQL &= $"WHERE NumProp_ppar = {numProposta} "
            strSQL &= $"    And NumParc_ppar = {numParc} "
            strSQL &= $"    And NumParcGer_ppar = {numParcGer} "
            strSQL &= $"    And Tipo_ppar = '{Replace(tipo, "'", "''")}'; "

            oPropostaParcela.ExecuteSql(strSQL)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Identifica se a proposta informada gera residuo
    ''' </summary>
    ''' <param name="numProposta"></param>
    ''' <returns>True - Proposta gera residuo, caso contrario (False)</returns>
    Public Function ConsultarSePropostaGeraResiduo(numProposta As Integer) As Boolean
        ' Reads only GerarResiduo_pven for the proposal. It returns that flag when the proposal
        ' row exists and False when no row is found.
        Dim oPropostaVenda As New PropostaVenda
        Try
            oPropostaVenda.Query.AddResultColumn("GerarResiduo_pven")

            oPropostaVenda.Where.NumProp_pven.Value = numProposta

            oPropostaVenda.Query.Load()

            ' EOF on the default view means the query matched nothing, which is treated as "does
            ' not generate residue".
            If Not oPropostaVenda.DefaultView.EOF Then
                Return oPropostaVenda.GerarResiduo_pven
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
