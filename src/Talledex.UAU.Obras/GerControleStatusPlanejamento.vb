' Lists, activates and inactivates planning products, items, services and inputs in PlanProd,
' PlanTotal, PlanInsumo and CompIns, and repairs SI data for a work, all by building SQL text and
' running it. Public query methods hand off to private Montar… builders, and TextoSql doubles
' single quotes in text values placed inside quoted literals. A status change updates its own
' level, rewrites PlanInsumo through ExcluirInserirInsumosInativosPlanejamento, recomputes parent
' flags through InativarHierarquiaItemServicoPlanejamento, and then calls composition-real and SI
' generation. Transactions come from the thread's TransactionMgr and are opened only by entry
' points that also check the work's value limit.
Option Explicit On
Imports Talledex.UAU.Helpers
''' <summary>
''' ComClass exposes the public members to COM; the List-based
''' AtivarInativarInsumoPlanejamentoPorLista opts out with ComVisible(False), because COM cannot
''' marshal a generic List parameter.
''' </summary>
<ComClass()>
Public Class GerControleStatusPlanejamento

    Implements IDisposable

    ''' <summary>
    ''' The values 0 and 1 line up with the Byte in origemChamada, so
    ''' AtivarInativarInsumoPlanejamento can map 1 to DistrAcrescDesc and any other value to
    ''' Planejamento.
    ''' </summary>
    Public Enum enumOrigemChamada As Integer
        Planejamento = 0
        DistrAcrescDesc = 1
    End Enum

    ''' <summary>
    ''' The public field and the read-only property return the same ObrasEventos object. The
    ''' status-change methods assign it to GeracaoComposicaoReal and ProjecaoSI, so progress from
    ''' those helpers reaches the same listener as this class's own onExecutarAcao calls.
    ''' </summary>
    Public _EventosAcoesValue As New Eventos.ObrasEventos

    Public ReadOnly Property EventosAcoesValue() As Eventos.ObrasEventos
        Get
            Return _EventosAcoesValue
        End Get
    End Property

    ''' <summary>
    ''' Only AtivarInativarInsumoPlanejamento reads this; the default of 0 selects Planejamento as
    ''' the SI generation origin.
    ''' </summary>
    Public Property origemChamada() As Byte

    ''' <summary>
    ''' Any nonzero acaoInat reads as inactivation, so acaoInat 1 and product 5 give the progress
    ''' text "Inativando o produto selecionado '5'." in InativarAtivarProdutoPlanejamento.
    ''' </summary>
    Private Function DescricaoAcaoStatus(acaoInat As Byte) As String
        If acaoInat = 0 Then
            Return "Ativando"
        Else
            Return "Inativando"
        End If
    End Function

    ''' <summary>
    ''' Nothing becomes an empty string, and each single quote is doubled: O'BRA becomes O''BRA. The
    ''' value can then sit between quotes in the SQL text without ending the literal early.
    ''' </summary>
    Private Shared Function TextoSql(valor As String) As String
        If valor Is Nothing Then
            Return String.Empty
        End If
        Return valor.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns the saneamento grid: one row per work linked to usuario, combined with each planning
    ''' row that matches the filters, ordered by company, work, product, contract, item, service and
    ''' input.
    ''' </summary>
    Public Function ConsultarSaneamentoPlanejamento(empresaObras As String, produtos As String, servicos As String, insumos As String, statusPL As Comp.EnumStatusAtivoInativo, usuario As String) As UAUADODB.Recordset
        Try
            Dim rst As UAUADODB.Recordset
            Dim objEnt As DAL.SqlClientEntity = New DAL.SqlClientEntity()
            Dim sql As String = MontarConsultaSaneamentoPlanejamento(empresaObras, produtos, servicos, insumos, statusPL, usuario)
            Dim lParams As System.Collections.Specialized.ListDictionary = Nothing
            ' All values are already inside the SQL text, so no parameter list is passed.
            rst = objEnt.LoadSqlRecordset(sql, lParams, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            Return rst
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Picks one CROSS APPLY body by the most detailed filter given. A non-empty insumos wins over
    ''' servicos, which wins over produtos. With no filter, each work comes back as a single row
    ''' with NULL planning columns. The ObrUsr join limits works to those linked to usuario, and a
    ''' non-empty empresaObras narrows them further through fn_ListEmpObr.
    ''' </summary>
    Private Function MontarConsultaSaneamentoPlanejamento(empresaObras As String, produtos As String, servicos As String, insumos As String, statusPL As Comp.EnumStatusAtivoInativo, usuario As String) As String
        Dim sql As Text.StringBuilder = New Text.StringBuilder
        Try
            ' tratando multiplos produtos/servicos iguais
            produtos = TextoSql(String.Join(",", produtos.Split(",").Distinct))
            ' Each list is split on commas and repeated codes are dropped, so "10,10,12" becomes
            ' "10,12". Codes compare as exact strings, so "10" and " 10" both survive. produtos
            ' gets its quotes doubled, while servicos and insumos have quotes removed. A Nothing
            ' argument makes Split throw, so callers pass an empty string to mean no filter.
            servicos = String.Join(",", servicos.Split(",").Distinct).Replace("'", "")
            insumos = String.Join(",", insumos.Split(",").Distinct).Replace("'", "")

            ' The outer column list is fixed. Every CROSS APPLY body must therefore yield Produto,
            ' Contrato, Servico, ItemPL, Insumo, AtInativo, the three descriptions, RateioCRD and
            ' TransfEntreInsumos under those names, aliased as Planejamento.
            sql.Append(String.Format("SELECT Obras.Empresa_obr AS Empresa,
                                Obras.cod_obr AS Obra,
                                Produto,
                                Contrato,
                                Servico,
                                ItemPL,
                                Insumo,
                                AtInativo,
                                DescProduto,
                                DescServico,
                                DescInsumo,
                                Desc_emp AS DescEmpresa,
                                Obras.descr_obr AS DescObra,
                                RateioCRD,
                                TransfEntreInsumos
                           FROM Obras 
                  INNER JOIN ObrUsr AS ou
                      ON ou.Obr_uo = obras.cod_obr 
                     AND ou.Emp_uo = obras.Empresa_obr 
                     AND Usr_uo = '{0}' ", TextoSql(usuario)))

            ' Skipped when empresaObras is empty, leaving the ObrUsr join alone to decide which
            ' works appear.
            If (Not String.IsNullOrEmpty(empresaObras)) Then
                sql.AppendLine(String.Format("INNER JOIN (
                                        SELECT *
                                        FROM   fn_ListEmpObr('{0}', ',')
                                    )               AS EmpObras
                                    ON  Obras.Empresa_obr = Empresa
                                    AND Obras.cod_obr = Obra ", TextoSql(empresaObras)))
            End If

            ' Desc_emp for DescEmpresa comes from Empresas. Because this is an inner join, a work
            ' whose company code has no Empresas row drops out of the result.
            sql.AppendLine(" INNER JOIN Empresas  AS e
                                ON  Obras.Empresa_obr = e.Codigo_emp")

            Dim sqlComplementar As String

            If (Not String.IsNullOrEmpty(insumos)) Then
                sqlComplementar = MontarConsultaComplementarSaneamentoPorInsumos(insumos, produtos, servicos)
            ElseIf (Not String.IsNullOrEmpty(servicos)) Then
                sqlComplementar = MontarConsultaComplementarSaneamentoPorServicos(servicos, produtos)
            ElseIf (Not String.IsNullOrEmpty(produtos)) Then
                sqlComplementar = MontarConsultaComplementarSaneamentoPorProdutos(produtos)
            Else
                sqlComplementar = MontarConsultaComplementarSaneamentoPorObras()
            End If
            sql.AppendLine(sqlComplementar)

            If (statusPL <> Comp.EnumStatusAtivoInativo.Todos) Then
                sql.AppendLine(String.Format(" WHERE ISNULL(AtInativo,0) = {0} ", Byte.Parse(statusPL)))
            End If

            ' Keeps the rows of one work together, with products, contracts, items, services and
            ' inputs in sequence.
            sql.AppendLine(" ORDER BY Obras.Empresa_obr, Obras.cod_obr,  Produto, Contrato, ItemPL,  Servico, Insumo ")

            Return sql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function MontarConsultaComplementarSaneamentoPorObras() As String
        Dim sql As Text.StringBuilder = New Text.StringBuilder
        Try
            sql.Append("CROSS APPLY(
                            SELECT NULL Servico,
                                   NULL ItemPL,
                                   NULL Produto,
                                   NULL Contrato,
                                   NULL Insumo,
                                    0 AS AtInativo,
                                   NULL AS DescProduto,
                                   NULL AS DescServico,
                                   NULL AS DescInsumo,
                                   0 AS RateioCRD,
                                   0 AS TransfEntreInsumos) AS Planejamento ")
            Return sql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the PlanProd rows of the current outer work whose product is in the list, correlated
    ''' through Empresa_obr and cod_obr. The UNION adds a product -3 row labelled INDIRETO only when
    ''' -3 is in the list. That row is inactive (1) only when the smallest AtInat_plt of product -3,
    ''' contract -3 is nonzero: rows 1 and 1 give 1, rows 0 and 1 give 0, and no rows give 0 through
    ''' ISNULL.
    ''' </summary>
    Private Function MontarConsultaComplementarSaneamentoPorProdutos(produtos As String) As String
        Dim sql As Text.StringBuilder = New Text.StringBuilder
        Try
            sql.Append(String.Format("CROSS APPLY(
                            SELECT Contrato_ppl         AS Contrato,
                                   Prod_ppl             AS Produto,
                                   NULL                    ItemPL,
                                   NULL                    Servico,
                                   NULL                    Insumo,
                                   Planprod.AtInat_ppl  AS AtInativo,
                                   descricao_ppl AS DescProduto,
                                   NULL AS DescServico,
                                   NULL AS DescInsumo,
                                   0 AS RateioCRD,
                                   0 AS TransfEntreInsumos
                            FROM   PlanProd
                                   INNER JOIN Fn_SplitForTable('{0}', ',') AS lista
                                        ON  Prod_ppl = lista.item
                            WHERE  Empresa_ppl = Empresa_obr
                                   AND Obra_ppl = cod_obr
                           UNION
                                    SELECT *
                                    FROM   (
                                               SELECT -3       Contrato_ppl,
                                                      -3       Prod_ppl,
                                                      NULL     ItemPL,
                                                      NULL     Servico,
                                                      NULL     Insumo,
                                                      CASE 
                                                           WHEN ISNULL(
                                                                    (
                                                                        SELECT MIN(PlanTotal.AtInat_plt) AS Qtde
                                                                        FROM   PlanTotal
                                                                        WHERE  Empresa_plt = Empresa_obr
                                                                               AND Obra_plt = cod_obr
                                                                               AND Prod_plt = -3
                                                                               AND Contrato_plt = -3
                                                                    ),
                                                                    0
                                                                ) = 0 THEN 0
                                                           ELSE 1
                                                      END   AS AtInativo,
                                                       'INDIRETO' AS DescProduto,
                                                       NULL AS DescServico,
                                                       NULL AS DescInsumo,
                                                       0 AS RateioCRD,
                                                       0 AS TransfEntreInsumos
                                                     FROM Fn_SplitForTable('{1}', ',') AS lista
                                                    WHERE lista.item = -3
                                           ) AS ProdutoIndireto", produtos, produtos))

            ' Closes the CROSS APPLY opened in the format string; the outer SELECT reads its
            ' columns through the Planejamento alias.
            sql.AppendLine(" ) AS Planejamento ")

            Return sql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per PlanTotal line of the current work whose service is in servicos,
    ''' optionally narrowed to produtos. The LEFT JOIN to PlanProd keeps lines without a product
    ''' record, and ISNULL labels those INDIRETO.
    ''' </summary>
    Private Function MontarConsultaComplementarSaneamentoPorServicos(servicos As String, produtos As String) As String
        Dim sql As Text.StringBuilder = New Text.StringBuilder
        Try
            sql.Append("CROSS APPLY(
                            SELECT pt.Serv_plt AS Servico,
                                   pt.Item_plt AS ItemPL,
                                   pt.Prod_plt AS Produto,
                                   pt.Contrato_plt AS Contrato,
                                   NULL AS Insumo,
                                   AtInat_plt  AS AtInativo,
                                   ISNULL(pp.descricao_ppl,'INDIRETO') AS DescProduto,
                                   pt.Descr_plt AS DescServico,
                                   NULL AS DescInsumo,
                                   CAST(RateioCRD_plt AS TINYINT) AS RateioCRD,
                                   TransfEntreInsumos_plt AS TransfEntreInsumos
                            FROM   PlanTotal   AS pt ")

            ' produtos already has doubled quotes from MontarConsultaSaneamentoPlanejamento, so it
            ' is inserted as received.
            If (Not String.IsNullOrEmpty(produtos)) Then
                sql.AppendLine(String.Format(" INNER JOIN Fn_SplitForTable('{0}', ',') AS listaProdutos
                                  ON pt.Prod_plt  = listaProdutos.Item ", produtos))
            End If
            ' Always added, because MontarConsultaSaneamentoPlanejamento chooses this body only
            ' when servicos is non-empty.
            sql.AppendLine(String.Format(" INNER JOIN Fn_SplitForTable('{0}', ',') AS listaServicos
                                    ON pt.Serv_plt  = listaServicos.Item ", servicos))

            ' Correlates PlanTotal with the outer work row, so each work sees only its own lines.
            sql.AppendLine(" LEFT JOIN PlanProd AS pp
						        ON pt.Empresa_plt = pp.Empresa_ppl
						        AND pt.Obra_plt = pp.Obra_ppl
						        AND pt.Prod_plt = pp.Prod_ppl
						        AND pt.Contrato_plt = pp.Contrato_ppl
                              WHERE pt.Empresa_plt = Empresa_obr
                                AND pt.Obra_plt = cod_obr
                        ) AS Planejamento ")

            Return sql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds rows from CompIns joined to the matching PlanTotal line. The inner join to Insumos
    ''' drops inputs that have no Insumos row. The LEFT JOIN to PlanInsumo with ISNULL makes an
    ''' input without a PlanInsumo row count as active (0). DISTINCT collapses repeated combinations
    ''' of the selected columns.
    ''' </summary>
    Private Function MontarConsultaComplementarSaneamentoPorInsumos(insumos As String, produtos As String, servicos As String) As String
        Dim sql As Text.StringBuilder = New Text.StringBuilder
        Try
            sql.Append("CROSS APPLY(
                        SELECT DISTINCT CompIns.Ins_cins  AS Insumo,
                               CompIns.Comp_cins          AS Servico,
                               CompIns.Item_cins          AS ItemPL,
                               CompIns.Prod_cins          AS Produto,
                               CompIns.Contrato_cins      AS Contrato,
                               ISNULL(pi1.AtInat_pi, 0)      AtInativo,
                               ISNULL(pp.descricao_ppl,'INDIRETO') AS DescProduto,
                               pt.Descr_plt AS DescServico,
                               i.Descr_ins AS DescInsumo,
                               0 AS RateioCRD,
                               0 AS TransfEntreInsumos
                        FROM   CompIns ")

            ' Optional product filter; produtos already has doubled quotes from the caller.
            If (Not String.IsNullOrEmpty(produtos)) Then
                sql.AppendLine(String.Format(" INNER JOIN Fn_SplitForTable('{0}', ',') AS listaProdutos
                                    ON CompIns.Prod_cins  = listaProdutos.Item ", produtos))
            End If

            sql.AppendLine(" INNER JOIN PlanTotal AS pt
						        ON CompIns.Empresa_cins = pt.Empresa_plt
						        AND CompIns.Obra_cins = pt.Obra_plt
						        AND CompIns.Comp_cins = pt.Serv_plt
						        AND CompIns.Item_cins = pt.Item_plt
						        AND CompIns.Prod_cins = pt.Prod_plt
						        AND CompIns.Contrato_cins = pt.Contrato_plt
						     LEFT JOIN PlanProd AS pp
						        ON CompIns.Empresa_cins = pp.Empresa_ppl
						        AND CompIns.Obra_cins = pp.Obra_ppl
						        AND CompIns.Prod_cins = pp.Prod_ppl
						        AND CompIns.Contrato_cins = pp.Contrato_ppl
						        INNER JOIN Insumos AS i
						        ON i.Empresa_ins = CompIns.Empresa_cins 
                                AND i.Obra_ins = CompIns.Obra_cins 
                                AND i.Cod_ins = CompIns.Ins_cins
                             LEFT JOIN PlanInsumo       AS pi1
                                ON  CompIns.Empresa_cins = pi1.Empresa_pi
                                AND CompIns.Obra_cins = pi1.Obra_pi
                                AND CompIns.Comp_cins = pi1.Serv_pi
                                AND CompIns.Item_cins = pi1.Item_pi
                                AND CompIns.Prod_cins = pi1.Prod_pi
                                AND CompIns.Contrato_cins = pi1.Contrato_pi
                                AND CompIns.Ins_cins = pi1.CodIns_pi ")

            ' The service filter is optional here, because this body is chosen whenever insumos is
            ' present, whether or not services were given.
            If (Not String.IsNullOrEmpty(servicos)) Then
                sql.AppendLine(String.Format("INNER JOIN Fn_SplitForTable('{0}', ',') AS listaServicos
                                    ON CompIns.Comp_cins  = listaServicos.Item ", servicos))
            End If

            ' Always true when called from MontarConsultaSaneamentoPlanejamento, which picks this
            ' body only for a non-empty insumos.
            If (Not String.IsNullOrEmpty(insumos)) Then
                sql.AppendLine(String.Format("INNER JOIN Fn_SplitForTable('{0}', ',') AS listaInsumos
                                    ON CompIns.Ins_cins  = listaInsumos.Item ", insumos))
            End If

            ' Ties CompIns to the outer work row, so each work lists only its own inputs.
            sql.AppendLine(" WHERE  Empresa_cins = Empresa_obr
                              AND Obra_cins = cod_obr
                            )   AS Planejamento ")

            Return sql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Holds the keys collected by AddChavePL and read by the parameterless
    ''' AtualizarVinculosPLDoProcessoAlterado. No member of this class removes entries, so each run
    ''' of that method covers every key added since the instance was created.
    ''' </summary>
    Private Property _listaChavePL As List(Of Comp.Planejamento) = New List(Of Comp.Planejamento)
    ''' <summary>
    ''' Adds a key only when no entry matches all seven fields. Adding (1, "OB1", 5, 2, "01", "S1",
    ''' "I1") twice leaves one entry. String parts compare as exact text.
    ''' </summary>
    Public Sub AddChavePL(empresa As Short, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, insumo As String)
        Try
            If _listaChavePL.FindIndex(Function(x) x.Empresa = empresa AndAlso x.Obra = obra _
                                                   AndAlso x.Produto = produto AndAlso x.Contrato = contrato _
                                                   AndAlso x.Item = item AndAlso x.Servico = servico _
                                                   AndAlso x.Insumo = insumo) = -1 Then
                _listaChavePL.Add(New Comp.Planejamento With {
                                    .Empresa = empresa,
                                     .Obra = obra,
                                     .Produto = produto,
                                     .Contrato = contrato,
                                     .Item = item,
                                     .Servico = servico,
                                     .Insumo = insumo
                                  })
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Changes the status of a whole product and contract inside one thread transaction. The order
    ''' is PlanProd, then every PlanTotal line, then the budget link, then PlanInsumo. If
    ''' ExcluirInserirInsumosInativosPlanejamento finds no input to change, it commits and returns
    ''' Sucesso True at once, skipping composition real, the limit check and SI generation.
    ''' Otherwise it checks the work's value limit, rolling back with the message on failure, and
    ''' generates SIs only after the commit.
    ''' </summary>
    Public Function InativarAtivarProdutoPlanejamento(codigoEmpresa As Integer, codigoObra As String, numeroProduto As Integer, numeroContrato As Integer, usuarioLog As String, acaoInat As Byte) As Comp.ResultadoExecucao
        ' Taken before Try, so the Catch can roll back on the same manager.
        Dim transactionMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr
        Try
            Dim sqlMain As Text.StringBuilder = New Text.StringBuilder
            Dim objEnt As DAL.SqlClientEntity = New DAL.SqlClientEntity()
            Dim condicaoWhere As String = String.Empty
            Dim vinculoPL As New Comp.Planejamento
            Dim genCompReal As New GeracaoComposicaoReal
            Dim projecao As New ProjecaoSI
            Dim gerPlan As Comp.GerPlanejamento = New Comp.GerPlanejamento
            Dim msgValLimite As String = ""

            Dim resultado As New Comp.ResultadoExecucao

            ' Only company, work, contract and product are set on projecao. Item, service and
            ' input are not assigned before its ExcluirSIPendente and GerarSI calls.
            projecao.empresa = codigoEmpresa
            projecao.obra = codigoObra
            projecao.contrato = numeroContrato
            projecao.produto = numeroProduto

            ' Opened before the first UPDATE, so the PlanProd, PlanTotal and PlanInsumo changes
            ' commit or roll back together.
            transactionMgr.BeginTransaction()

            ' Reports 20 of 100; the later steps report 40, 60 and 80.
            EventosAcoesValue.onExecutarAcao($"{ DescricaoAcaoStatus(acaoInat)} o produto selecionado '{numeroProduto}'.", 20, 100)

            ''Atualizando PlanProd
            sqlMain.Append(String.Format("UPDATE PlanProd SET AtInat_ppl = {0}
                         WHERE Empresa_ppl = {1} AND Obra_ppl = '{2}' 
                            AND Prod_ppl = {3} AND Contrato_ppl = {4}", acaoInat, codigoEmpresa, TextoSql(codigoObra), numeroProduto, numeroContrato))
            ' acaoInat is written straight into AtInat_ppl. The queries in this class read 0 as
            ' active and 1 as inactive.
            objEnt.ExecuteSql(sqlMain.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            EventosAcoesValue.onExecutarAcao($"{ DescricaoAcaoStatus(acaoInat)} os itens e serviços vinculados ao produto selecionado '{numeroProduto}'.", 40, 100)

            ''Atualizando PlanTotal
            sqlMain.Clear()
            sqlMain.Append(String.Format("UPDATE PlanTotal SET AtInat_plt = {0}
                         WHERE Empresa_plt = {1} AND Obra_plt = '{2}' 
                            AND Prod_plt = {3} AND Contrato_plt = {4}", acaoInat, codigoEmpresa, TextoSql(codigoObra), numeroProduto, numeroContrato))
            ' Every PlanTotal line of the product and contract gets the same flag, whatever its
            ' Serv_plt, so item rows and service lines change together.
            objEnt.ExecuteSql(sqlMain.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            '' Excluindo/Inserindo PlanInsumo
            condicaoWhere = String.Format(" WHERE Empresa_cins = {0} AND Obra_cins = '{1}' AND Prod_cins = {2} AND Contrato_cins = {3}", codigoEmpresa, TextoSql(codigoObra), _
            numeroProduto, numeroContrato)

            ' condicaoWhere, built just above, limits CompIns to this product and contract. It is
            ' pasted into the key query and into the DELETE and INSERT of
            ' ExcluirInserirInsumosInativosPlanejamento. The budget link is removed here for both
            ' activation and inactivation, while the service and input paths remove theirs only
            ' when inactivating.
            gerPlan.RemoverVinculoPlanejamentoComOrcamento(codigoEmpresa, codigoObra, numeroProduto, numeroContrato)

            EventosAcoesValue.onExecutarAcao($"{ DescricaoAcaoStatus(acaoInat)} insumos vinculados ao produto selecionado '{numeroProduto}'.", 60, 100)
            ' False means no input of this product was in the opposite state. The transaction is
            ' still committed, so the PlanProd and PlanTotal updates above are kept.
            If (Not ExcluirInserirInsumosInativosPlanejamento(codigoEmpresa, codigoObra, numeroProduto, numeroContrato, usuarioLog, acaoInat, condicaoWhere)) Then

                resultado.Sucesso = True
                transactionMgr.CommitTransaction()

                Return resultado
            End If

            '' Gerando Comp Real de inativação para o insumo 
            If (acaoInat = Comp.enumSimNao.Sim) Then
                EventosAcoesValue.onExecutarAcao($"Gerando a composição real dos insumos inativados vinculados ao produto selecionado '{numeroProduto}'.", 80, 100)

                vinculoPL.Empresa = codigoEmpresa
                vinculoPL.Obra = codigoObra
                vinculoPL.Produto = numeroProduto
                vinculoPL.Contrato = numeroContrato
                ' Shares the event object, so GeracaoComposicaoReal's progress reaches the same
                ' listener.
                genCompReal.EventosAcoesValue = _EventosAcoesValue
                genCompReal.GerarComposicaoRealInsumoInativo(vinculoPL)
                projecao.ExcluirSIPendente()
            End If


            ' Checked after all writes and before the commit, so a limit failure undoes the whole
            ' status change. The message goes into resultado, and Sucesso is left unset.
            If (Not gerPlan.ValidarValorLimiteObra(codigoEmpresa, codigoObra, 0, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, False, msgValLimite, True, True)) Then
                transactionMgr.RollbackTransaction()

                resultado.AddMensagem(msgValLimite)

                Return resultado
            End If

            ' SIs are generated after this commit, outside the transaction that held the status
            ' change.
            transactionMgr.CommitTransaction()

            projecao.EventosAcoesValue = _EventosAcoesValue
            projecao.GerarSI(usuarioLog, "R$", False, True, False, False)

            ' True only when no message was added along the way.
            resultado.Sucesso = resultado.Mensagem.Trim = ""

            Return resultado

        Catch ex As Exception
            transactionMgr.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns False only when a PlanProd row exists and its AtInat_ppl, read as a Double, equals
    ''' 1. A missing row, a NULL (turned into "" by &amp; "") or any other value returns True.
    ''' </summary>
    Public Function ProdutoAtivo(empresa As Short, obra As String, produto As Integer, contrato As Integer) As Boolean
        Try
            Dim rPP As New Repositorio.PlanProd
            rPP = New Comp.GerPlanejamento().ConsultarPlanProd(empresa, obra, produto, contrato)

            If (rPP.RowCount <> 0) AndAlso (Comp.MetodosGerais.Dbl(rPP.GetColumn("AtInat_ppl") & "") = 1.0) Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the product list used by the saneamento filters, for works linked to usuario.
    ''' </summary>
    Public Function ConsultarProdutosPlanejamento(empresaObras As String, usuario As String, retornaContrato As Boolean) As UAUADODB.Recordset
        Try
            Dim rst As UAUADODB.Recordset
            Dim objEnt As DAL.SqlClientEntity = New DAL.SqlClientEntity()
            Dim sql As String = MontarConsultaProdutosPlanejamento(empresaObras, usuario, retornaContrato)
            Dim lParams As System.Collections.Specialized.ListDictionary = Nothing
            rst = objEnt.LoadSqlRecordset(sql, lParams, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            Return rst
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' With retornaContrato False, the outer column is NULL AS Contrato_ppl, so DISTINCT merges
    ''' contracts into one row per product and description. The UNION always appends product -3 as
    ''' INDIRETO, even when the filters match nothing. ORDER BY puts -3 ahead of any non-negative
    ''' product code.
    ''' </summary>
    Private Function MontarConsultaProdutosPlanejamento(empresaObras As String, usuario As String, retornaContrato As Boolean) As String
        Dim sql As Text.StringBuilder = New Text.StringBuilder
        Try
            sql.Append(String.Format(" SELECT DISTINCT Prod_ppl , Descricao_ppl, {0}
                            FROM   (
                                       SELECT Prod_ppl,
                                              Descricao_ppl,
                                              Contrato_ppl
                                         FROM PlanProd 
                                   INNER JOIN ObrUsr
                                      ON ObrUsr.Obr_uo = PlanProd.Obra_ppl AND ObrUsr.Emp_uo = PlanProd.Empresa_ppl
                                     AND ObrUsr.Usr_uo = '{1}' ", If(retornaContrato, "Contrato_ppl", " NULL AS Contrato_ppl "), TextoSql(usuario)))

            If (Not String.IsNullOrEmpty(empresaObras)) Then
                sql.AppendLine(String.Format(" INNER JOIN (SELECT *
                                                FROM  fn_ListEmpObr('{0}', ','))  AS EmpObras
                                      ON  Empresa_ppl = Empresa
                                     AND Obra_ppl = Obra ", TextoSql(empresaObras)))
            End If

            sql.AppendLine(" UNION
                            SELECT *
                            FROM (SELECT -3  Prod_ppl, 'INDIRETO'  Descricao_ppl, -3 Contrato_ppl ) AS Produto
                        ) Produtos
                ORDER BY Produtos.Prod_ppl")

            Return sql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Changes every PlanTotal line whose item code starts with codigoItemPl; "02" matches "02",
    ''' "02.01" and "02.01.03". It opens no transaction, so it relies on a caller such as
    ''' AtivarInativarPlanejamento for commit and rollback. The item/service pairs are read from
    ''' CompIns before any update, so SIs can be handled per pair afterwards.
    ''' </summary>
    Public Sub InativarAtivarItemPlanejamento(codigoEmpresa As Integer, codigoObra As String, numeroProduto As Integer, numeroContrato As Integer, codigoItemPl As String, usuarioLog As String, acaoInat As Byte)
        Try
            Dim sql As String
            Dim objEnt As DAL.SqlClientEntity = New DAL.SqlClientEntity()
            Dim condicaoWhere As String = String.Empty
            Dim vinculoPL As New Comp.Planejamento
            Dim genCompReal As New GeracaoComposicaoReal
            Dim projecao As New ProjecaoSI
            Dim listaServicos As List(Of Repositorio.CompInsInfo)
            Dim compIns As New Repositorio.CompIns
            Dim gerOrcamento As New GerOrcamento

            '' Recupera lista de insumos para gerar SI 
            sql = String.Format("SELECT Empresa_cins, Obra_cins, Prod_cins, Contrato_cins, Item_cins, Comp_cins
                    From CompIns 
                    WHERE Empresa_cins = {0} AND Obra_cins = '{1}' AND Prod_cins = {2} AND Contrato_cins = {3} AND Item_cins LIKE '{4}%'
                    GROUP BY Empresa_cins, Obra_cins, Prod_cins, Contrato_cins, Item_cins, Comp_cins", codigoEmpresa, TextoSql(codigoObra), numeroProduto, numeroContrato, TextoSql(codigoItemPl))
            ' GROUP BY gives one row per item/service pair under the item prefix.
            compIns.loadDefaultView(sql)
            listaServicos = compIns.GetToList(Of Repositorio.CompInsInfo)()
            ''Atualizando PlanTotal
            sql = String.Format("UPDATE PlanTotal SET AtInat_plt = {0}
                    WHERE Empresa_plt = {1} AND Obra_plt = '{2}' 
                    AND Prod_plt = {3} AND Contrato_plt = {4} AND Item_plt LIKE '{5}%'", acaoInat, codigoEmpresa, TextoSql(codigoObra), numeroProduto, numeroContrato, TextoSql(codigoItemPl))
            objEnt.ExecuteSql(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            ' Budget links for the item are removed for both activation and inactivation.
            gerOrcamento.RemoverVinculoPlanejamentoComOrcamentoPorItem(codigoEmpresa, codigoObra, numeroProduto, numeroContrato, codigoItemPl)

            '' Excluindo/Inserindo PlanInsumo
            condicaoWhere = String.Format(" WHERE Empresa_cins = {0} AND Obra_cins = '{1}' AND Prod_cins = {2} 
                               AND Contrato_cins = {3} AND Item_cins LIKE '{4}%'", codigoEmpresa, TextoSql(codigoObra), numeroProduto, numeroContrato, TextoSql(codigoItemPl))
            ' With nothing to change in PlanInsumo, the method returns after the PlanTotal update,
            ' without the hierarchy refresh, composition real or SI generation.
            If (Not ExcluirInserirInsumosInativosPlanejamento(codigoEmpresa, codigoObra, numeroProduto, numeroContrato, usuarioLog, acaoInat, condicaoWhere)) Then
                Return
            End If

            ' Called with empty item and service, so InativarHierarquiaItemServicoPlanejamento
            ' skips its service and item checks. It only recomputes PlanProd from the count of
            ' active PlanTotal lines.
            InativarHierarquiaItemServicoPlanejamento(codigoEmpresa, codigoObra, numeroProduto, numeroContrato, "", "")


            '' Gerando Comp Real de inativação para o insumo 
            If (acaoInat = Comp.enumSimNao.Sim) Then
                vinculoPL.Empresa = codigoEmpresa
                vinculoPL.Obra = codigoObra
                vinculoPL.Produto = numeroProduto
                vinculoPL.Contrato = numeroContrato
                vinculoPL.Item = codigoItemPl
                genCompReal.EventosAcoesValue = _EventosAcoesValue
                genCompReal.GerarComposicaoRealInsumoInativo(vinculoPL)

                ' ExcluirSIPendente runs once per item/service pair read before the update. One
                ' projecao object is reused, with its fields overwritten on each pass.
                For Each compInsIt As Repositorio.CompInsInfo In listaServicos
                    projecao.empresa = compInsIt.Empresa_cins
                    projecao.obra = compInsIt.Obra_cins
                    projecao.contrato = compInsIt.Contrato_cins
                    projecao.produto = compInsIt.Prod_cins
                    projecao.item = compInsIt.Item_cins
                    projecao.servico = compInsIt.Comp_cins
                    projecao.ExcluirSIPendente()
                Next
            Else
                ''Atualizando PlanProd
                sql = String.Format("UPDATE PlanProd SET AtInat_ppl = {0}
                        WHERE Empresa_ppl = {1} AND Obra_ppl = '{2}' 
                        AND Prod_ppl = {3} AND Contrato_ppl = {4}", acaoInat, codigoEmpresa, TextoSql(codigoObra), numeroProduto, numeroContrato)
                ' For any acaoInat other than Sim, PlanProd is set to acaoInat directly. This
                ' overrides the value the hierarchy refresh just computed, so activating an item
                ' also activates its product.
                objEnt.ExecuteSql(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            End If

            ' GerarSI runs for every pair in both branches; insumo is never set on projecao in
            ' this method.
            projecao.EventosAcoesValue = _EventosAcoesValue
            For Each compInsIt As Repositorio.CompInsInfo In listaServicos
                projecao.empresa = compInsIt.Empresa_cins
                projecao.obra = compInsIt.Obra_cins
                projecao.contrato = compInsIt.Contrato_cins
                projecao.produto = compInsIt.Prod_cins
                projecao.item = compInsIt.Item_cins
                projecao.servico = compInsIt.Comp_cins
                projecao.GerarSI(usuarioLog, "R$", False, True, False, False)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Método responsável por inativar/ativar o planejamento.
    ''' Item/Servico/Insumo - O Insumo será info se o servico for <> (direfente) de null
    ''' </summary>
    ''' <param name="empresa">Empresa do Planejamento</param>
    ''' <param name="obra">Obra do Planejamento</param>
    ''' <param name="produto">Produto do Planejamento</param>
    ''' <param name="contratoPL">Contrato do Planejamento</param>
    ''' <param name="itemPL">Item do Planejamento</param>
    ''' <param name="servico">Servico do Planejamento</param>
    ''' <param name="insumo">Insumo do Planejamento</param>
    ''' <param name="status">Inativo ou Ativo</param>
    Public Function AtivarInativarPlanejamento(empresa As Integer, obra As String, produto As Integer, contratoPL As Integer, itemPL As String, _
                        servico As String, insumo As String, status As Byte) As Comp.ResultadoExecucao

        ' The only entry point here that wraps item, service and input changes in a transaction
        ' with the value-limit check. beginTrans turns True right after BeginTransaction, so the
        ' Catch rolls back only when this call opened a transaction.
        Dim beginTrans As Boolean
        Dim resultado As New Comp.ResultadoExecucao
        Dim gerPlan As Comp.GerPlanejamento = New Comp.GerPlanejamento
        Dim msgValLimite As String = ""

        Dim transactionMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr

        Try
            transactionMgr.BeginTransaction()

            beginTrans = True

            ' Se existir Serviço ou Insumo, inativar... Se não, inativar Item com todos os serviços abaixo... ==> 
            If (Not String.IsNullOrWhiteSpace(servico)) AndAlso Not servico = "-1" Then
                If (Not String.IsNullOrWhiteSpace(insumo)) Then
                    Me.AtivarInativarInsumoPlanejamento(empresa, obra, produto, contratoPL, itemPL, servico,
                                                        insumo, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, status)
                Else
                    Me.InativarServicoPlanejamento(empresa, obra, produto, contratoPL, itemPL, servico, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, status)
                End If
            Else
                Me.InativarAtivarItemPlanejamento(empresa, obra, produto, contratoPL, itemPL, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, status)
            End If

            ' Runs after the chosen change, so a failed limit rolls back every write that change
            ' made.
            If (Not gerPlan.ValidarValorLimiteObra(empresa, obra, 0, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, False, msgValLimite, True, True)) Then
                If beginTrans Then
                    transactionMgr.RollbackTransaction()
                End If
                resultado.AddMensagem(msgValLimite)
                Return resultado
            End If

            If beginTrans Then
                transactionMgr.CommitTransaction()
            End If

            ' True only when no message was added.
            resultado.Sucesso = resultado.Mensagem.Trim = ""

            Return resultado
        Catch ex As Exception
            If beginTrans Then
                transactionMgr.RollbackTransaction()
                beginTrans = False
            End If

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Updates one PlanTotal service line, then its inputs in PlanInsumo, then the parent item and
    ''' product flags. Budget links are removed only when inactivating. It opens no transaction, so
    ''' the caller provides atomicity.
    ''' </summary>
    Public Sub InativarServicoPlanejamento(codigoEmpresa As Integer, codigoObra As String, numeroProduto As Integer, numeroContrato As Integer, codigoItemPl As String, codigoServico As String, usuarioLog As String, acaoInat As Byte)
        Try
            Dim sqlMain As Text.StringBuilder = New Text.StringBuilder
            Dim objEnt As DAL.SqlClientEntity = New DAL.SqlClientEntity()
            Dim condicaoWhere As String = String.Empty
            Dim vinculoPL As New Comp.Planejamento
            Dim genCompReal As New GeracaoComposicaoReal
            Dim projecao As New ProjecaoSI
            ' Starts as the full code, so a code without a dot is used whole when the activation
            ' branch updates the parent item row.
            Dim itemPlArry As String = codigoItemPl
            Dim gerOrcamento As New GerOrcamento

            projecao.empresa = codigoEmpresa
            projecao.obra = codigoObra
            projecao.contrato = numeroContrato
            projecao.produto = numeroProduto
            projecao.item = codigoItemPl
            projecao.servico = codigoServico

            ' The budget link goes only on inactivation; activation leaves links in place.
            If (acaoInat = Comp.enumSimNao.Sim) Then
                gerOrcamento.RemoverVinculoPlanejamentoComOrcamentoPorServico(codigoEmpresa, codigoObra, numeroProduto, numeroContrato, codigoItemPl, codigoServico)
            End If

            ''Atualizando PlanTotal
            sqlMain.Append(String.Format(" UPDATE PlanTotal SET AtInat_plt = {0}
                          WHERE Empresa_plt = {1} AND Obra_plt = '{2}' 
                            AND Prod_plt = {3} AND Contrato_plt = {4} 
                            AND Item_plt = '{5}' AND Serv_plt = '{6}'", acaoInat, codigoEmpresa, TextoSql(codigoObra), numeroProduto, numeroContrato, TextoSql(codigoItemPl), TextoSql(codigoServico)))

            objEnt.ExecuteSql(sqlMain.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            ''Atualizando PlanInsumo
            condicaoWhere = String.Format(" WHERE Empresa_cins = {0} AND Obra_cins = '{1}' AND Prod_cins = {2} 
                               AND Contrato_cins = {3} AND Item_cins = '{4}' AND Comp_cins = '{5}'", codigoEmpresa, TextoSql(codigoObra), numeroProduto, numeroContrato, TextoSql(codigoItemPl), _
                                                                 TextoSql(codigoServico))

            ' With nothing to change in PlanInsumo, the method returns after the service line
            ' update, skipping the hierarchy refresh and SIs.
            If (Not ExcluirInserirInsumosInativosPlanejamento(codigoEmpresa, codigoObra, numeroProduto, numeroContrato, usuarioLog, acaoInat, condicaoWhere)) Then
                Return
            End If

            ' Passing "-1" as the service makes InativarHierarquiaItemServicoPlanejamento skip its
            ' service check, because the service line is already set above. It then recomputes
            ' only the item row and the product.
            InativarHierarquiaItemServicoPlanejamento(codigoEmpresa, codigoObra, numeroProduto, numeroContrato, codigoItemPl, "-1")

            ''Gerando Comp Real de inativação para o servico inativado
            If (acaoInat = Comp.enumSimNao.Sim) Then
                vinculoPL.Empresa = codigoEmpresa
                vinculoPL.Obra = codigoObra
                vinculoPL.Produto = numeroProduto
                vinculoPL.Contrato = numeroContrato
                vinculoPL.Item = codigoItemPl
                vinculoPL.Servico = codigoServico
                genCompReal.EventosAcoesValue = _EventosAcoesValue
                genCompReal.GerarComposicaoRealInsumoInativo(vinculoPL)
                projecao.ExcluirSIPendente()
            Else

                ' Activation forces the parent item row active. "01.02.03" becomes "01", because
                ' InStr finds the dot at 3 and Mid takes 2 characters.
                If (codigoItemPl.Contains(".")) Then
                    itemPlArry = Mid(codigoItemPl, 1, InStr(codigoItemPl, ".") - 1)
                End If

                sqlMain.Clear()
                sqlMain.Append(String.Format(" UPDATE PlanTotal SET AtInat_plt = {0}
                              WHERE Empresa_plt = {1} AND Obra_plt = '{2}' 
                                  AND Prod_plt = {3} AND Contrato_plt = {4} 
                                  AND Item_plt = '{5}' AND Serv_plt = '-1'", acaoInat, codigoEmpresa, TextoSql(codigoObra), numeroProduto, numeroContrato, TextoSql(itemPlArry)))

                objEnt.ExecuteSql(sqlMain.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

                ''Atualizando PlanProd
                sqlMain.Clear()
                ' Activation also forces the product active, without waiting for the hierarchy
                ' count.
                sqlMain.Append(String.Format("UPDATE PlanProd SET AtInat_ppl = {0}
                             WHERE Empresa_ppl = {1} AND Obra_ppl = '{2}' 
                                 AND Prod_ppl = {3} AND Contrato_ppl = {4}", acaoInat, codigoEmpresa, TextoSql(codigoObra), numeroProduto, numeroContrato))

                objEnt.ExecuteSql(sqlMain.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            End If

            projecao.EventosAcoesValue = _EventosAcoesValue
            ' projecao has item and service set at the top, so GerarSI is called for this service
            ' in both branches.
            projecao.GerarSI(usuarioLog, "R$", False, True, False, False)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Funcao criada seguindo o exemplo de InativarHierarquiaItemPlanejamento() em Obras
    ''' </summary>
    ''' <param name="codigoEmpresa">Empresa da obra</param>
    ''' <param name="codigoObra">Codigo de identificacao da obra</param>
    ''' <param name="numeroProduto">Produto da obra</param>
    ''' <param name="numeroContrato">Contrato da obra</param>
    ''' <param name="codigoItemPl">Item a ser analisado o status na hierarquia</param>
    ''' <param name="codigoServico">Servico a ser analisado o status na hierarquia</param>
    Private Sub InativarHierarquiaItemServicoPlanejamento(codigoEmpresa As Integer, codigoObra As String, numeroProduto As Integer, numeroContrato As Integer, codigoItemPl As String, codigoServico As String)
        ' Recomputes parent flags bottom-up after a change below them: the service line from its
        ' inputs, the item row (Serv_plt '-1') from its services, and PlanProd from all PlanTotal
        ' lines. Each level becomes 1 when nothing active is left under it and 0 otherwise, so it
        ' can inactivate parents as well as reactivate them.
        Try
            Dim sql As Text.StringBuilder = New Text.StringBuilder()
            Dim objEnt As DAL.SqlClientEntity = New DAL.SqlClientEntity()
            Dim rPlanTotal As New Repositorio.PlanTotal
            Dim rCompIns As New Repositorio.CompIns
            Dim strItemPlArray As String = codigoItemPl
            Dim statusInativado As Byte = 0

            ' Runs only for a real service code; an empty code or "-1" goes straight to the item
            ' check.
            If (Not String.IsNullOrEmpty(codigoServico)) And (codigoServico <> "-1") Then
                ''Removendo o insumo se não to há mais insumos ativos para todo o ITEM/SERVICO.
                sql.Clear()
                ' An input counts as active when its PlanInsumo row has AtInat_pi 0 or is missing
                ' (Empresa_pi IS NULL after the LEFT JOIN). With I1 at AtInat_pi 1 and I2 lacking
                ' a PlanInsumo row, one row comes back and the service stays 0.
                sql.Append(String.Format(" SELECT NULL 
                              FROM CompIns 
	                          LEFT JOIN PlanInsumo 
                              ON PlanInsumo.Empresa_pi = Empresa_cins 
                              AND PlanInsumo.Obra_pi = Obra_cins 
                              AND PlanInsumo.Prod_pi = Prod_cins 
		                      AND PlanInsumo.Contrato_pi  = Contrato_cins 
                              AND PlanInsumo.Item_pi = Item_cins 
                              AND PlanInsumo.Serv_pi = Comp_cins
                              AND PlanInsumo.CodIns_pi = CompIns.Ins_cins
                              WHERE Empresa_cins = {0} AND Obra_cins = '{1}' AND Prod_cins = {2} AND Contrato_cins = {3} 
	                          AND Item_cins = '{4}' AND Comp_cins = '{5}' AND (AtInat_pi = 0 OR Empresa_pi IS NULL)", codigoEmpresa, TextoSql(codigoObra), numeroProduto, numeroContrato, TextoSql(codigoItemPl), TextoSql(codigoServico)))

                rCompIns.loadDefaultView(sql.ToString)
                If (rCompIns.RowCount = 0) Then
                    statusInativado = 1
                Else
                    statusInativado = 0
                End If

                sql.Clear()
                sql.Append(String.Format("UPDATE PlanTotal SET AtInat_plt = {0}
                             WHERE Empresa_plt = {1} AND Obra_plt = '{2}' 
                             AND Prod_plt = {3} AND Contrato_plt = {4} 
                             AND Item_plt = '{5}' AND Serv_plt = '{6}'", statusInativado, codigoEmpresa, TextoSql(codigoObra), numeroProduto, numeroContrato, TextoSql(codigoItemPl), TextoSql(codigoServico)))
                objEnt.ExecuteSql(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            End If

            If (Not String.IsNullOrEmpty(codigoItemPl)) Then
                ' Only the segment before the first dot is kept: "01.02" becomes "01". The item
                ' row updated is that top item, and LIKE '01%' covers every service under it.
                If (codigoItemPl.Contains(".")) Then
                    strItemPlArray = Mid(codigoItemPl, 1, InStr(codigoItemPl, ".") - 1)
                End If

                ''Removendo o Item "Pai" ativo se não houver mais nenhum serviço ativo para o item.
                sql.Clear()
                ' Looks only at service lines (Serv_plt <> '-1'); one active service keeps the
                ' item row at 0.
                sql.Append(String.Format(" SELECT * FROM PlanTotal
                              WHERE Empresa_plt = {0} AND Obra_plt = '{1}' 
                              AND Prod_plt = {2} AND Contrato_plt = {3} 
                              AND Item_plt LIKE '{4}%' AND Serv_plt <> '-1' AND AtInat_plt = 0 ", codigoEmpresa, TextoSql(codigoObra), numeroProduto, numeroContrato, TextoSql(strItemPlArray)))

                rPlanTotal.loadDefaultView(sql.ToString)
                If (rPlanTotal.RowCount = 0) Then
                    statusInativado = 1
                Else
                    statusInativado = 0
                End If

                sql.Clear()

                sql.Append(String.Format(" UPDATE PlanTotal SET AtInat_plt = {0}
                                  WHERE Empresa_plt = {1} AND Obra_plt = '{2}' 
                                        AND Prod_plt = {3} AND Contrato_plt = {4} 
                                        AND Item_plt = '{5}' AND Serv_plt = '-1'", statusInativado, codigoEmpresa, TextoSql(codigoObra), numeroProduto, numeroContrato, TextoSql(strItemPlArray)))
                objEnt.ExecuteSql(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            End If

            ''Atualizando PlanProd
            sql.Clear()
            ''Verificar se todos os itens do produto foram inativados.
            sql.Append(String.Format(" SELECT COUNT(*) QtdeServicosAtivos
                          FROM PlanTotal
                          WHERE Empresa_plt = {0} AND Obra_plt = '{1}' 
                          AND Prod_plt = {2} AND Contrato_plt = {3} 
                          AND AtInat_plt = 0", codigoEmpresa, TextoSql(codigoObra), numeroProduto, numeroContrato))
            ' COUNT(*) always returns one row, so GetColumn has a value to read. The count
            ' includes item rows, and zero active PlanTotal lines marks PlanProd inactive.
            rPlanTotal.loadDefaultView(sql.ToString)
            statusInativado = If(rPlanTotal.GetColumn("QtdeServicosAtivos") = 0, 1, 0)

            sql.Clear()
            sql.Append(String.Format(" UPDATE PlanProd SET AtInat_ppl = {0}
                          WHERE Empresa_ppl = {1} AND Obra_ppl = '{2}' 
                              AND Prod_ppl = {3} AND Contrato_ppl = {4}", statusInativado, codigoEmpresa, TextoSql(codigoObra), numeroProduto, numeroContrato))
            objEnt.ExecuteSql(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the service list for the saneamento filters.
    ''' </summary>
    Public Function ConsultarServicosPlanejamento(empresaObras As String, produtos As String, usuario As String) As UAUADODB.Recordset
        Try
            Dim rst As UAUADODB.Recordset
            Dim objEnt As DAL.SqlClientEntity = New DAL.SqlClientEntity()
            Dim sql As String = MontarConsultaServicosPlanejamento(empresaObras, produtos, usuario)
            Dim lParams As System.Collections.Specialized.ListDictionary = Nothing
            rst = objEnt.LoadSqlRecordset(sql, lParams, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            Return rst
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the distinct service codes and descriptions in PlanTotal for works linked to usuario,
    ''' optionally narrowed by empresaObras and produtos. Item rows with Serv_plt '-1' are excluded.
    ''' A service code stored with two descriptions yields two rows.
    ''' </summary>
    Private Function MontarConsultaServicosPlanejamento(empresaObras As String, produtos As String, usuario As String) As String
        Dim sql As Text.StringBuilder = New Text.StringBuilder
        Try

            sql.Append(String.Format("SELECT DISTINCT pt.Serv_plt, 
                                pt.Descr_plt
                           FROM PlanTotal AS pt 
                         INNER JOIN ObrUsr
                            ON ObrUsr.Obr_uo = Obra_plt AND ObrUsr.Emp_uo = Empresa_plt
                           AND ObrUsr.Usr_uo = '{0}' ", TextoSql(usuario)))

            If (Not String.IsNullOrEmpty(empresaObras)) Then
                sql.AppendLine(String.Format(" INNER JOIN ( SELECT * FROM   fn_ListEmpObr('{0}', ',') )  AS EmpObras
                               ON  Empresa_plt = Empresa AND Obra_plt = Obra ", TextoSql(empresaObras)))
            End If

            If (Not String.IsNullOrEmpty(produtos)) Then
                sql.AppendLine(String.Format(" INNER JOIN Fn_SplitForTable('{0}', ',' ) AS lista
                               ON Prod_plt =  lista.item ", TextoSql(produtos)))
            End If

            sql.AppendLine(" WHERE pt.Serv_plt <> '-1'")

            Return sql.ToString()

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método para fazer a ativação e inativação do insumo
    ''' </summary>
    ''' <param name="codigoEmpresa">código da empresa empresa</param>
    ''' <param name="codigoObra">codigo da obra</param>
    ''' <param name="numeroProduto">numero do produto</param>
    ''' <param name="numeroContrato">numero do contrato</param>
    ''' <param name="codigoItemPl">codigo de identuficação do item planejado</param>
    ''' <param name="codigoServico">codigo do servico</param>
    ''' <param name="codigoInsumo">código do insumo</param>
    ''' <param name="usuarioLog">usuario do log</param>
    ''' <param name="acaoInat">Ação a ser executada</param>
    Public Sub AtivarInativarInsumoPlanejamento(codigoEmpresa As Integer, codigoObra As String, numeroProduto As Integer, numeroContrato As Integer, codigoItemPl As String, _
                                                codigoServico As String, codigoInsumo As String, usuarioLog As String, acaoInat As Byte, Optional gerarApenasCompReal As Boolean = False)

        Try

            Dim sqlMain As New Text.StringBuilder
            Dim objEnt As New DAL.SqlClientEntity
            Dim rPlanInsumo As New Repositorio.PlanInsumo
            Dim condicaoWhere As String = String.Empty
            Dim vinculoPL As New Comp.Planejamento
            Dim genCompReal As New GeracaoComposicaoReal
            Dim projecao As New ProjecaoSI
            Dim gerOrcamento As New GerOrcamento

            ' All seven key parts are set, so ExcluirSIPendente and GerarSI receive this exact
            ' input.
            projecao.empresa = codigoEmpresa
            projecao.obra = codigoObra
            projecao.contrato = numeroContrato
            projecao.produto = numeroProduto
            projecao.item = codigoItemPl
            projecao.servico = codigoServico
            projecao.insumo = codigoInsumo

            ' The budget link is removed only on inactivation; the final False is passed as
            ' received.
            If (acaoInat = Comp.enumSimNao.Sim) Then
                gerOrcamento.RemoverVinculoPlanejamentoComOrcamentoPorInsumo(codigoEmpresa, codigoObra, numeroProduto, numeroContrato,
                                                                codigoItemPl, codigoServico, codigoInsumo, False)
            End If

            ''Atualizando PlanInsumo
            If Not gerarApenasCompReal Then
                ' gerarApenasCompReal True skips this block, the PlanInsumo rewrite and the
                ' hierarchy refresh, leaving composition real (when acaoInat is Sim) and SI
                ' generation. AtualizarVinculosPLAlterados uses this for inputs that are already
                ' inactive.
                condicaoWhere = String.Format("WHERE Empresa_cins = {0} AND Obra_cins = '{1}' AND Prod_cins = {2} 
                                 AND Contrato_cins = {3} AND Item_cins = '{4}' AND Comp_cins = '{5}'
                                 AND Ins_cins = '{6}'", codigoEmpresa, TextoSql(codigoObra), numeroProduto, numeroContrato, TextoSql(codigoItemPl), TextoSql(codigoServico), TextoSql(codigoInsumo))

                ' If the input is already in the requested state, the method returns before
                ' composition real and SIs.
                If (Not ExcluirInserirInsumosInativosPlanejamento(codigoEmpresa, codigoObra, numeroProduto, numeroContrato, usuarioLog, acaoInat, condicaoWhere)) Then
                    Return
                End If

                InativarHierarquiaItemServicoPlanejamento(codigoEmpresa, codigoObra, numeroProduto, numeroContrato, codigoItemPl, codigoServico)
            End If

            ''Gerando Comp Real de inativação para o insumo inativado
            If (acaoInat = Comp.enumSimNao.Sim) Then
                vinculoPL.Empresa = codigoEmpresa
                vinculoPL.Obra = codigoObra
                vinculoPL.Produto = numeroProduto
                vinculoPL.Contrato = numeroContrato
                vinculoPL.Item = codigoItemPl
                vinculoPL.Servico = codigoServico
                vinculoPL.Insumo = codigoInsumo
                genCompReal.EventosAcoesValue = _EventosAcoesValue
                genCompReal.GerarComposicaoRealInsumoInativo(vinculoPL)
                projecao.ExcluirSIPendente()
            End If

            ' origemChamada 1 maps to DistrAcrescDesc and any other value to Planejamento.
            projecao.origemGeracaoSi = If(origemChamada = 1, enumOrigemChamada.DistrAcrescDesc, enumOrigemChamada.Planejamento)
            projecao.EventosAcoesValue = _EventosAcoesValue
            projecao.GerarSI(usuarioLog, "R$", False, True, False, False)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Processes the entries in order, each with its own AtInat_pi as the action. An exception on
    ''' one entry stops the loop before any later entry.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Sub AtivarInativarInsumoPlanejamentoPorLista(listaPlanInsumo As List(Of Repositorio.PlanInsumoInfo), usuario As String,
                                                        Optional gerarApenasCompReal As Boolean = False)
        Try
            For Each planInsumo As Repositorio.PlanInsumoInfo In listaPlanInsumo
                Me.AtivarInativarInsumoPlanejamento(planInsumo.Empresa_pi, planInsumo.Obra_pi, planInsumo.Prod_pi, planInsumo.Contrato_pi,
                                                    planInsumo.Item_pi, planInsumo.Serv_pi, planInsumo.CodIns_pi, usuario,
                                                    planInsumo.AtInat_pi, gerarApenasCompReal)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui todos insumos ja inativados, inseri insumos se estiverem ativo
    ''' </summary>
    ''' <param name="codigoEmpresa">código da empresa empresa</param>
    ''' <param name="codigoObra">codigo da obra</param>
    ''' <param name="numeroProduto">numero do produto</param>
    ''' <param name="numeroContrato">numero do contrato</param>
    ''' <param name="usuarioLog">usuario que loga na aplicação</param>
    ''' <param name="acaoInat">codigo da acao , se vai ou não apagar o insumo da tabela</param>
    ''' <param name="condicaoWhere">condicao utilizadoa para exlcuir os insumos</param> 
    Private Function ExcluirInserirInsumosInativosPlanejamento(codigoEmpresa As Integer, codigoObra As String, numeroProduto As Integer, numeroContrato As Integer,
                                              usuarioLog As String, acaoInat As Byte, condicaoWhere As String) As Boolean
        ' Returns False when no input under condicaoWhere is in the opposite state, and True after
        ' rewriting. Activation (acaoInat 0) looks for ISNULL(AtInat_pi,0) = 1, and any other
        ' value looks for 0, so inputs without a PlanInsumo row count as active. With acaoInat 1
        ' and every input already at 1, Chave is NULL and the result is False.
        Dim sql As New Text.StringBuilder
        Dim rCompIns As New Repositorio.CompIns
        Try

            ' FOR XML PATH('') joins one ",ItemPl: x - ServiçoPl: y - InsumoPl: z" per group, and
            ' STUFF drops the leading comma. Two inputs give "ItemPl: 01 - ServiçoPl: S1 -
            ' InsumoPl: I1,ItemPl: 01 - ServiçoPl: S1 - InsumoPl: I2". condicaoWhere must begin
            ' with WHERE, because it is pasted right after the join.
            sql.Append(String.Format("SELECT STUFF(( SELECT ',' + 'ItemPl: ' + ci.Item_cins + ' - ' + 'ServiçoPl: ' + ci.Comp_cins + ' - ' + 'InsumoPl: ' + ci.Ins_cins 
			                            FROM CompIns AS ci
                                        LEFT JOIN PlanInsumo AS pi1 
                                        ON pi1.Empresa_pi = ci.Empresa_cins
                                        AND pi1.Obra_pi = ci.Obra_cins
                                        AND pi1.Prod_pi = ci.Prod_cins
                                        AND pi1.Contrato_pi = ci.Contrato_cins
                                        AND pi1.Item_pi = ci.Item_cins
                                        AND pi1.Serv_pi = ci.Comp_cins
                                        AND pi1.CodIns_pi = ci.Ins_cins
			                            {0} AND ISNULL(pi1.AtInat_pi, 0) = {1}
			                            GROUP BY ci.Item_cins, ci.Comp_cins, ci.Ins_cins
			                        FOR XML PATH('')), 1, 1, '') AS Chave", condicaoWhere, If(acaoInat <> 0, 0, 1)))
            rCompIns.loadDefaultView(sql.ToString)
            ' With no match the subquery gives NULL. & "" turns the DBNull into "", which
            ' IsNullOrEmpty catches.
            If String.IsNullOrEmpty(rCompIns.GetColumn("Chave") & "") Then
                Return False
            End If

            Dim objEnt As DAL.SqlClientEntity = New DAL.SqlClientEntity
            sql.Clear()
            ' Deletes every PlanInsumo row that matches a CompIns row under condicaoWhere, not
            ' only those listed in Chave. The INSERT below then recreates them all with acaoInat,
            ' so every such input ends up with the new flag, user and date.
            sql.Append(String.Format("DELETE PlanInsumo FROM PlanInsumo 
                             INNER JOIN CompIns ON PlanInsumo.Empresa_pi = CompIns.Empresa_cins AND PlanInsumo.Obra_pi = CompIns.Obra_cins 
		                            AND PlanInsumo.Prod_pi = CompIns.Prod_cins AND PlanInsumo.Contrato_pi = CompIns.Contrato_cins AND PlanInsumo.Item_pi = CompIns.Item_cins
		                            AND PlanInsumo.Serv_pi = CompIns.Comp_cins AND PlanInsumo.CodIns_pi = CompIns.Ins_cins {0}", condicaoWhere))
            objEnt.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            sql.Clear()
            ' GROUP BY on the key columns writes one PlanInsumo row per input, even when several
            ' CompIns rows share that key.
            sql.Append(String.Format("INSERT INTO PlanInsumo(Empresa_pi, Item_pi, Serv_pi, Prod_pi, Contrato_pi, Obra_pi, CodIns_pi, AtInat_pi, UsrAlt_pi, DataAlt_pi)
                         SELECT Empresa_cins, Item_cins, Comp_cins, Prod_cins, Contrato_cins, Obra_cins, Ins_cins , {0}, '{1}', GETDATE()
                         FROM CompIns {2}
                         GROUP BY  Empresa_cins, Item_cins, Comp_cins, Prod_cins, Contrato_cins, Obra_cins, Ins_cins", acaoInat, TextoSql(usuarioLog), condicaoWhere))
            objEnt.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            ' Chave was read before the rewrite, so the comment lists exactly the inputs whose
            ' state changed.
            GravarComentarioInativarAtivarInsumosPl(CStr(rCompIns.GetColumn("Chave")), codigoEmpresa, codigoObra, numeroProduto, numeroContrato, usuarioLog, acaoInat)

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the changed-input list from condicaoWhere and passes it to the chave overload. It
    ''' only finds inputs before a PlanInsumo rewrite; afterwards none is left in the opposite
    ''' state, and nothing is written. Its parameters put usuarioLog before condicaoWhere.
    ''' </summary>
    Private Sub GravarComentarioInativarAtivarInsumosPl(codigoEmpresa As Integer, codigoObra As String, numeroProduto As Integer, numeroContrato As Integer,
                                              usuarioLog As String, condicaoWhere As String, acaoInat As Byte)
        Dim sql As New Text.StringBuilder
        Dim rCompIns As New Repositorio.CompIns
        Dim gerAnexo As New Comp.GerAnexo
        Try
            sql.Append(String.Format("SELECT STUFF(( SELECT ',' + 'ItemPl: ' + ci.Item_cins + ' - ' + 'ServiçoPl: ' + ci.Comp_cins + ' - ' + 'InsumoPl: ' + ci.Ins_cins 
			                            FROM CompIns AS ci
                                        LEFT JOIN PlanInsumo AS pi1 
                                        ON pi1.Empresa_pi = ci.Empresa_cins
                                        AND pi1.Obra_pi = ci.Obra_cins
                                        AND pi1.Prod_pi = ci.Prod_cins
                                        AND pi1.Contrato_pi = ci.Contrato_cins
                                        AND pi1.Item_pi = ci.Item_cins
                                        AND pi1.Serv_pi = ci.Comp_cins
                                        AND pi1.CodIns_pi = ci.Ins_cins
			                            {0} AND ISNULL(pi1.AtInat_pi, 0) = {1}
			                            GROUP BY ci.Item_cins, ci.Comp_cins, ci.Ins_cins
			                        FOR XML PATH('')), 1, 1, '') AS Chave", condicaoWhere, If(acaoInat <> 0, 0, 1)))
            rCompIns.loadDefaultView(sql.ToString)

            If (rCompIns.RowCount <> 0) AndAlso Not String.IsNullOrEmpty(rCompIns.GetColumn("Chave") & "") Then
                GravarComentarioInativarAtivarInsumosPl(CStr(rCompIns.GetColumn("Chave")), codigoEmpresa, codigoObra, numeroProduto, numeroContrato, usuarioLog, acaoInat)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes one comment on the work titled "PL-PRODUTO
    ''' &lt;obra&gt;-&lt;produto&gt;-&lt;contrato&gt;" in upper case. The text is a heading followed
    ''' by one changed input per line, because commas in chave become line breaks. acaoInat 0 writes
    ''' "ativados", and any other value writes "inativados".
    ''' </summary>
    Private Sub GravarComentarioInativarAtivarInsumosPl(chave As String, codigoEmpresa As Integer, codigoObra As String, numeroProduto As Integer, numeroContrato As Integer,
                                              usuarioLog As String, acaoInat As Byte)
        Dim retornoExato As String
        Dim tituloExato As String
        Dim gerAnexo As New Comp.GerAnexo
        Try
            retornoExato = "Foram " & If(acaoInat = 0, "ativados", "inativados") & " os seguintes insumos do planejamento: " & vbNewLine
            retornoExato &= Replace(chave, ",", vbNewLine)
            tituloExato = "PL-PRODUTO " & codigoObra & "-" & numeroProduto & "-" & numeroContrato
            gerAnexo.InserirComentario(Comp.GerAnexo.TipoComentario.Obra, tituloExato.ToUpper(), retornoExato, Date.Now, usuarioLog.ToUpper(), codigoEmpresa, Nothing, Comp.GerAnexo.TipoSelecaoComentario.Saneamento, Nothing)
            gerAnexo.AtualizarVinculos(Comp.GerAnexo.TipoAnexo.Comentario, tituloExato, codigoEmpresa, True)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' LoadByPrimaryKey takes the key as insumo, contrato, empresa, item, obra, produto, servico,
    ''' which differs from this method's parameter order; keep that order when editing the call.
    ''' </summary>
    Public Function ConsultarParanInsumoInativoPorChave(codigoEmpresa As Integer, codigoObra As String, numeroProduto As Integer, numeroContrato As Integer,
                                              codigoItemPl As String, codigoServico As String, codigoInsumo As String) As Repositorio.PlanInsumo
        Try
            Dim rPlanInsumo As New Repositorio.PlanInsumo
            rPlanInsumo.LoadByPrimaryKey(codigoInsumo, numeroContrato, codigoEmpresa, codigoItemPl, codigoObra, numeroProduto, codigoServico)
            Return rPlanInsumo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns AtInat_pi for the input, or 0 when there is no PlanInsumo row or the column is NULL.
    ''' A nonzero RowCount converts to True in the test.
    ''' </summary>
    Public Function ConsultarStatusInsumo(codigoEmpresa As Integer, codigoObra As String, numeroProduto As Integer, numeroContrato As Integer, _
        codigoItemPl As String, codigoServico As String, codigoInsumo As String) As Integer

        Try
            Dim rPlanInsumo As Repositorio.PlanInsumo
            Dim status As Integer = 0
            rPlanInsumo = Me.ConsultarParanInsumoInativoPorChave(codigoEmpresa, codigoObra, numeroProduto, numeroContrato, codigoItemPl, codigoServico, codigoInsumo)
            If rPlanInsumo.RowCount AndAlso Not rPlanInsumo.IsColumnNull("AtInat_pi") Then
                status = rPlanInsumo.AtInat_pi
            End If
            Return status
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reapplies the status through the full AtivarInativarInsumoPlanejamento path to each row from
    ''' ConsultarPlanInsumoDeVinculoDeContrato whose AtInat_pi equals enumSimNao.Sim. The LINQ
    ''' filter drops rows with any other value first.
    ''' </summary>
    Public Sub AtualizarSIsVinculadasAoContrato(empresa As Short, contrato As Integer, usuario As String)
        Dim listaPlanInsumo As List(Of Repositorio.PlanInsumoInfo)
        Dim rPlanInsumo As New Repositorio.PlanInsumo
        Try
            rPlanInsumo.ConsultarPlanInsumoDeVinculoDeContrato(empresa, contrato)
            listaPlanInsumo = rPlanInsumo.GetToList(Of Repositorio.PlanInsumoInfo)()
            listaPlanInsumo = (From x In listaPlanInsumo
                               Where x.AtInat_pi = Comp.enumSimNao.Sim).ToList()
            AtivarInativarInsumoPlanejamentoPorLista(listaPlanInsumo, usuario)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Compares #Vinculos with #vinculosBKP and turns the changed links into
    ''' "empresa|obra|produto|contrato|item|servico|insumo" keys joined with ";". It then loads
    ''' their PlanInsumo rows, and for those matching Sim it only regenerates composition real and
    ''' SIs (gerarApenasCompReal True), leaving PlanInsumo as it is.
    ''' </summary>
    Public Sub AtualizarVinculosPLAlterados(empresa As Short, obra As String, usuario As String)
        Dim listaPlanInsumo As List(Of Repositorio.PlanInsumoInfo)
        Dim gerPlan As New Comp.GerPlanejamento
        Try
            Dim chavesPLAlteradas As String = VerificarVinculosPLAlterados(empresa, obra)
            Dim rsPLInsumo As DAL.BusinessEntity = gerPlan.BuscarPlanInsumoPorChavePLConcatenada(chavesPLAlteradas)
            listaPlanInsumo = rsPLInsumo.GetToList(Of Repositorio.PlanInsumoInfo)()
            listaPlanInsumo = (From x In listaPlanInsumo
                               Where x.AtInat_pi = Comp.enumSimNao.Sim).ToList()
            AtivarInativarInsumoPlanejamentoPorLista(listaPlanInsumo, usuario, True)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same flow for the process items tied to one inbound invoice with material returns. The full
    ''' path runs here, so PlanInsumo and the hierarchy are rewritten too.
    ''' </summary>
    Public Sub AtualizarVinculosPLAlteradosDevolucaoCompra(empresa As Short, numNFe As String, usuario As String)
        Dim listaPlanInsumo As List(Of Repositorio.PlanInsumoInfo)
        Dim gerPlan As New Comp.GerPlanejamento
        Try
            Dim chavesPLAlteradas As String = VerificarVinculosPLAlteradosDevolucaoCompra(empresa, numNFe)
            Dim rsPLInsumo As DAL.BusinessEntity = gerPlan.BuscarPlanInsumoPorChavePLConcatenada(chavesPLAlteradas)
            listaPlanInsumo = rsPLInsumo.GetToList(Of Repositorio.PlanInsumoInfo)()
            listaPlanInsumo = (From x In listaPlanInsumo
                               Where x.AtInat_pi = Comp.enumSimNao.Sim).ToList()
            AtivarInativarInsumoPlanejamentoPorLista(listaPlanInsumo, usuario)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AtualizarVinculosPLDoProcessoAlterado(usuario As String)
        Dim listaPlanInsumo As List(Of Repositorio.PlanInsumoInfo)
        Dim gerPlan As New Comp.GerPlanejamento
        Try
            ' Each stored key becomes "empresa|obra|produto|contrato|item|servico|insumo", trimmed
            ' as a whole. Entry (1, "OB1", 5, 2, "01", "S1", "I1") gives "1|OB1|5|2|01|S1|I1", and
            ' entries are joined with ";".
            Dim rsPLInsumo As DAL.BusinessEntity = gerPlan.BuscarPlanInsumoPorChavePLConcatenada(String.Join(";", (From vinculo In Me._listaChavePL
                                                                                             Select CStr(vinculo.Empresa & "|" & vinculo.Obra & "|" & vinculo.Produto & "|" & vinculo.Contrato & "|" & vinculo.Item & "|" & vinculo.Servico & "|" & vinculo.Insumo).Trim()).ToList().ToArray()))
            listaPlanInsumo = rsPLInsumo.GetToList(Of Repositorio.PlanInsumoInfo)()
            listaPlanInsumo = (From x In listaPlanInsumo
                               Where x.AtInat_pi = Comp.enumSimNao.Sim).ToList()
            AtivarInativarInsumoPlanejamentoPorLista(listaPlanInsumo, usuario)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Reads the links of one process from ItemProcSI. The query already keeps only AtInat_pi = 1,
    ''' so no LINQ filter is applied.
    ''' </summary>
    Public Sub AtualizarVinculosPLDoProcessoAlterado(empresa As Short, obra As String, processo As Integer, usuario As String)
        Dim listaPlanInsumo As List(Of Repositorio.PlanInsumoInfo)
        Try
            listaPlanInsumo = Me.BuscarVinculosInativosDoProcesso(empresa, obra, processo)
            AtivarInativarInsumoPlanejamentoPorLista(listaPlanInsumo, usuario)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Needs #Vinculos and #vinculosBKP to exist in the current SQL Server session, because #
    ''' tables are session-scoped. The company comes from the parameter. The work comes from
    ''' ObraCot_vinc when that is non-empty, otherwise from obra: with ObraCot_vinc NULL and obra
    ''' "OB1", a row gives "1|OB1|5|2|01|S1|I1".
    ''' </summary>
    Private Function VerificarVinculosPLAlterados(empresa As Short, obra As String) As String
        Dim sql As String
        Dim rsPLInsumos As UAUADODB.Recordset
        Dim chavesPL As New List(Of String)
        Dim objEntity As New DAL.SqlClientEntity()
        Dim retorno As String
        Try
            sql = RetornarConsultaVinculosPLAlterados()
            rsPLInsumos = objEntity.LoadSqlRecordset(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            While Not rsPLInsumos.EOF
                chavesPL.Add(String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}",
                                           empresa, If(rsPLInsumos.Fields("ObraCot_vinc").Value & "" <> "", rsPLInsumos.Fields("ObraCot_vinc").Value & "", obra),
                                           rsPLInsumos.Fields("produto_vinc").Value, rsPLInsumos.Fields("contrato_vinc").Value,
                                           rsPLInsumos.Fields("item_vinc").Value, rsPLInsumos.Fields("servico_vinc").Value,
                                           rsPLInsumos.Fields("insvinc_vinc").Value))
                rsPLInsumos.MoveNext()
            End While
            retorno = String.Join(";", chavesPL.ToArray)
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' numNFe goes from String into the Integer parameter of
    ''' RetornarConsultaVinculosPLAlteradosDevolucaoCompra, so a non-numeric value throws
    ''' InvalidCastException. Company and work come from each ItemProcSI row.
    ''' </summary>
    Private Function VerificarVinculosPLAlteradosDevolucaoCompra(empresa As Short, numNFe As String) As String
        Dim sql As String
        Dim rsPLInsumos As UAUADODB.Recordset
        Dim chavesPL As New List(Of String)
        Dim objEntity As New DAL.SqlClientEntity()
        Dim retorno As String
        Try
            sql = RetornarConsultaVinculosPLAlteradosDevolucaoCompra(empresa, numNFe)
            rsPLInsumos = objEntity.LoadSqlRecordset(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            While Not rsPLInsumos.EOF
                chavesPL.Add(String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}",
                                           rsPLInsumos.Fields("Empresa_itsi").Value, rsPLInsumos.Fields("Obra_itsi").Value,
                                           rsPLInsumos.Fields("Prod_itsi").Value, rsPLInsumos.Fields("Contrato_itsi").Value,
                                           rsPLInsumos.Fields("Item_itsi").Value, rsPLInsumos.Fields("Comp_itsi").Value,
                                           rsPLInsumos.Fields("InsumoPL_itsi").Value))
                rsPLInsumos.MoveNext()
            End While
            retorno = String.Join(";", chavesPL.ToArray)
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the same seven-part keys from the ItemProcSI rows of one process, taking company and
    ''' work from the parameters rather than from the rows. The Using block disposes GerItemProcSI
    ''' once the list has been read.
    ''' </summary>
    Private Function MontarChavesInsumoPLDoProcessoAlterado(empresa As Short, obra As String, processo As Integer) As String
        Dim chavesPL As New List(Of String)
        Dim retorno As String
        Dim listaItemProcSI As List(Of Repositorio.ItemProcSIInfo)
        Try
            Using gerItemProc As New Comp.GerItemProcSI
                listaItemProcSI = gerItemProc.ConsultarItemProcSiPorProcesso(empresa, obra, processo, False).GetToList(Of Repositorio.ItemProcSIInfo)()
            End Using
            For Each vinculo As Repositorio.ItemProcSIInfo In listaItemProcSI
                chavesPL.Add(String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}",
                                           empresa, obra,
                                           vinculo.Prod_itsi, vinculo.Contrato_itsi,
                                           vinculo.Item_itsi, vinculo.Comp_itsi,
                                           vinculo.InsumoPL_itsi))
            Next
            retorno = String.Join(";", chavesPL.ToArray)
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function BuscarVinculosInativosDoProcesso(empresa As Short, obra As String, processo As Integer) As List(Of Repositorio.PlanInsumoInfo)
        Dim planInsumo As New Repositorio.PlanInsumo
        Try
            ' The rows already have AtInat_pi = 1 from the query, so callers pass them on
            ' unfiltered.
            planInsumo.loadDefaultView(MontarConsultaVinculosInativosDoProcesso(empresa, obra, processo))
            Return planInsumo.GetToList(Of Repositorio.PlanInsumoInfo)()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Picks links whose quantity or price differs from their backup match, or that have
    ''' ExcluidoSI_Vinc = 1. NULL counts as 0, and a link with no backup match is compared with 0.
    ''' ObraCot_vinc joins the match only when the current link has one. Qtde 10 against a backup of
    ''' 8 is picked; both NULL is not, unless the link is flagged excluded.
    ''' </summary>
    Private Function RetornarConsultaVinculosPLAlterados() As String
        Try
            Return "SELECT #Vinculos.*   
                        FROM #Vinculos 
                        OUTER APPLY (SELECT temp.Qtde_vinc, temp.Preco_vinc
                                     FROM #vinculosBKP temp 
			                         WHERE temp.Insumo_vinc = #Vinculos.Insumo_vinc
			                         AND temp.contrato_vinc = #Vinculos.contrato_vinc
			                         AND temp.produto_vinc = #Vinculos.produto_vinc
			                         AND temp.servico_vinc = #Vinculos.servico_vinc
			                         AND temp.Descrservico_vinc = #Vinculos.Descrservico_vinc
			                         AND temp.item_vinc = #Vinculos.item_vinc
			                         AND temp.PLMes_vinc = #Vinculos.PLMes_vinc
			                         AND temp.insvinc_vinc = #Vinculos.insvinc_vinc
			                         AND temp.Descrinsvinc_vinc = #Vinculos.Descrinsvinc_vinc
			                         AND temp.Unidinsvinc_vinc = #Vinculos.Unidinsvinc_vinc
			                         AND temp.Tipo_vinc = #Vinculos.Tipo_vinc
                                    AND ((#Vinculos.ObraCot_vinc IS NOT NULL AND temp.ObraCot_vinc = #Vinculos.ObraCot_vinc) OR (#Vinculos.ObraCot_vinc IS NULL))
			                         ) vinculosBKP
                    WHERE ((ISNULL(#Vinculos.Qtde_vinc, 0) <> ISNULL(vinculosBKP.Qtde_vinc, 0)) OR (ISNULL(#Vinculos.Preco_vinc, 0) <> ISNULL(vinculosBKP.Preco_vinc, 0)) OR (ISNULL(ExcluidoSI_Vinc,0) = 1)) 

"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Joins the processes of one inbound invoice that has a DevolucaoMaterial row with
    ''' Operacao_devm 0 or 1 to their ItemProcSI lines. Only lines whose PlanInsumo row is already
    ''' at AtInat_pi 1 are kept, and GROUP BY returns one row per key.
    ''' </summary>
    Private Function RetornarConsultaVinculosPLAlteradosDevolucaoCompra(empresa As Short, numNFe As Integer) As String
        Try
            Return String.Format("SELECT ips.Empresa_itsi, ips.Obra_itsi, ips.Prod_itsi, ips.Contrato_itsi, ips.Item_itsi, ips.Comp_itsi, ips.InsumoPL_itsi
                    FROM Notfisc_Proc AS np
                    INNER JOIN Dados_Proc AS dp 
                    ON dp.Empresa_proc = np.Empresa_proc 
                    AND dp.Obra_Proc = np.Obra_Proc 
                    AND dp.Num_Proc = np.Num_Proc
                    INNER JOIN NotasFiscaisEnt AS nfe 
                    ON nfe.Empresa_nfe = np.Empresa_proc 
                    AND nfe.Num_nfe = np.NumNfe_Proc
                    INNER JOIN DevolucaoMaterial AS dm 
                    ON dm.NumNfEnt_devm = nfe.Num_nfe 
                    AND dm.Empresa_devm = nfe.Empresa_nfe
                    INNER JOIN ItemProcSI AS ips 
                    ON ips.Empresa_itsi = dp.Empresa_proc
                    AND ips.Obra_itsi = dp.Obra_Proc 
                    AND ips.NumProc_itsi = dp.Num_Proc
                    INNER JOIN PlanInsumo AS pi1
                    ON pi1.Empresa_pi = ips.Empresa_itsi
                    AND pi1.Obra_pi = ips.Obra_itsi
                    AND pi1.Prod_pi = ips.Prod_itsi
                    AND pi1.Contrato_pi = ips.Contrato_itsi
                    AND pi1.Item_pi = ips.Item_itsi
                    AND pi1.Serv_pi = ips.Comp_itsi
                    AND pi1.CodIns_pi = ips.InsumoPL_itsi
                    WHERE pi1.AtInat_pi = 1 
                    AND dm.Operacao_devm IN (0, 1)
                    AND nfe.Empresa_nfe = {0}
                    AND nfe.Num_nfe = {1}  
                    GROUP BY ips.Empresa_itsi, ips.Obra_itsi, ips.Prod_itsi, ips.Contrato_itsi, ips.Item_itsi, ips.Comp_itsi, ips.InsumoPL_itsi", empresa, numNFe)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the PlanInsumo key and status for every ItemProcSI line of the process whose input
    ''' is at AtInat_pi 1; obra has its quotes doubled.
    ''' </summary>
    Private Function MontarConsultaVinculosInativosDoProcesso(empresa As Short, obra As String, processo As Integer) As String
        Try
            Return String.Format("SELECT pi1.Empresa_pi, pi1.Obra_pi, pi1.Prod_pi, pi1.Contrato_pi, pi1.Item_pi, pi1.Serv_pi, pi1.CodIns_pi, pi1.AtInat_pi
                        FROM ItemProcSI AS ips
                        INNER JOIN PlanInsumo AS pi1
                        ON pi1.Empresa_pi = ips.Empresa_itsi
                        AND pi1.Obra_pi = ips.Obra_itsi 
                        AND pi1.Prod_pi = ips.Prod_itsi
                        AND pi1.Contrato_pi = ips.Contrato_itsi
                        AND pi1.Item_pi = ips.Item_itsi
                        AND pi1.Serv_pi = ips.Comp_itsi
                        AND pi1.CodIns_pi = ips.InsumoPL_itsi
                        WHERE ips.Empresa_itsi = {0}
                        AND ips.Obra_itsi = '{1}'
                        AND ips.NumProc_itsi = {2} 
                        AND pi1.AtInat_pi = 1", empresa, TextoSql(obra), processo)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds items of one approval request whose PlanInsumo row is at AtInat_pi 1.
    ''' </summary>
    Private Function MontarConsultaExistenciaItensInativosNaSolicitacaoAprovacaoPL(idSolicitacao As Integer) As String
        Try
            Return String.Format("SELECT isap.* 
                    FROM ItensSolicitacaoAprovacaoPlanejamento isap
                    INNER JOIN PlanInsumo pi1
                    ON pi1.Empresa_pi = isap.Empresa_isap
                    AND pi1.Obra_pi = isap.Obra_isap
                    AND pi1.Prod_pi = isap.Prod_isap
                    AND pi1.Contrato_pi = isap.Contrato_isap
                    AND pi1.Item_pi = isap.Item_isap
                    AND pi1.Serv_pi = isap.Comp_isap
                    AND pi1.CodIns_pi = isap.Ins_isap
                    WHERE isap.NumSap_isap = {0} 
                    AND pi1.AtInat_pi = 1", idSolicitacao)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' On any hit, assigns Mensagem in this order: the refusal text, a blank, then per item the
    ''' Produto, Contrato, Item, Serviço and Insumo lines and a blank. Product -3 shows "Indireto"
    ''' in place of the product and client lookups. Sucesso is True only when Mensagem trims to
    ''' empty.
    ''' </summary>
    Public Function VerificarExistenciaItensInativosNaSolicitacaoAprovacaoPL(idSolicitacao As Integer) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao
        Dim sql = MontarConsultaExistenciaItensInativosNaSolicitacaoAprovacaoPL(idSolicitacao)
        Dim rItensSolicitacaoAprovacPlan As New Repositorio.ItensSolicitacaoAprovacaoPlanejamento
        Dim gerPlan As New Comp.GerPlanejamento
        Dim gerPlanTotal As New Comp.GerPlanTotal
        Try
            rItensSolicitacaoAprovacPlan.loadDefaultView(sql)
            If (rItensSolicitacaoAprovacPlan.RowCount <> 0) Then
                resultado.Mensagem = "A aprovação não poderá ser realizada para essa solicitação, pois os itens abaixo estão inativos no planejamento."
                resultado.Mensagem = Space(1)
                While Not rItensSolicitacaoAprovacPlan.DefaultView.EOF
                    With rItensSolicitacaoAprovacPlan
                        resultado.Mensagem = "Produto:  " & .Prod_isap & " - " & If(.Prod_isap = -3, "Indireto", gerPlan.BuscarDescrProdutoObra(.Empresa_isap, .Obra_isap, .Prod_isap, .Contrato_isap))
                        resultado.Mensagem = "Contrato: " & .Contrato_isap & " - " & If(.Prod_isap = -3, "Indireto", gerPlan.BuscarClienteProdutoObra(.Empresa_isap, .Obra_isap, .Prod_isap, .Contrato_isap))
                        resultado.Mensagem = "Item:     " & .Item_isap
                        resultado.Mensagem = "Serviço:  " & .Comp_isap & " - " & gerPlanTotal.BuscarDescrServicoObra(.Empresa_isap, .Obra_isap, .Contrato_isap, .Prod_isap, .Item_isap, .Comp_isap)
                        resultado.Mensagem = "Insumo:   " & .Ins_isap & " - " & gerPlan.BuscarDescrInsumosDaObra(.Empresa_isap, .Obra_isap, .Ins_isap)
                        resultado.Mensagem = Space(1)
                    End With
                    rItensSolicitacaoAprovacPlan.DefaultView.MoveNext()
                End While
            End If
            resultado.Sucesso = resultado.Mensagem.Trim() = ""
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' String.Format fills only the first segment with the temp table name. The work list is
    ''' appended after formatting, so braces in it are not read as placeholders. #tabtempimportplan
    ''' must exist in the current session.
    ''' </summary>
    Private Function MontarConsultaProdutosInativosNaImportacaoPL(strObrasSel As String) As String
        Return String.Format("SELECT pp.Empresa_ppl, pp.Obra_ppl, pp.Prod_ppl, pp.Contrato_ppl
                    FROM {0} temp
                    INNER JOIN (select * from Fn_ListEmpObr(", "#tabtempimportplan") &
                        "'" & TextoSql(strObrasSel) & "', ',')) ObrasSelecionadas  ON temp.Empresa = ObrasSelecionadas.Empresa AND temp.Obra = ObrasSelecionadas.Obra
                    INNER JOIN PlanProd AS pp
                    ON pp.Empresa_ppl = temp.empresa 
                    AND pp.Obra_ppl = temp.obra 
                    AND pp.Prod_ppl = temp.produto 
                    AND pp.Contrato_ppl = temp.contrato 
                    WHERE pp.AtInat_ppl = 1
                    GROUP BY pp.Empresa_ppl, pp.Obra_ppl, pp.Prod_ppl, pp.Contrato_ppl"
    End Function

    ''' <summary>
    ''' Same pattern at service level: PlanTotal lines at AtInat_plt 1 that appear in the staging
    ''' table for the selected works.
    ''' </summary>
    Private Function MontarConsultaServicosInativosNaImportacaoPL(strObrasSel As String) As String
        Return String.Format("SELECT pt.Empresa_plt, pt.Obra_plt, pt.Prod_plt, pt.Contrato_plt, pt.Item_plt, pt.Serv_plt
                    FROM {0} temp
                    INNER JOIN (select * from Fn_ListEmpObr(", "#tabtempimportplan") &
                        "'" & TextoSql(strObrasSel) & "', ',')) ObrasSelecionadas  ON temp.Empresa = ObrasSelecionadas.Empresa AND temp.Obra = ObrasSelecionadas.Obra
                    INNER JOIN PlanTotal AS pt
                    ON pt.Empresa_plt = temp.empresa 
                    AND pt.Obra_plt = temp.obra 
                    AND pt.Prod_plt = temp.produto 
                    AND pt.Contrato_plt = temp.contrato
                    AND pt.Item_plt = temp.item
                    AND pt.Serv_plt = temp.servico
                    WHERE pt.AtInat_plt = 1
                    GROUP BY pt.Empresa_plt, pt.Obra_plt, pt.Prod_plt, pt.Contrato_plt, pt.Item_plt, pt.Serv_plt"
    End Function

    ''' <summary>
    ''' Same pattern at input level: PlanInsumo rows at AtInat_pi 1 that appear in the staging table
    ''' for the selected works.
    ''' </summary>
    Private Function MontarConsultaInsumosInativosNaImportacaoPL(strObrasSel As String) As String
        Return String.Format("SELECT pi1.Empresa_pi, pi1.Obra_pi, pi1.Prod_pi, pi1.Contrato_pi, pi1.Item_pi, pi1.Serv_pi, pi1.CodIns_pi
                    FROM {0} temp
                    INNER JOIN (select * from Fn_ListEmpObr(", "#tabtempimportplan") &
                        "'" & TextoSql(strObrasSel) & "', ',')) ObrasSelecionadas  ON temp.Empresa = ObrasSelecionadas.Empresa AND temp.Obra = ObrasSelecionadas.Obra
                    INNER JOIN PlanInsumo AS pi1
                    ON pi1.Empresa_pi = temp.empresa
                    AND pi1.Obra_pi = temp.obra 
                    AND pi1.Prod_pi = temp.produto 
                    AND pi1.Contrato_pi = temp.contrato 
                    AND pi1.Item_pi = temp.item 
                    AND pi1.Serv_pi = temp.servico 
                    AND pi1.CodIns_pi = temp.insumo
                    WHERE pi1.AtInat_pi = 1 
                    GROUP BY pi1.Empresa_pi, pi1.Obra_pi, pi1.Prod_pi, pi1.Contrato_pi, pi1.Item_pi, pi1.Serv_pi, pi1.CodIns_pi"
    End Function

    ''' <summary>
    ''' Checks the import staging table in three passes: products, then services, then inputs. Each
    ''' inactive hit is deleted from #tabtempimportplan and listed in the returned text. Products go
    ''' first, so their service and input rows are already gone when the later passes run and are
    ''' reported once at product level. The result is "" when nothing is inactive.
    ''' </summary>
    Public Function ValidarInsumosInativosImportacaoPL(strObrasSel As String) As String
        Dim msgRetorno As New Text.StringBuilder
        Dim rst As UAUADODB.Recordset
        Dim objEnt As DAL.SqlClientEntity = New DAL.SqlClientEntity()
        Try
            ''validando se possui produtos inativados
            rst = objEnt.LoadSqlRecordset(Me.MontarConsultaProdutosInativosNaImportacaoPL(strObrasSel),
                                          Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            If Not rst.EOF Then
                msgRetorno.AppendLine("Os produtos abaixo estão inativos, sendo assim não serão efetivadas as alterações realizadas para os serviços ou insumos destes.")
                msgRetorno.AppendLine("")

                While Not rst.EOF
                    ' & "" turns a DBNull work code into "" before TextoSql. Numeric fields are
                    ' inserted as the recordset formats them.
                    objEnt.ExecuteSql(String.Format("DELETE FROM {0} WHERE empresa = {1} AND obra = '{2}' AND produto = {3} AND contrato = {4}",
                                               "#tabtempimportplan", rst.Fields("Empresa_ppl").Value, TextoSql(rst.Fields("Obra_ppl").Value & ""),
                                            rst.Fields("Prod_ppl").Value, rst.Fields("Contrato_ppl").Value), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                    msgRetorno.AppendLine(String.Format("Empresa: {0} | Obra: {1} | Produto: {2} | Contrato: {3}",
                                           rst.Fields("Empresa_ppl").Value, rst.Fields("Obra_ppl").Value,
                                            rst.Fields("Prod_ppl").Value, rst.Fields("Contrato_ppl").Value))
                    rst.MoveNext()
                End While
                msgRetorno.AppendLine("")
            End If

            ''validando se possui serviços inativados
            rst = objEnt.LoadSqlRecordset(Me.MontarConsultaServicosInativosNaImportacaoPL(strObrasSel),
                                          Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            If Not rst.EOF Then
                msgRetorno.AppendLine("Os serviços abaixo estão inativos, sendo assim não serão efetivadas as alterações previstas para estes.")
                msgRetorno.AppendLine("")
                While Not rst.EOF
                    objEnt.ExecuteSql(String.Format("DELETE FROM {0} 
                                     WHERE empresa = {1} AND obra = '{2}' AND produto = {3} AND contrato = {4} 
                                     AND item = '{5}' AND servico = '{6}'",
                                           "#tabtempimportplan", rst.Fields("Empresa_plt").Value, TextoSql(rst.Fields("Obra_plt").Value & ""), rst.Fields("Prod_plt").Value,
                                           rst.Fields("Contrato_plt").Value, TextoSql(rst.Fields("Item_plt").Value & ""), TextoSql(rst.Fields("Serv_plt").Value & "")), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                    msgRetorno.AppendLine(String.Format("Empresa: {0} | Obra: {1} | Produto: {2} | Contrato: {3} | Item: {4} | Serviço: {5}",
                                           rst.Fields("Empresa_plt").Value, rst.Fields("Obra_plt").Value, rst.Fields("Prod_plt").Value,
                                           rst.Fields("Contrato_plt").Value, rst.Fields("Item_plt").Value, rst.Fields("Serv_plt").Value))
                    rst.MoveNext()
                End While
                msgRetorno.AppendLine("")
            End If

            ''validando se possui insumos inativados
            rst = objEnt.LoadSqlRecordset(Me.MontarConsultaInsumosInativosNaImportacaoPL(strObrasSel),
                                          Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            If Not rst.EOF Then
                msgRetorno.AppendLine("Os insumos abaixo estão inativos, sendo assim não serão efetivadas as alterações previstas para estes.")
                msgRetorno.AppendLine("")
                While Not rst.EOF
                    objEnt.ExecuteSql(String.Format("DELETE FROM {0} 
                                     WHERE empresa = {1} AND obra = '{2}' AND produto = {3} AND contrato = {4} 
                                     AND item = '{5}' AND servico = '{6}' AND insumo = '{7}'",
                                           "#tabtempimportplan", rst.Fields("Empresa_pi").Value, TextoSql(rst.Fields("Obra_pi").Value & ""), rst.Fields("Prod_pi").Value,
                                           rst.Fields("Contrato_pi").Value, TextoSql(rst.Fields("Item_pi").Value & ""), TextoSql(rst.Fields("Serv_pi").Value & ""), TextoSql(rst.Fields("CodIns_pi").Value & "")), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                    msgRetorno.AppendLine(String.Format("Empresa: {0} | Obra: {1} | Produto: {2} | Contrato: {3} | Item: {4} | Serviço: {5} | Insumo: {6}",
                                          rst.Fields("Empresa_pi").Value, rst.Fields("Obra_pi").Value, rst.Fields("Prod_pi").Value,
                                           rst.Fields("Contrato_pi").Value, rst.Fields("Item_pi").Value, rst.Fields("Serv_pi").Value, rst.Fields("CodIns_pi").Value))
                    rst.MoveNext()
                End While
                msgRetorno.AppendLine("")
            End If

            Return msgRetorno.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the input list for the saneamento filters, for works linked to usuario.
    ''' </summary>
    Public Function ConsultarInsumosPlanejamento(empresaObras As String, produtos As String, servicos As String,
                                                 usuario As String) As UAUADODB.Recordset
        Try
            Dim rst As UAUADODB.Recordset
            Dim objEnt As DAL.SqlClientEntity = New DAL.SqlClientEntity()
            Dim sql As String = MontarConsultaInsumosPlanejamento(empresaObras, produtos, servicos, usuario)
            Dim lParams As System.Collections.Specialized.ListDictionary = Nothing
            rst = objEnt.LoadSqlRecordset(sql, lParams, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            Return rst
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The index hint names HIND_CompIns_1A_1A, and SQL Server rejects the query if CompIns has no
    ''' index by that name.
    ''' </summary>
    Private Function MontarConsultaInsumosPlanejamento(empresaObras As String, produtos As String, servicos As String, usuario As String) As String
        Dim sql As Text.StringBuilder = New Text.StringBuilder
        Try

            sql.Append(String.Format("SELECT DISTINCT CompIns.Ins_cins,
                                i.Descr_ins,
                                CompIns.Empresa_cins,
                                CompIns.Obra_cins,
                                CompIns.Prod_cins,
                                CompIns.Comp_cins
                           FROM CompIns WITH (INDEX(HIND_CompIns_1A_1A))
                        INNER JOIN Insumos AS i
                            ON  i.Cod_ins = CompIns.Ins_cins
                            AND i.Obra_ins = CompIns.Obra_cins
                            AND i.Empresa_ins = CompIns.Empresa_cins
                        INNER JOIN ObrUsr
                            ON ObrUsr.Obr_uo = Obra_cins AND ObrUsr.Emp_uo = Empresa_cins
                            AND ObrUsr.Usr_uo = '{0}' ", TextoSql(usuario)))
            If (Not String.IsNullOrEmpty(empresaObras)) Then
                sql.AppendLine(String.Format(" INNER JOIN (
                                SELECT *
                                FROM   fn_ListEmpObr('{0}', ',') )  AS EmpObras
                                  ON  Empresa_cins = Empresa
                                 AND Obra_cins = Obra ", TextoSql(empresaObras)))
            End If
            If (Not String.IsNullOrEmpty(produtos)) Then
                sql.AppendLine(String.Format(" INNER JOIN Fn_SplitForTable('{0}', ',') AS listaProdutos
                                        ON  Prod_cins = listaProdutos.item", TextoSql(produtos)))
            End If
            If (Not String.IsNullOrEmpty(servicos)) Then
                ' Quotes are removed and each code trimmed, so " S1, S2 ,S3" becomes "S1,S2,S3"
                ' before TextoSql.
                Dim listaServicos As String = String.Join(",", servicos.Replace("'", "").Split(","c).Select(Function(s) s.Trim()))
                sql.AppendLine(String.Format(" WHERE compins.Comp_cins IN (SELECT item FROM Fn_SplitForTable('{0}', ',')) ", TextoSql(listaServicos)))
            End If

            Return sql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Resolve o problema dos SIs inconsistentes gerados entre contratos, usado na tela de saneamento
    ''' </summary>
    Public Function AjustarSIsInconsistentes(empresa As Short, obra As String) As Comp.ResultadoExecucao
        Dim res As New Comp.ResultadoExecucao
        Dim gc As New Comp.GerConfiguracoesUAU

        Try
            If UCase(gc.ConsultarConfigGerais("Suporte", "NaoExecutarAjustePagamentosSIIncorretos", "Nao")) = "SIM" Then
                res.Sucesso = True
                Return res
            End If
            _EventosAcoesValue.onExecutarAcao("Verificando SIs inconsistentes...")

            ' SIs negativas
            res = Me.AjustarSIsNegativas(empresa, obra)
            If Not res.Sucesso Then
                Return res
            End If
            Return res

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' SIs negativas
    ''' </summary>
    Public Function AjustarSIsNegativas(empresa As Short, obra As String) As Comp.ResultadoExecucao
        Dim res As New Comp.ResultadoExecucao
        Dim rs As UAUADODB.Recordset
        Dim rCompins As New Repositorio.CompIns
        Dim vp As New Obras.SiPendente.SiPendenteValidacao
        Dim gerPlan As New Comp.GerPlanejamento
        Dim beginTrans As Boolean
        Dim fgcr As GeracaoComposicaoReal
        Dim gSI As ProjecaoSI
        Dim msgValLimite As String = ""

        Dim transactionMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr
        Dim msgErro As String
        Dim m As New Text.StringBuilder
        Dim vinculoPL As New List(Of Comp.Planejamento)
        Dim validacoesInsumo As New Obras.ValidacoesInsumo
        Try
            rs = rCompins.LoadSqlRecordset(vp.MontarConsultaValidacaoSaldoNegativoVinculoContrato(empresa, obra), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            ' No negative balance means success with no transaction opened.
            If rs.EOF Then
                res.Sucesso = True
                Return res
            End If
            _EventosAcoesValue.onExecutarAcao("Corrigindo SIs inconsistentes...")

            While Not rs.EOF
                ' One transaction per link, so a failure on one link undoes only that link.
                transactionMgr.BeginTransaction()
                beginTrans = True
                fgcr = New GeracaoComposicaoReal
                fgcr.IniciarPropriedades()
                gSI = New ProjecaoSI

                Dim vinculo As New Repositorio.CompInsInfo With {.Empresa_cins = rs.Fields("Empresa_si").Value,
                                                                    .Obra_cins = rs.Fields("Obra_si").Value,
                                                                    .Prod_cins = rs.Fields("Prod_si").Value,
                                                                    .Contrato_cins = rs.Fields("Contrato_si").Value,
                                                                    .Item_cins = rs.Fields("Item_si").Value,
                                                                    .Comp_cins = rs.Fields("Comp_si").Value,
                                                                    .Ins_cins = rs.Fields("Ins_si").Value}
                fgcr.MontarListaServicosPraInativacao(New Comp.Planejamento With {
                                                          .Empresa = vinculo.Empresa_cins,
                                                                 .Obra = vinculo.Obra_cins,
                                                                 .Produto = vinculo.Prod_cins,
                                                                 .Contrato = vinculo.Contrato_cins,
                                                                 .Item = vinculo.Item_cins,
                                                                 .Servico = vinculo.Comp_cins
                                                        })
                Dim mesParaAtualizarSI As Repositorio.PlanServInfo = fgcr.RetornarMesParaAjusteSIContrato(vinculo.Empresa_cins, vinculo.Obra_cins, vinculo.Prod_cins,
                                                                              vinculo.Contrato_cins, vinculo.Item_cins, vinculo.Comp_cins)
                ' With no open planned month, this link rolls back. The message is recorded once,
                ' since the Contains check keeps repeats out, and the loop moves to the next row.
                If IsNothing(mesParaAtualizarSI) Then
                    If beginTrans Then
                        transactionMgr.RollbackTransaction()
                    End If

                    msgErro = $"A obra {vinculo.Obra_cins} da empresa {vinculo.Empresa_cins} não possui mês aberto planejado para atualizar as SIs negativas. Item: {vinculo.Item_cins} Serviço: {vinculo.Comp_cins}"
                    If Not m.ToString.Contains(msgErro) Then
                        m.AppendLine(msgErro)
                        m.AppendLine(" ")
                    End If
                    rs.MoveNext()
                    Continue While
                Else
                    ' vinculoPL is never cleared, so ValidarParametrosInsumos receives every key
                    ' added so far in this run, not just the current one. Mes is stored as
                    ' dd/MM/yyyy text.
                    vinculoPL.Add(New Comp.Planejamento With {
                      .Empresa = mesParaAtualizarSI.Empresa_pls,
                      .Obra = mesParaAtualizarSI.Obra_pls,
                      .Contrato = mesParaAtualizarSI.Contrato_pls,
                      .Produto = mesParaAtualizarSI.Prod_pls,
                      .Item = mesParaAtualizarSI.Item_pls,
                      .Servico = mesParaAtualizarSI.Serv_pls,
                       .Insumo = vinculo.Ins_cins,
                      .Mes = mesParaAtualizarSI.Mes_pls.ToString("dd/MM/yyyy")
                      })
                End If

                ' A non-blank validation message rolls back this link and continues with the next
                ' row.
                msgErro = validacoesInsumo.ValidarParametrosInsumos(vinculoPL, True, Nothing)
                If Not String.IsNullOrEmpty(msgErro.Trim) Then
                    If beginTrans Then
                        transactionMgr.RollbackTransaction()
                    End If
                    m.AppendLine(msgErro)
                    m.AppendLine(" ")
                    rs.MoveNext()
                    Continue While
                End If

                'Ajusta a diferença da valor pendente da SI que ja possui um vinculo de contrato
                gSI.empresa = vinculo.Empresa_cins
                gSI.obra = vinculo.Obra_cins
                gSI.produto = vinculo.Prod_cins
                gSI.contrato = vinculo.Contrato_cins
                gSI.item = vinculo.Item_cins
                gSI.servico = vinculo.Comp_cins
                gSI.insumo = vinculo.Ins_cins
                gSI.mes = mesParaAtualizarSI.Mes_pls
                ' The difference between the contract link value and the pending value:
                ' ValorVinc_ContPL 1000 with Pendente 1200 gives -200. It is passed with the
                ' month's planned quantity Qdade_pls and the constant 2 to
                ' CalcularValorParaAtualizarSI.
                Dim diffValorVinculoPendente As Double = rs.Fields("ValorVinc_ContPL").Value - rs.Fields("Pendente").Value
                fgcr.CalcularValorParaAtualizarSI(vinculo,
                                                  mesParaAtualizarSI.Qdade_pls,
                                                  mesParaAtualizarSI.Mes_pls,
                                                  diffValorVinculoPendente, 2)
                fgcr.ExecutarComandos("Verba em contrato")

                gSI.GerarSI(Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, "R$", False, True, False, False)

                ' A new GerPlanejamento per link, so the history written below covers only this
                ' link's AlterarVinculo entry.
                Dim g As New Comp.GerPlanejamento
                g.AddListaPLAlterado(vinculo.Empresa_cins, vinculo.Obra_cins, vinculo.Prod_cins, vinculo.Contrato_cins,
                                    vinculo.Item_cins, vinculo.Comp_cins, vinculo.Ins_cins, mesParaAtualizarSI.Mes_pls, 0, Comp.EnumTipoAlteracaoPlanejamento.AlterarVinculo)
                g.GravarHistoricoAlteracaoSIPorLista(Comp.OrigemAlteracaoSI.Planejamento, 0)

                ' Unlike the earlier checks, a limit failure ends the loop: this link rolls back,
                ' earlier links stay committed, and later rows are not processed.
                If Not g.ValidarValorLimiteObra(empresa, obra, 0, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, False, msgValLimite, True, True) Then
                    If beginTrans Then
                        transactionMgr.RollbackTransaction()
                    End If
                    m.AppendLine(msgValLimite)
                    m.AppendLine(" ")
                    Exit While
                End If
                transactionMgr.CommitTransaction()
                ' Reset after the commit, so the Catch does not roll back a committed transaction.
                beginTrans = False
                rs.MoveNext()
            End While

            ' Assigns the heading, a blank and the collected messages to Mensagem. Sucesso below
            ' is True only when Mensagem trims to empty.
            If m.Length > 0 Then
                res.Mensagem = "Não foi possível gerar as SIs abaixo. Segue o(s) motivo(s):"
                res.Mensagem = " "
                res.Mensagem = m.ToString
            End If

            res.Sucesso = res.Mensagem.Trim = ""

            Return res
        Catch ex As Exception
            If beginTrans Then
                transactionMgr.RollbackTransaction()
            End If

            Throw
        End Try
    End Function

    ' Ajusta SIs por custo menor que o valor já aprovado
    Public Function AjustarCustoMenorQueSIAprovada(empresa As Short, obra As String) As Comp.ResultadoExecucao
        Dim res As New Comp.ResultadoExecucao
        Dim rs As UAUADODB.Recordset
        Dim rCompins As New Repositorio.CompIns
        Dim fgcr As GeracaoComposicaoReal
        Dim gP As New Comp.GerPlanejamento
        Dim vinculo As Repositorio.CompInsInfo

        Dim transactionMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr
        Dim beginTrans As Boolean
        Dim msgErro As String = ""

        Try
            rs = rCompins.LoadSqlRecordset(gP.MontarConsultaCustoMenorQueSIAprovada($"{empresa}|{obra}", 0, False), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            If rs.EOF Then
                res.Sucesso = True
                Return res
            End If

            _EventosAcoesValue.onExecutarAcao("Corrigindo SIs com custo menor que o valor já aprovado...")
            ' Deixa a qde do serviço em 1 do serviço que tem qtde zerada e já possui SIs aprovadas
            rCompins.ExecuteSql("UPDATE p SET p.qdade_pls = 1 " &
                                " FROM PlanServ p " &
                                " CROSS APPLY ( " &
                                "    SELECT COUNT(i.Empresa_itsi) AS qtdeSIAprov " &
                                "    FROM ItemProcSI i " &
                                "    WHERE i.Empresa_itsi = p.Empresa_pls " &
                                "      AND i.Obra_itsi = p.Obra_pls " &
                                "      AND i.Prod_itsi = p.Prod_pls " &
                                "      AND i.Contrato_itsi = p.Contrato_pls " &
                                "      AND i.Item_itsi = p.Item_pls " &
                                "      AND i.Comp_itsi = p.Serv_pls " &
                                "      AND i.PLMes_itsi = p.Mes_pls " &
                                " ) aprov " &
                                " WHERE p.qdade_pls = 0 AND aprov.qtdeSIAprov > 0 " &
                                " AND p.Empresa_pls = " & empresa &
                                "  AND p.Obra_pls = '" & TextoSql(obra) & "'", Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            ' The PlanServ update above runs before this BeginTransaction. It sets qdade_pls to 1
            ' on months with quantity 0 that have at least one ItemProcSI row for the same item,
            ' service and month. A month at 0 with two such rows becomes 1; one with none stays 0.
            transactionMgr.BeginTransaction()
            beginTrans = True
            While Not rs.EOF
                fgcr = New GeracaoComposicaoReal
                fgcr.IniciarPropriedades()
                Dim gSI As New ProjecaoSI
                vinculo = New Repositorio.CompInsInfo With {.Empresa_cins = rs.Fields("Empresa_cins").Value,
                            .Obra_cins = rs.Fields("Obra_cins").Value,
                            .Prod_cins = rs.Fields("Prod_cins").Value,
                            .Contrato_cins = rs.Fields("Contrato_cins").Value,
                            .Item_cins = rs.Fields("Item_cins").Value,
                            .Comp_cins = rs.Fields("Comp_cins").Value,
                            .Ins_cins = rs.Fields("Ins_cins").Value,
                            .Mes_cins = rs.Fields("Mes_cins").Value}

                gSI.empresa = vinculo.Empresa_cins
                gSI.obra = vinculo.Obra_cins
                gSI.produto = vinculo.Prod_cins
                gSI.contrato = vinculo.Contrato_cins
                gSI.item = vinculo.Item_cins
                gSI.servico = vinculo.Comp_cins
                gSI.insumo = vinculo.Ins_cins
                gSI.mes = vinculo.Mes_cins

                ' Each link regenerates composition real for its month, then its SI. Each also
                ' adds an AlterarVinculo entry to the same GerPlanejamento list, which
                ' GravarHistoricoAlteracaoSIPorLista writes once after the loop.
                fgcr.GerarComposicaoRealPorInsumo(vinculo.Empresa_cins, vinculo.Obra_cins, vinculo.Prod_cins, vinculo.Contrato_cins,
                vinculo.Item_cins, vinculo.Comp_cins, vinculo.Ins_cins, vinculo.Mes_cins, False)
                gSI.GerarSI(Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, "R$", False, True, False, False)

                gP.AddListaPLAlterado(vinculo.Empresa_cins, vinculo.Obra_cins, vinculo.Prod_cins, vinculo.Contrato_cins,
                                    vinculo.Item_cins, vinculo.Comp_cins, vinculo.Ins_cins, vinculo.Mes_cins, 0,
                                    Comp.EnumTipoAlteracaoPlanejamento.AlterarVinculo)
                rs.MoveNext()
            End While
            gP.GravarHistoricoAlteracaoSIPorLista(Comp.OrigemAlteracaoSI.Planejamento, 0)

            ' Checked once for the whole batch before the commit; on failure the message is
            ' returned and every link's changes roll back.
            If Not gP.ValidarValorLimiteObra(empresa, obra, 0, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, False, msgErro, True, True) Then
                res.AddMensagem(msgErro)
                transactionMgr.RollbackTransaction()
                Return res
            End If

            transactionMgr.CommitTransaction()
            beginTrans = False

            res.Sucesso = res.Mensagem.Trim = ""

            Return res
        Catch ex As Exception
            If beginTrans Then
                transactionMgr.RollbackTransaction()
            End If
            Throw
        End Try
    End Function
#Region "Dispose"
    ''' <summary>
    ''' Only suppresses finalization; no resources are released, so Using or Dispose has no other
    ''' effect on this class.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
