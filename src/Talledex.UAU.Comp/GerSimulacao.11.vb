' Reads the confirmed service items of a quotation simulation into
' Repositorio.ItensSimuladosConfServ objects, either merged into one row per payment installment
' or listed item by item for one supplier and obra.
' ConsultarItensSimulacoesConfirmadasDeServicoPorParcela first calls
' RetornaQtdeItensConfServPorCSF, and the count it returns decides whether the installment rows
' are split by NumCsf_comp code or merged with MAX. The installment query is built through the
' repository's query, join and where objects. The other two methods build SQL text with
' String.Format and double single quotes in string arguments. All three filter on company,
' quotation and simulation number.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU
Imports System.Text
Imports System.Data
Imports System.Linq

Partial Public Class GerSimulacao

#Region "Consultas"

    ''' <summary>
    ''' Selects no item-level column, so the GROUP BY below merges every matching service item that
    ''' shares company, obra, supplier, installment, discount and transport values into one row. A
    ''' codFornecedor of zero or an empty obra widens the search to all suppliers or obras. SQL
    ''' window functions over the grouped rows add payment text, a discount per installment and a
    ''' discount per delivery.
    ''' </summary>
    Public Function ConsultarItensSimulacoesConfirmadasDeServicoPorParcela(ByVal empresa As Short, _
                                                                           ByVal numCotacao As Integer, _
                                                                           ByVal simulacao As Short, _
                                                                           ByVal agruparPorNumCsf As Boolean, _
                                                                           ByVal codFornecedor As Integer, _
                                                                           Optional ByVal obra As String = "") As Repositorio.ItensSimuladosConfServ
        Dim itensSimuladosCsf As New Repositorio.ItensSimuladosConfServ()
        Try
            ' The count is taken with the same company, quotation, simulation, status, supplier
            ' and obra filters this query uses, so the split decision below reflects the same
            ' items.
            Dim qtdRegistosPorCsf As Integer = CInt(Me.RetornaQtdeItensConfServPorCSF(empresa, _
                                                                                      numCotacao, _
                                                                                      simulacao, _
                                                                                      codFornecedor, _
                                                                                      obra))

            'Adiciona as colunas selecionadas no Select
            itensSimuladosCsf.Query.AddResultColumn("Empresa_SimcServ")
            itensSimuladosCsf.Query.AddResultColumn("Obra_SimcServ")
            itensSimuladosCsf.Query.AddResultColumn("CodForn_SimcServ")
            itensSimuladosCsf.Query.AddResultColumn("Cotacao_SimcServ")
            itensSimuladosCsf.Query.AddResultColumn("Fisc_obr")
            itensSimuladosCsf.Query.AddResultColumn("ApropriarCustoDtPgto_Obr")
            itensSimuladosCsf.Query.AddResultColumn("CasaDecQtde_Cot")
            itensSimuladosCsf.Query.AddResultColumn("CasaDecPreco_Cot")
            itensSimuladosCsf.Query.AddResultColumn("Nome_pes")
            itensSimuladosCsf.Query.AddResultColumn("NumSimu_SimcServ")


            ' When splitting is requested and the counted CSF group has more than one item,
            ' NumCsf_comp becomes a grouping column, giving one row per code per installment.
            ' Otherwise MAX collapses the codes, so items coded "A" and "B" on one installment
            ' yield a single row with NumCsf_comp "B". This condition must stay identical to the
            ' one at 160.
            If agruparPorNumCsf And qtdRegistosPorCsf > 1 Then
                itensSimuladosCsf.Query.AddResultColumn("NumCsf_comp")
            Else
                itensSimuladosCsf.Query.AddResultExpression("MAX(Composicoes.NumCsf_comp)", "NumCsf_comp")
            End If

            itensSimuladosCsf.Query.AddResultColumn("ObsEntrega_cfc")

            ' Prefixes ObsPgto_cfc with a payment-type description for TipoPgto_cfc 1 to 6, and
            ' ISNULL keeps the prefix when there is no observation. Any other type returns the
            ' observation as stored. Both columns are grouped, so the expression is valid in the
            ' grouped query.
            itensSimuladosCsf.Query.AddResultExpression("
            CASE 
			    WHEN TipoPgto_cfc = 1 THEN 'Pagamento em carteira. ' + ISNULL(ObsPgto_cfc, '')
			    WHEN TipoPgto_cfc = 2 THEN 'Pagamento em cobrança bancária. ' + ISNULL(ObsPgto_cfc, '')
			    WHEN TipoPgto_cfc = 3 THEN 'Pagamento com crédito em conta. ' + ISNULL(ObsPgto_cfc, '')
			    WHEN TipoPgto_cfc = 4 THEN 'Pagamento com depósito em conta. ' + ISNULL(ObsPgto_cfc, '')
			    WHEN TipoPgto_cfc = 5 THEN 'Pagamento com cartão de crédito. ' + ISNULL(ObsPgto_cfc, '')
			    WHEN TipoPgto_cfc = 6 THEN 'Pagamento via PIX. ' + ISNULL(ObsPgto_cfc, '')
			ELSE ObsPgto_cfc
		    END ObsPgto_cfc")

            itensSimuladosCsf.Query.AddResultColumn("HistLanc_cot")
            itensSimuladosCsf.Query.AddResultColumn("HistLancPago_cot")
            itensSimuladosCsf.Query.AddResultColumn("NumEnt_parc")
            itensSimuladosCsf.Query.AddResultColumn("Parcela_parc")
            itensSimuladosCsf.Query.AddResultColumn("Dtvenc_parc")
            ' ValorVenc_parc is returned under the alias SubTotal.
            itensSimuladosCsf.Query.AddResultColumn("ValorVenc_parc", "SubTotal")
            ' Spreads the total discount over the installments in proportion to their value, using
            ' the sum over every grouped row of the result. Example: a discount of 30 with
            ' installments of 100 and 200 gives 10 and 20. COALESCE turns a null discount, when
            ' the OUTER APPLY finds no DescCotacao rows, into 0.
            itensSimuladosCsf.Query.AddResultExpression("COALESCE(ROUND(Desconto_DescCot * (ValorVenc_parc / SUM(ValorVenc_parc) OVER()), 6), 0)", "Desconto")

            ' Divides the discount evenly by QtdeEnt_cfc, rounded to cents; NULLIF and ISNULL
            ' divide by 1 when the delivery count is zero or null. On the row whose NumEnt_parc
            ' equals QtdeEnt_cfc, when there is more than one delivery, the rounding remainder is
            ' added. Division binds before subtraction, so the added amount is the discount minus
            ' the summed shares divided by that delivery's row count. Example with one installment
            ' per delivery: 100 over 3 deliveries gives 33.33, 33.33, and 33.33 + (100 - 99.99) =
            ' 33.34.
            itensSimuladosCsf.Query.AddResultExpression("CASE 
                                                             WHEN ISNULL(NumEnt_parc, 0) = ISNULL(ComentFornCot.QtdeEnt_cfc, 0) AND ComentFornCot.QtdeEnt_cfc > 1 THEN
		                                                        ROUND(ROUND(Desconto_DescCot / ISNULL(NULLIF(ComentFornCot.QtdeEnt_cfc, 0), 1), 2) + (Desconto_DescCot - SUM(ROUND(Desconto_DescCot / ISNULL(NULLIF(QtdeEnt_cfc, 0), 1), 2)) OVER () / ISNULL(NULLIF(COUNT(*) OVER(PARTITION BY ParcCotConf.NumEnt_parc), 0), 1)), 2)
                                                             ELSE 
                                                                ROUND(Desconto_DescCot / ISNULL(NULLIF(ComentFornCot.QtdeEnt_cfc, 0), 1), 2)
                                                          END AS DescontoPorEntrega ")

            ' Counts the result rows that share a NumEnt_parc, which is the number of installments
            ' in that delivery after grouping.
            itensSimuladosCsf.Query.AddResultExpression(" COUNT(*) OVER(PARTITION BY ParcCotConf.NumEnt_parc) qtdeParcelas ")

            itensSimuladosCsf.Query.AddResultColumn("CodForn_trans")
            itensSimuladosCsf.Query.AddResultColumn("CodEmp_trans")
            itensSimuladosCsf.Query.AddResultColumn("Valor_trans")
            itensSimuladosCsf.Query.AddResultColumn("Datavenc_trans")
            itensSimuladosCsf.Query.AddResultColumn("CategMovFin_cot")


            'O método Load dos objetos ("um para muitos") aceita parametrizações com INNER e LEFT JOIN's
            'Esse recurso permite desde, declará-las no modo padrão e fazer INNER 
            'até fazer LEFT do lado esquerdo e Converter JOIN de LEFT para INNER
            itensSimuladosCsf.Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
            ' The Obras, Cotacao, Pessoas and Composicoes inner joins drop items that have no
            ' match. The left joins keep items that lack a comment, installment or transport row
            ' and leave those columns null.
            itensSimuladosCsf.Joins("Obras").Empresa_SimcServ.JoinColumn = "Empresa_obr"
            itensSimuladosCsf.Joins("Obras").Obra_SimcServ.JoinColumn = "Cod_obr"

            itensSimuladosCsf.Joins.Add("Cotacao", JoinParameter.enumJoinType.InnerJoin)
            itensSimuladosCsf.Joins("Cotacao").Empresa_SimcServ.JoinColumn = "Empresa_cot"
            itensSimuladosCsf.Joins("Cotacao").Cotacao_SimcServ.JoinColumn = "Num_cot"

            ' Also matched on Condicao_SimcServ, which ties the comment to the item's payment
            ' condition. This join supplies QtdeEnt_cfc, TipoPgto_cfc and the observations.
            itensSimuladosCsf.Joins.Add("ComentFornCot", JoinParameter.enumJoinType.LeftJoin)
            itensSimuladosCsf.Joins("ComentFornCot").Empresa_SimcServ.JoinColumn = "Empresa_cfc"
            itensSimuladosCsf.Joins("ComentFornCot").Cotacao_SimcServ.JoinColumn = "NumCot_cfc"
            itensSimuladosCsf.Joins("ComentFornCot").CodForn_SimcServ.JoinColumn = "CodForn_cfc"
            itensSimuladosCsf.Joins("ComentFornCot").Condicao_SimcServ.JoinColumn = "NumCondPgto_cfc"

            itensSimuladosCsf.Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
            ' Pessoas supplies Nome_pes for the supplier code.
            itensSimuladosCsf.Joins("Pessoas").CodForn_SimcServ.JoinColumn = "Cod_pes"

            itensSimuladosCsf.Joins.Add("Composicoes", JoinParameter.enumJoinType.InnerJoin)
            ' Composicoes supplies NumCsf_comp for the item's service code.
            itensSimuladosCsf.Joins("Composicoes").Serv_SimcServ.JoinColumn = "Cod_comp"

            ' Installments are matched by company, obra, quotation, simulation and supplier but
            ' not by item. Each item of a supplier therefore meets every one of that supplier's
            ' installments, and the GROUP BY folds these back into one row per installment.
            itensSimuladosCsf.Joins.Add("ParcCotConf", JoinParameter.enumJoinType.LeftJoin)
            itensSimuladosCsf.Joins("ParcCotConf").Empresa_SimcServ.JoinColumn = "Empresa_parc"
            itensSimuladosCsf.Joins("ParcCotConf").Obra_SimcServ.JoinColumn = "ObraCot_parc"
            itensSimuladosCsf.Joins("ParcCotConf").Cotacao_SimcServ.JoinColumn = "NumCot_parc"
            itensSimuladosCsf.Joins("ParcCotConf").NumSimu_SimcServ.JoinColumn = "NumSimu_parc"
            itensSimuladosCsf.Joins("ParcCotConf").CodForn_SimcServ.JoinColumn = "CodForn_parc"

            ' OUTER APPLY sums the DescCotacao discounts for the item's company, quotation,
            ' simulation, supplier and condition into one row. Because only one row comes back,
            ' item rows are not multiplied, and Desconto_DescCot is null when nothing matches.
            itensSimuladosCsf.Joins.Add("SELECT SUM(DescCotacao.Desconto_DescCot) Desconto_DescCot
	                                        FROM [DescCotacao]
	                                        WHERE [ItensSimuladosConfServ].[Empresa_SimcServ] = [DescCotacao].[Empresa_DescCot]
		                                        AND [ItensSimuladosConfServ].[Cotacao_SimcServ] = [DescCotacao].[NumCot_DescCot]
		                                        AND [ItensSimuladosConfServ].[NumSimu_SimcServ] = [DescCotacao].[NumSim_DescCot]
		                                        AND [ItensSimuladosConfServ].[CodForn_SimcServ] = [DescCotacao].[CodForn_DescCot]
		                                        AND [ItensSimuladosConfServ].[Condicao_SimcServ] = [DescCotacao].[Condicao_DescCot]",
                                        "DescCotacao", JoinParameter.enumJoinType.OuterApply, True)


            ' Freight is matched by company, quotation, supplier and payment condition, regardless
            ' of the item.
            itensSimuladosCsf.Joins.Add("Transporte", JoinParameter.enumJoinType.LeftJoin)
            itensSimuladosCsf.Joins("Transporte").Empresa_SimcServ.JoinColumn = "Empresa_Trans"
            itensSimuladosCsf.Joins("Transporte").Cotacao_SimcServ.JoinColumn = "Numcot_trans"
            itensSimuladosCsf.Joins("Transporte").CodForn_SimcServ.JoinColumn = "CodForn_trans"
            itensSimuladosCsf.Joins("Transporte").Condicao_SimcServ.JoinColumn = "CondPag_trans"

            itensSimuladosCsf.Where.Empresa_SimcServ.Value = empresa
            itensSimuladosCsf.Where.Empresa_SimcServ.Operator = WhereParameter.Operand.Equal
            itensSimuladosCsf.Where.Cotacao_SimcServ.Value = numCotacao
            itensSimuladosCsf.Where.Cotacao_SimcServ.Operator = WhereParameter.Operand.Equal
            itensSimuladosCsf.Where.NumSimu_SimcServ.Value = simulacao
            itensSimuladosCsf.Where.NumSimu_SimcServ.Operator = WhereParameter.Operand.Equal
            ' Only items with status 0 are read, the same status filter the count query applies.
            itensSimuladosCsf.Where.Status_SimcServ.Value = 0
            itensSimuladosCsf.Where.Status_SimcServ.Operator = WhereParameter.Operand.Equal

            ' A codFornecedor of zero or less leaves the supplier unfiltered.
            If codFornecedor > 0 Then
                itensSimuladosCsf.Where.CodForn_SimcServ.Value = codFornecedor
                itensSimuladosCsf.Where.CodForn_SimcServ.Operator = WhereParameter.Operand.Equal
            End If

            ' An empty or null obra leaves the obra unfiltered.
            If Not String.IsNullOrEmpty(obra) Then
                itensSimuladosCsf.Where.Obra_SimcServ.Value = obra
            End If

            ' Adds a TipoComent_cfc = 0 condition outside the typed Where properties.
            itensSimuladosCsf.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "TipoComent_cfc", SqlDbType.TinyInt, WhereParameter.Operand.Equal, 0)

            ' Every plain column of the select list, and every column used inside the CASE and
            ' window expressions, is grouped, as SQL requires for a grouped query. A column added
            ' to the select list must also be added here.
            itensSimuladosCsf.Query.AddGroupBy("Empresa_SimcServ")
            itensSimuladosCsf.Query.AddGroupBy("Obra_SimcServ")
            itensSimuladosCsf.Query.AddGroupBy("CodForn_SimcServ")
            itensSimuladosCsf.Query.AddGroupBy("Cotacao_SimcServ")
            itensSimuladosCsf.Query.AddGroupBy("Fisc_obr")
            itensSimuladosCsf.Query.AddGroupBy("ApropriarCustoDtPgto_Obr")
            itensSimuladosCsf.Query.AddGroupBy("CasaDecQtde_Cot")
            itensSimuladosCsf.Query.AddGroupBy("CasaDecPreco_Cot")
            itensSimuladosCsf.Query.AddGroupBy("Nome_pes")
            itensSimuladosCsf.Query.AddGroupBy("NumSimu_SimcServ")

            ' Adds QtdeEnt_cfc and QtdeParc_cfc together with the code when rows are split by
            ' NumCsf_comp.
            If agruparPorNumCsf And qtdRegistosPorCsf > 1 Then
                itensSimuladosCsf.Query.AddGroupBy("NumCsf_comp")
                itensSimuladosCsf.Query.AddGroupBy("QtdeEnt_cfc")
                itensSimuladosCsf.Query.AddGroupBy("QtdeParc_cfc")
            End If

            itensSimuladosCsf.Query.AddGroupBy("ObsEntrega_cfc")
            itensSimuladosCsf.Query.AddGroupBy("ObsPgto_cfc")
            itensSimuladosCsf.Query.AddGroupBy("TipoPgto_cfc")
            itensSimuladosCsf.Query.AddGroupBy("HistLanc_cot")
            itensSimuladosCsf.Query.AddGroupBy("HistLancPago_cot")
            itensSimuladosCsf.Query.AddGroupBy("NumEnt_parc")
            itensSimuladosCsf.Query.AddGroupBy("Parcela_parc")
            itensSimuladosCsf.Query.AddGroupBy("Dtvenc_parc")
            itensSimuladosCsf.Query.AddGroupBy("ValorVenc_parc")
            itensSimuladosCsf.Query.AddGroupBy("Desconto_DescCot")
            itensSimuladosCsf.Query.AddGroupBy("CodForn_trans")
            itensSimuladosCsf.Query.AddGroupBy("CodEmp_trans")
            itensSimuladosCsf.Query.AddGroupBy("Valor_trans")
            itensSimuladosCsf.Query.AddGroupBy("Datavenc_trans")
            itensSimuladosCsf.Query.AddGroupBy("QtdeEnt_cfc")
            itensSimuladosCsf.Query.AddGroupBy("CategMovFin_cot")

            ' Installments come back ordered by delivery, then due date, then installment number.
            itensSimuladosCsf.Query.AddOrderBy("NumEnt_parc", WhereParameter.Dir.ASC)
            itensSimuladosCsf.Query.AddOrderBy("Dtvenc_parc", WhereParameter.Dir.ASC)
            itensSimuladosCsf.Query.AddOrderBy("Parcela_parc", WhereParameter.Dir.ASC)

            itensSimuladosCsf.Query.Load("AND")

            Return itensSimuladosCsf
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts the status 0 items of the simulation per NumCsf_comp, but returns only the Qtde of
    ''' the first row the recordset yields, or 0 when nothing matches. Example: items coded A, A and
    ''' B give groups (A, 2) and (B, 1), and the result is 2 or 1 depending on which group the
    ''' server returns first. COUNT skips nulls, so the group of uncoded items counts 0.
    ''' </summary>
    Public Function RetornaQtdeItensConfServPorCSF(ByVal empresa As Short, ByVal cotacao As Integer, ByVal simulacao As Short, ByVal fornecedor As Integer, Optional ByVal obra As String = "") As Double
        Try
            Dim itensSimuladosCsf As New Repositorio.ItensSimuladosConfServ()
            Dim strSql As New StringBuilder

            ' Numeric arguments go straight into the SQL text. Only the obra string is quoted,
            ' with its single quotes doubled.
            strSql.AppendLine(String.Format("SELECT NumCsf_comp, COUNT(NumCsf_comp) AS Qtde 
                             FROM ItensSimuladosConfServ
                             INNER JOIN Composicoes ON Serv_SimcServ = Cod_comp
                             WHERE Empresa_SimcServ = {0}
                               AND Cotacao_SimcServ = {1}
                               AND NumSimu_SimcServ = {2}
                               AND Status_SimcServ = 0", empresa, cotacao, simulacao))

            If fornecedor > 0 Then
                strSql.AppendLine(String.Format(" AND CodForn_SimcServ = {0}", fornecedor))
            End If

            ' In Visual Basic a Nothing string compares equal to "", so a null obra is skipped
            ' just like an empty one.
            If obra <> "" Then
                strSql.AppendLine(String.Format(" AND Obra_SimcServ = '{0}'", Replace(obra, "'", "''")))
            End If

            strSql.AppendLine("GROUP BY NumCsf_comp")

            Dim rs = itensSimuladosCsf.LoadSqlRecordset(strSql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)
            If rs.EOF Then
                Return 0
            End If
            Return CDbl(rs.Fields("Qtde").Value)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the individual service items of one supplier and obra in the simulation, each with
    ''' quantity, price, description, unit and CSF code. Transport service details are added when a
    ''' Transporte row exists for the item's payment condition. The obra and supplier filters are
    ''' always applied, so an empty obra matches only items whose obra is ''.
    ''' </summary>
    Public Function ConsultarItensSimulacaoPorFornecedor(ByVal empresa As Short, _
                                                         ByVal cotacao As Integer, _
                                                         ByVal simulacao As Short, _
                                                         ByVal codFornecedor As Integer, _
                                                         ByVal obra As String, _
                                                         ByVal codServFisc As String, _
                                                         ByVal filtrarNumCsf_comp As Boolean) As Repositorio.ItensSimuladosConfServ

        Dim itensSimuladosCsf As New Repositorio.ItensSimuladosConfServ()
        Dim strSql As New StringBuilder()

        Try
            ' Simulacoes is joined so that the ItensCotacaoServ row read, with its Unid_ItemServ,
            ' is the one for the simulation's payment condition NumCond_Sml. Composicoes is joined
            ' twice: once for the item's service and once, under the alias ComposicaoTransp, for
            ' the transport service CodIns_trans. QtdeSimu_SimcServ is returned under two aliases.
            strSql.AppendLine(String.Format("SELECT [Empresa_SimcServ],
                               [Obra_SimcServ],
                               [Serv_SimcServ],
                               [Cotacao_SimcServ],
                               [QtdeSimu_SimcServ] AS QtdeItemPorEntrega,
                               [Preco_SimcServ],
                               [Composicoes].[Descr_comp],
                               Unid_ItemServ,
                               [Composicoes].[NumCsf_comp],
                               QtdeSimu_SimcServ AS QtdeSimuTotal_SimcServ,
                               [Codins_trans] As ServTransp,
                               [ComposicaoTransp].[Descr_comp] AS DescrServTransp,
                               [ComposicaoTransp].[Unid_comp] As UnidServTransp,
                               [ComposicaoTransp].[NumCsf_comp] AS NumCsfTransp,
                               [ComposicaoTransp].[Cap_Comp] As CapTransp,
                               [ComposicaoTransp].[CategMovFin_comp] AS CategMovFinTransp,
                               [Valor_trans] As ValorTransp,
                               Condicao_SimcServ
                        FROM ItensSimuladosConfServ
                        INNER JOIN [Composicoes] AS [Composicoes] 
                           ON [ItensSimuladosConfServ].[Serv_SimcServ] = [Composicoes].[Cod_comp]
                        INNER JOIN Simulacoes
                           ON ItensSimuladosConfServ.Empresa_SimcServ = Simulacoes.Empresa_sml
                           AND ItensSimuladosConfServ.NumSimu_SimcServ = Simulacoes.Numero_Sml
                           AND ItensSimuladosConfServ.Cotacao_SimcServ = Simulacoes.NumCot_sml
                        INNER JOIN ItensCotacaoServ AS ics
                           ON  ItensSimuladosConfServ.Empresa_SimcServ = ics.Empresa_ItemServ
                           AND ItensSimuladosConfServ.Cotacao_SimcServ = ics.NumCot_ItemServ
                           AND ItensSimuladosConfServ.Serv_SimcServ = ics.Serv_ItemServ
                           AND ItensSimuladosConfServ.CodForn_SimcServ = ics.CodForn_ItemServ
                           AND ics.CondPag_ItemServ = Simulacoes.NumCond_Sml
                        LEFT JOIN Transporte 
                           ON empresa_trans = Empresa_SimcServ 
                          AND Numcot_trans = Cotacao_SimcServ 
                          AND CodForn_trans = CodForn_SimcServ 
                          AND CondPag_trans = Condicao_SimcServ
                        LEFT JOIN [Composicoes] AS [ComposicaoTransp] 
                          ON [Transporte].[CodIns_trans] = [ComposicaoTransp].[Cod_comp]
                        WHERE [ItensSimuladosConfServ].[Empresa_SimcServ] = {0}
                           AND [ItensSimuladosConfServ].[Cotacao_SimcServ] = {1}
                           AND [ItensSimuladosConfServ].[NumSimu_SimcServ] = {2}
                           AND [ItensSimuladosConfServ].[CodForn_SimcServ] = {3}
                           AND [ItensSimuladosConfServ].[Obra_SimcServ] = '{4}'", empresa,
                           cotacao, simulacao, codFornecedor, Replace(obra, "'", "''")))

            ' When filtering by CSF, an empty or null codServFisc selects items without a code,
            ' because comparing NULL with '' would match nothing.
            If filtrarNumCsf_comp Then
                If Not String.IsNullOrEmpty(codServFisc) Then
                    strSql.AppendLine(String.Format(" AND Composicoes.NumCsf_comp = '{0}'", Replace(codServFisc, "'", "''")))
                Else
                    strSql.AppendLine(" AND Composicoes.NumCsf_comp IS NULL")
                End If
            End If

            ' Fills the repository object from the SQL text with no parameters.
            itensSimuladosCsf.LoadFromSqlRepository(strSql.ToString(), Nothing)

            Return itensSimuladosCsf
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
