' Builds SQL SELECT text for the stock requisitions used by the mobile app; each public shared
' function only returns the query string and never runs it. Values are placed into the text with
' String.Format: string inputs have each single quote doubled and are wrapped in quotes, while
' Integer inputs are inserted as bare numbers. The listing function turns its optional arguments
' into a WHERE clause and uses FormatarListaStatus for the status list. The other functions look
' up one requisition, its items, its outputs and its SI links by the key of requisition number,
' company and obra. No state is shared, so the calls can be made in any order.
Namespace IntegracaoMobileAPI.RequisicaoEstoque.Queries

    ''' <summary>
    ''' Queries da requisição de estoque 
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class RequisicaoEstoque

        ''' <summary>
        ''' The constructor is private so the class cannot be instantiated; every member is Shared
        ''' and is called on the class itself.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Rebuilds a comma-separated status list as SQL IN literals. Each token is trimmed. A
        ''' token that parses as a Long is written back in invariant form. Any other token is
        ''' unwrapped if it was already quoted, then quoted again with its inner quotes doubled.
        ''' Example: "1, 02,'A','O''B',x" becomes "1,2,'A','O''B','x'". An empty input still yields
        ''' one empty token, so "" becomes "''", and "1," becomes "1,''".
        ''' </summary>
        Private Shared Function FormatarListaStatus(status As String) As String
            Dim valores As New List(Of String)
            ' Split keeps empty entries, so consecutive or trailing commas each produce an empty
            ' quoted literal instead of being dropped.
            For Each item As String In status.Split(","c)
                Dim valor As String = item.Trim()
                Dim numero As Long
                ' NumberStyles.Integer accepts a leading sign and surrounding white space, so "-3"
                ' stays numeric and "007" is normalised to "7". Values outside the Long range fail
                ' to parse and are treated as text.
                If Long.TryParse(valor, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, numero) Then
                    valores.Add(numero.ToString(System.Globalization.CultureInfo.InvariantCulture))
                Else
                    ' A token counts as pre-quoted only if it has at least two characters, so a
                    ' lone "'" is not unwrapped and is emitted as "''''". Collapsing "''" to "'"
                    ' first means an already escaped value is not escaped twice.
                    If valor.Length >= 2 AndAlso valor.StartsWith("'") AndAlso valor.EndsWith("'") Then
                        valor = valor.Substring(1, valor.Length - 2).Replace("''", "'")
                    End If
                    ' Every non-numeric token leaves this branch quoted with all inner quotes
                    ' doubled, whether or not it arrived quoted.
                    valores.Add("'" & valor.Replace("'", "''") & "'")
                End If
            Next
            ' The literals are joined with bare commas, ready to be placed inside the parentheses
            ' of IN ( ).
            Return String.Join(",", valores)
        End Function

        ''' <summary>
        ''' Lista as requisição de estoque para o app mobile
        ''' </summary>
        ''' <param name="empresaObras"></param>
        ''' <param name="responsavel">Codigo do responsável</param>
        ''' <param name="periodoInicial">Data do periodo inicial</param>
        ''' <param name="PeriodoFinal">Data do periodo final</param>
        ''' <param name="insumo">Codigo do Insumo</param>
        ''' <param name="textoPesquisa">Valor digitado pelo usuário na pesquisa</param>
        ''' <param name="status">Status separado com , e em VARCHAR</param>
        ''' <param name="soAprovadas">Flag - Quando SIN deverá trazer apenas as aprovadas</param>
        ''' <param name="pendentes">Flag - True = apenas as pendentes de aprovação</param>
        ''' <returns></returns>
        ''' <remarks>Tabelas Utilizadas - RequisicaoEstoqueMob, Empresas, Obras, ItensRequisicaoEstoqueMob, InsumosGeral, Pessoas  </remarks>
        Public Shared Function ListarRequisicaoEstoque(empresaObras As String, responsavel As String, periodoInicial As DateTime, PeriodoFinal As DateTime,
                                                       insumo As String, textoPesquisa As String, status As String, soAprovadas As Boolean, Optional pendentes As Boolean = False) As String

            ' Each entry is a complete predicate. The entries are later joined with AND, so the
            ' order in which they are added does not change the result.
            Dim filtros As New List(Of String)

            'Filtra o Status
            If status IsNot Nothing Then
                ' A Nothing status skips the filter entirely, but an empty string still adds IN
                ' (''), which matches only rows whose status is the empty string.
                filtros.Add(String.Format(" StatusReqEst_rest IN ({0})", FormatarListaStatus(status)))
            End If

            'Filtra o Responsável, quando recebe um codigo numerico faz com base no pessoa, do contrario faz com base no usuario
            If Not String.IsNullOrEmpty(responsavel) Then
                ' IsNumeric decides the column. For example, "12" filters on the responsible
                ' person code and "ABC" filters on the registering user. Both values are compared
                ' as quoted strings.
                If IsNumeric(responsavel) Then
                    filtros.Add(String.Format(" CodRespReqEst_rest = '{0}' ", Replace(responsavel, "'", "''")))
                Else
                    filtros.Add(String.Format(" UsrCadReqEst_rest = '{0}' ", Replace(responsavel, "'", "''")))
                End If
            End If

            'Filtra o insumo
            If Not String.IsNullOrEmpty(insumo) Then
                ' The insumo column belongs to the LEFT JOINed item table, so filtering it in
                ' WHERE drops requisitions that have no matching item.
                filtros.Add(String.Format(" ItensRequisicaoEstoqueMob.InsumoItemReq_reitens = '{0}' ", Replace(insumo, "'", "''")))
            End If

            'Filtra pelo texto pesquisado
            If Not String.IsNullOrEmpty(textoPesquisa) Then
                ' The same escaped text fills both placeholders. Only quotes are doubled, so a %
                ' or _ typed by the user still acts as a LIKE wildcard. The requisition number is
                ' matched through the item table, so requisitions without items never match this
                ' search.
                filtros.Add(String.Format(" (
                                        ItensRequisicaoEstoqueMob.NumReqEst_reitens LIKE '%{0}%'
                                        OR InsumosGeral.Descr_ins LIKE '%{1}%' )", Replace(textoPesquisa, "'", "''"), Replace(textoPesquisa, "'", "''")))
            End If

            'Filtra pela data de cadastro da requisicao
            If ((periodoInicial <> Nothing) And (PeriodoFinal <> Nothing)) Then
                ' For DateTime, comparing with Nothing means comparing with DateTime.MinValue, so
                ' the date filter applies only when both dates are set. The double CONVERT with
                ' style 103 strips the time of day from the registration date, so every record on
                ' the final day is inside BETWEEN. The formatted dates are inserted without
                ' surrounding quotes.
                filtros.Add(String.Format(" CONVERT(DATETIME,CONVERT(VARCHAR(10), DataCadReqEst_rest, 103),103) BETWEEN {0} AND {1} ", MetodosGerais.FormatarDataBD(periodoInicial, False), MetodosGerais.FormatarDataBD(PeriodoFinal, False)))
            End If

            'Filtra as aprovadas
            If soAprovadas And pendentes = False Then
                ' The two flags combine as follows. soAprovadas alone keeps rows whose approval
                ' value is non-null and non-zero. pendentes alone keeps rows where it is NULL.
                ' Both True or both False add no approval filter.
                filtros.Add(" AprovadaReqEst_rest IS NOT NULL AND AprovadaReqEst_rest <> 0 ")
            End If

            If soAprovadas = False And pendentes Then
                ' A requisition with approval value 0 matches neither approval filter, so it
                ' appears only when no approval filter is applied.
                filtros.Add(" AprovadaReqEst_rest IS NULL ")
            End If

            ' The WHERE keyword is emitted only when at least one filter is active.
            Dim filtro As String = If(filtros.Count > 0, "WHERE " & String.Join(" AND ", filtros.ToArray), "")

            ' INNER JOIN with fn_ListEmpObr limits the result to the company/obra pairs in the
            ' quoted empresaObras list, split on commas. The LEFT JOIN to items yields one row per
            ' item, and GROUP BY collapses these back to one row per requisition. Contagem counts
            ' every item of the requisition, even when an insumo or text filter matched only some
            ' of them. A requisition with no items gets NULL for QuantidadeItens. COALESCE with -2
            ' sends a NULL approval to the ELSE branch, so Aprovada shows 'SIM' for 1, 'NÃO' for 0
            ' and '' otherwise.
            Return String.Format("
                    SELECT RequisicaoEstoqueMob.NumReqEst_rest			AS NumeroRequisicao,
                           RequisicaoEstoqueMob.EmpresaReqEst_rest		AS CodigoEmpresa,
                           Empresas.Desc_emp							AS DescricaoEmpresa,
                           RequisicaoEstoqueMob.ObraReqEst_rest			AS CodigoObra,
                           Obras.descr_obr								AS DescricaoObra,
                           RequisicaoEstoqueMob.MesReqEst_rest			AS MesAplicacao,
                           RequisicaoEstoqueMob.EmergencialReqEst_rest	AS Emergencial,
                           RequisicaoEstoqueMob.CodRespReqEst_rest		AS CodigoResponsavel,
                           Pessoas.nome_pes								AS Responsavel,
                           RequisicaoEstoqueMob.ObservacaoReqEst_rest	AS Observacao,
                           RequisicaoEstoqueMob.StatusReqEst_rest		AS Status,
                           RequisicaoEstoqueMob.DataCadReqEst_rest		AS DataCadastro,
                           RequisicaoEstoqueMob.UsrCadReqEst_rest		AS UsuarioCadastro,
                           RequisicaoEstoqueMob.CodPersonReqEst_rest	AS Personalizacao,
                           PrdSrv.Descricao_psc                         AS PersonalizacaoDescricao,
                           Contagem.QuantidadeItens,
                           CASE COALESCE(RequisicaoEstoqueMob.AprovadaReqEst_rest, -2)
                                WHEN 1 THEN 'SIM'
                                WHEN 0 THEN 'NÃO'
                                ELSE ''
                           END                AS Aprovada
                    FROM   RequisicaoEstoqueMob
                           INNER JOIN Empresas
                                ON  Empresas.Codigo_emp = RequisicaoEstoqueMob.EmpresaReqEst_rest
                           LEFT JOIN PrdSrv
                                ON  PrdSrv.NumProd_psc = RequisicaoEstoqueMob.CodPersonReqEst_rest 
                           INNER JOIN Obras
                                ON  Obras.Empresa_obr = RequisicaoEstoqueMob.EmpresaReqEst_rest
                                AND cod_obr = RequisicaoEstoqueMob.ObraReqEst_rest
                           LEFT JOIN Pessoas
                                ON  Pessoas.cod_pes = RequisicaoEstoqueMob.CodRespReqEst_rest
                           INNER JOIN (
                                    SELECT *
                                    FROM   fn_ListEmpObr('{0}', ',')
                                )             AS EmpObras
                                ON  EmpObras.Empresa = RequisicaoEstoqueMob.EmpresaReqEst_rest
                                AND EmpObras.Obra = RequisicaoEstoqueMob.ObraReqEst_rest
                           LEFT  JOIN ItensRequisicaoEstoqueMob
                                ON  ItensRequisicaoEstoqueMob.NumReqEst_reitens = RequisicaoEstoqueMob.NumReqEst_rest
                                AND ItensRequisicaoEstoqueMob.EmpresaReqEst_reitens = RequisicaoEstoqueMob.EmpresaReqEst_rest
                                AND ItensRequisicaoEstoqueMob.ObraReqEst_reitens = RequisicaoEstoqueMob.ObraReqEst_rest
                           LEFT  JOIN InsumosGeral
                                ON  InsumosGeral.Cod_ins = ItensRequisicaoEstoqueMob.InsumoItemReq_reitens
                           LEFT  JOIN (
                                    SELECT COUNT(NumReqEst_reitens) AS QuantidadeItens,
                                           NumReqEst_reitens,
                                           EmpresaReqEst_reitens,
                                           ObraReqEst_reitens
                                    FROM   ItensRequisicaoEstoqueMob
                                    GROUP BY
                                           NumReqEst_reitens,
                                           EmpresaReqEst_reitens,
                                           ObraReqEst_reitens
                                )             AS Contagem
                                ON  Contagem.NumReqEst_reitens = ItensRequisicaoEstoqueMob.NumReqEst_reitens
                                AND Contagem.EmpresaReqEst_reitens = ItensRequisicaoEstoqueMob.EmpresaReqEst_reitens
                                AND Contagem.ObraReqEst_reitens = ItensRequisicaoEstoqueMob.ObraReqEst_reitens
                    {1}
                    GROUP BY
                           RequisicaoEstoqueMob.NumReqEst_rest,
                           RequisicaoEstoqueMob.EmpresaReqEst_rest,
                           Empresas.Desc_emp,
                           PrdSrv.Descricao_psc,
                           RequisicaoEstoqueMob.ObraReqEst_rest,
                           Obras.descr_obr,
                           RequisicaoEstoqueMob.MesReqEst_rest,
                           RequisicaoEstoqueMob.EmergencialReqEst_rest,
                           RequisicaoEstoqueMob.CodRespReqEst_rest,
                           Pessoas.nome_pes,
                           RequisicaoEstoqueMob.ObservacaoReqEst_rest,
                           RequisicaoEstoqueMob.StatusReqEst_rest,
                           RequisicaoEstoqueMob.DataCadReqEst_rest,
                           RequisicaoEstoqueMob.UsrCadReqEst_rest,
                           Contagem.QuantidadeItens,
                           RequisicaoEstoqueMob.AprovadaReqEst_rest,
                           RequisicaoEstoqueMob.CodPersonReqEst_rest", Replace(empresaObras, "'", "''"), filtro)

        End Function

#Region "Requisição de estoque por chave"

        ''' <summary>
        ''' Buscar a requisicao de estoque por chave para app mobile
        ''' </summary>
        ''' <param name="requisicao">Chave da requisição de estoque (Codigo requisicao, empresa e obra)</param>
        ''' <param name="empresa">Chave da requisição de estoque (Codigo requisicao, empresa e obra)</param>
        ''' <param name="obra">Chave da requisição de estoque (Codigo requisicao, empresa e obra)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ListarRequisicaoEstoquePorChave(requisicao As Integer, empresa As Integer, obra As String) As String
            ' Uses the same joins and grouping as the listing but without the personalization join
            ' or the company/obra list. The key is applied directly in WHERE, with obra quoted and
            ' company and requisition as bare integers. The unqualified cod_obr and Codigo_emp
            ' belong to Obras and Empresas, whose join conditions equal them to the requisition's
            ' own obra and company. The item joins are kept only to feed the Contagem count, and
            ' GROUP BY folds the per-item rows back to one row per requisition.
            Return String.Format("
                    SELECT RequisicaoEstoqueMob.NumReqEst_rest			AS NumeroRequisicao,
                           RequisicaoEstoqueMob.EmpresaReqEst_rest		AS CodigoEmpresa,
                           Empresas.Desc_emp							AS DescricaoEmpresa,
                           RequisicaoEstoqueMob.ObraReqEst_rest			AS CodigoObra,
                           Obras.descr_obr								AS DescricaoObra,
                           RequisicaoEstoqueMob.MesReqEst_rest			AS MesAplicacao,
                           RequisicaoEstoqueMob.EmergencialReqEst_rest	AS Emergencial,
                           RequisicaoEstoqueMob.CodRespReqEst_rest		AS CodigoResponsavel,
                           Pessoas.nome_pes								AS Responsavel,
                           RequisicaoEstoqueMob.ObservacaoReqEst_rest	AS Observacao,
                           RequisicaoEstoqueMob.StatusReqEst_rest		AS Status,
                           RequisicaoEstoqueMob.DataCadReqEst_rest		AS DataCadastro,
                           RequisicaoEstoqueMob.UsrCadReqEst_rest		AS UsuarioCadastro,
                           Contagem.QuantidadeItens,
                           CASE COALESCE(RequisicaoEstoqueMob.AprovadaReqEst_rest, -2)
                                WHEN 1 THEN 'SIM'
                                WHEN 0 THEN 'NÃO'
                                ELSE ''
                           END                AS Aprovada
                    FROM   RequisicaoEstoqueMob
                           INNER JOIN Empresas
                                ON  Empresas.Codigo_emp = RequisicaoEstoqueMob.EmpresaReqEst_rest
                           INNER JOIN Obras
                                ON  Obras.Empresa_obr = RequisicaoEstoqueMob.EmpresaReqEst_rest
                                AND cod_obr = RequisicaoEstoqueMob.ObraReqEst_rest
                           LEFT JOIN Pessoas
                                ON  Pessoas.cod_pes = RequisicaoEstoqueMob.CodRespReqEst_rest
                           LEFT  JOIN ItensRequisicaoEstoqueMob
                                ON  ItensRequisicaoEstoqueMob.NumReqEst_reitens = RequisicaoEstoqueMob.NumReqEst_rest
                                AND ItensRequisicaoEstoqueMob.EmpresaReqEst_reitens = RequisicaoEstoqueMob.EmpresaReqEst_rest
                                AND ItensRequisicaoEstoqueMob.ObraReqEst_reitens = RequisicaoEstoqueMob.ObraReqEst_rest
                           LEFT  JOIN InsumosGeral
                                ON  InsumosGeral.Cod_ins = ItensRequisicaoEstoqueMob.InsumoItemReq_reitens
                           LEFT  JOIN (
                                    SELECT COUNT(NumReqEst_reitens) AS QuantidadeItens,
                                           NumReqEst_reitens,
                                           EmpresaReqEst_reitens,
                                           ObraReqEst_reitens
                                    FROM   ItensRequisicaoEstoqueMob
                                    GROUP BY
                                           NumReqEst_reitens,
                                           EmpresaReqEst_reitens,
                                           ObraReqEst_reitens
                                )             AS Contagem
                                ON  Contagem.NumReqEst_reitens = ItensRequisicaoEstoqueMob.NumReqEst_reitens
                                AND Contagem.EmpresaReqEst_reitens = ItensRequisicaoEstoqueMob.EmpresaReqEst_reitens
                                AND Contagem.ObraReqEst_reitens = ItensRequisicaoEstoqueMob.ObraReqEst_reitens
                    WHERE cod_obr = '{0}' AND Codigo_emp = {1} AND NumReqEst_rest = {2} 
                    GROUP BY
                           RequisicaoEstoqueMob.NumReqEst_rest,
                           RequisicaoEstoqueMob.EmpresaReqEst_rest,
                           Empresas.Desc_emp,
                           RequisicaoEstoqueMob.ObraReqEst_rest,
                           Obras.descr_obr,
                           RequisicaoEstoqueMob.MesReqEst_rest,
                           RequisicaoEstoqueMob.EmergencialReqEst_rest,
                           RequisicaoEstoqueMob.CodRespReqEst_rest,
                           Pessoas.nome_pes,
                           RequisicaoEstoqueMob.ObservacaoReqEst_rest,
                           RequisicaoEstoqueMob.StatusReqEst_rest,
                           RequisicaoEstoqueMob.DataCadReqEst_rest,
                           RequisicaoEstoqueMob.UsrCadReqEst_rest,
                           Contagem.QuantidadeItens,
                           RequisicaoEstoqueMob.AprovadaReqEst_rest", Replace(obra, "'", "''"), empresa, requisicao)

        End Function

        ''' <summary>
        ''' Lista os itens da requisicao de estoque por chave para o app mobile
        ''' </summary>
        ''' <param name="numeroRequisicao">Chave da requisição de estoque (Codigo requisicao, empresa e obra)</param>
        ''' <param name="empresa">Chave da requisição de estoque (Codigo requisicao, empresa e obra)</param>
        ''' <param name="obra">Chave da requisição de estoque (Codigo requisicao, empresa e obra)</param>
        ''' <returns>String SQL</returns>
        ''' <remarks>Tabelas utilizadas - ItensRequisicaoEstoqueMob, InsumosGeral</remarks>
        Public Shared Function ItensRequisicaoEstoque(numeroRequisicao As Integer, empresa As Integer, obra As String) As String
            ' Because InsumosGeral is joined with INNER JOIN, an item whose insumo code has no row
            ' there is left out of the result. Placeholders follow the argument order: number,
            ' company, then the quoted obra.
            Return String.Format("
                SELECT NumReqEst_reitens          AS NumeroRequisicao,
                        NumItemReq_reitens         AS NumeroItem,
                        EmpresaReqEst_reitens      AS CodigoEmpresa,
                        ObraReqEst_reitens         AS CodigoObra,
                        InsumoItemReq_reitens      AS Insumo,
                        UnidadeItemReq_reitens     AS Unidade,
                        SaldoItemReq_reitens       AS Saldo,
                        QuantidadeItemReq_reitens  AS Quantidade,
                        PrecoUnitItemReq_reitens   AS PrecoUnitario,
                        CasasDecItemReq_reitens    AS CasaDecimal,
                        InsumosGeral.Descr_ins     AS DescricaoInsumo
                FROM   ItensRequisicaoEstoqueMob
                        INNER JOIN InsumosGeral
                            ON  InsumosGeral.Cod_ins = ItensRequisicaoEstoqueMob.InsumoItemReq_reitens
                WHERE  NumReqEst_reitens = {0}
                        AND EmpresaReqEst_reitens = {1}
                        AND ObraReqEst_reitens = '{2}'", numeroRequisicao, empresa, Replace(obra, "'", "''"))
        End Function

        ''' <summary>
        ''' Listar Saidas da Requisicao de estoque para o app
        ''' </summary>
        ''' <param name="empresa">Chave da requisição de estoque (Codigo requisicao, empresa e obra)</param>
        ''' <param name="obra">Chave da requisição de estoque (Codigo requisicao, empresa e obra)</param>
        ''' <param name="numeroRequisicao">Chave da requisição de estoque (Codigo requisicao, empresa e obra)</param>
        ''' <returns>String SQL</returns>
        ''' <remarks>Tabelas utilizadas - SaidaRequisicaoEstoqueMob, ItensRequisicaoEstoqueMob, InsumosGeral</remarks>
        Public Shared Function ListagemSaidaItensRequisicao(empresa As Integer, obra As String, numeroRequisicao As Integer) As String
            ' Each output row is paired with its item through the requisition number and item
            ' number. The company/obra filter is applied to the item columns, and the item
            ' supplies the requested quantity, balance, price and insumo description shown next to
            ' each output quantity.
            Return String.Format("  SELECT NumReqEst_saitens          AS NumeroRequisicao,
                               NumItemReq_saitens         AS NumeroItem,
                               NumSaiReqEst_saitens		  AS NumeroSaida,
                               EmpresaReqEst_saitens      AS CodigoEmpresa,
                               ObraReqEst_saitens         AS CodigoObra,
                               StatusSaida_saitens		  AS Status,
                               ObservacaoSaida_saitens    AS Observacao,
                               QuantSaiReqEst_saitens     AS Quantidade,
                               QuantidadeItemReq_reitens  AS QuantidadeSolicitada,
                               DataCadReqEst_saitens	  AS DataCadastro,
                               UsrCadReqEst_saitens		  AS UsuarioCadastro,
                               InsumoItemReq_reitens      AS Insumo,
                               UnidadeItemReq_reitens     AS Unidade,
                               SaldoItemReq_reitens       AS Saldo,
                               PrecoUnitItemReq_reitens   AS PrecoUnitario,
                               CasasDecItemReq_reitens    AS CasaDecimal,
                               InsumosGeral.Descr_ins     AS DescricaoInsumo
                        FROM   SaidaRequisicaoEstoqueMob
                               INNER JOIN dbo.ItensRequisicaoEstoqueMob
                                    ON  dbo.ItensRequisicaoEstoqueMob.NumReqEst_reitens = SaidaRequisicaoEstoqueMob.NumReqEst_saitens
                                    AND NumItemReq_reitens = SaidaRequisicaoEstoqueMob.NumItemReq_saitens
                               INNER JOIN InsumosGeral ON InsumosGeral.Cod_ins = ItensRequisicaoEstoqueMob.InsumoItemReq_reitens
                        WHERE  NumReqEst_reitens = {0}
                               AND EmpresaReqEst_reitens = {1}
                               AND ObraReqEst_reitens = '{2}'", numeroRequisicao, empresa, Replace(obra, "'", "''"))
        End Function

#End Region

#Region "Vinculo Estoque SI Mob"

        ''' <summary>
        ''' Função para buscar o vinculo de estoque SI Mob para o app
        ''' </summary>
        ''' <param name="empresa">Empresa para filtro</param>
        ''' <param name="obra">Obra para filtro</param>
        ''' <param name="numeroRequisicao">Numero Requisicao para filtro</param>
        ''' <param name="numeroItem">Numero Item para filtro</param>
        ''' <param name="insumo">Insumo para filtro</param>
        ''' <returns>String SQL</returns>
        ''' <remarks>Tabela VinculoEstoqueSIMob</remarks>
        Public Shared Function ListagemVinculoSIPorItemReq(empresa As Integer, obra As String, numeroRequisicao As Integer, numeroItem As Integer, Optional insumo As String = "") As String

            ' The placeholder order (number, item, company, obra) differs from the parameter order
            ' of the method, so any change to the WHERE clause must keep the argument list aligned
            ' with it. The query ends with its last WHERE condition so that an extra AND condition
            ' can be appended to it.
            Dim sqlVinculoSI As Object = String.Format("   
                    SELECT  NumVinc_reitensSI             AS CodigoVinculo,
                            NumReqEst_reitensSi           AS CodigoRequisicao,
                            NumItemReq_reitensSi          AS CodigoItem,
                            EmpresaReqEst_reitensSi       AS Empresa,
                            ObraReqEst_reitensSi          AS Obra,
                            InsumoItemReq_reitensSi       AS Insumo,
                            UnidadeItemReq_reitensSi      AS Unidade,
                            SaldoItemReq_reitensSi        AS Saldo,
                            QuantidadeItemReq_reitensSi   AS Quantidade,
                            PrecoUnitItemReq_reitensSi    AS Preco,
                            CasasDecItemReq_reitensSi     AS CasaDecimal,
                            CategoriaInsumo_reitensSi     AS CategoriaInsumo,
                            DescCategInsumo_reitensSi     AS DescricaoCategoria,
                            CodContrato_reitensSi         AS Contrato,
                            Item_reitensSi                AS Item,
                            MesReferencia_reitensSi       AS MesReferencia,
                            NumeroItemContrato_reitensSi  AS NumeroItemContrato,
                            Produto_reitensSi             AS Produto,
                            DescProduto_reitensSi         AS DescricaoProduto,
                            Servico_reitensSi             AS Servico,
                            DescServico_reitensSi         AS DescricaoServico,
                            Percent_reitensSi             AS [percent]
                    FROM   VinculoEstoqueSIMob
                    WHERE  NumReqEst_reitensSi = {0}
                            AND NumItemReq_reitensSi = {1}
                            AND EmpresaReqEst_reitensSi = {2}
                            AND ObraReqEst_reitensSi = '{3}'", numeroRequisicao, numeroItem, empresa, Replace(obra, "'", "''"))

            ' When insumo is empty or Nothing, the base query is returned as it is, filtered only
            ' by requisition, item, company and obra.
            If String.IsNullOrEmpty(insumo) Then
                Return CStr(sqlVinculoSI)
            Else
                ' The insumo condition is concatenated after the existing WHERE conditions. For
                ' example, insumo "A'1" appends " AND InsumoItemReq_reitensSi = 'A''1'".
                Return sqlVinculoSI & String.Format(" AND InsumoItemReq_reitensSi     = '{0}'", Replace(insumo, "'", "''"))
            End If

        End Function

#End Region

    End Class

End Namespace
