' Builds, without running it, the SQL text that lists quotation simulations with their approval
' state, totals, target-price totals, ICMS difference, freight, earliest installment due date and
' linked contract numbers. When the general setting WValidaPrecoMetaNaSimulacao is "1", it first
' runs small lookups through Simulacoes.LoadSqlRecordset and GerCotacao to gather a comma list of
' target-price keys, which is then spliced into the target-price joins. A fragment for the
' per-item target total is built first and embedded in a derived table of the inner grouped query.
' That query is then wrapped in an outer SELECT that adds contract numbers, the caller's outer
' filter and the ordering. Parameter values placed inside quotes are escaped by EscapaAspasSql,
' while the filter parameters are inserted as raw SQL.
Imports Talledex.UAU.Interfaces.Repos.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.Pessoas.Enums
Imports Talledex.UAU.Repositorio.EmprestimoFolha
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.DocumentosDigitais
Imports Talledex.UAU.ContratosVendas
Imports Talledex.UAU.Web.ServicoWeb
Imports Talledex.UAU.Cobranca.Services
Imports Microsoft.VisualBasic.Interaction

Partial Public Class GerSimulacao

    ''' <summary>
    ''' Returns SQL text; only the preliminary target-price lookups touch the database.
    ''' booDisponivelContrato adds contract-link counts and requires a SimulacoesConf row.
    ''' strSQLAprovacoesUsuariosPendentes, booRetornarConsultaVazia, strCotacaoGeralSelecionadas and
    ''' strEmpresaCotacaoSelecionadas pick the row filter, in that order of precedence.
    ''' strFiltroInterno goes inside the grouped query and strFiltroExterno after the outer WHERE
    ''' 1=1, so both must be ready-made SQL fragments that fit those positions.
    ''' </summary>
    Public Function RetornaConsultaSimulacoesCotacao(ByVal booDisponivelContrato As Boolean, _
                                                     ByVal booRetornarConsultaVazia As Boolean, _
                                                     ByVal strFiltroInterno As String, _
                                                     ByVal strFiltroExterno As String, _
                                                     ByVal strSimulacaoPendente As String, _
                                                     ByVal strCotacaoGeralSelecionadas As String, _
                                                     ByVal strEmpresaCotacaoSelecionadas As String, _
                                                     ByVal strSQLAprovacoesUsuariosPendentes As String) As String
        Dim SimulacoesBR As New Simulacoes
        Dim CotacaoBR As New GerCotacao
        ' Scratch buffer that is reused: it first holds the lookup query for the selected
        ' quotations, then is cleared and rebuilt as the inner grouped query.
        Dim sbFiltro As New StringBuilder
        Dim sbSQL As New StringBuilder
        ' Comma-separated target-price keys returned by GerCotacao. It is filled only when
        ' target-price validation is on, and both target-price branches hand it to
        ' fn_ListChaveAprovacao.
        Dim sbAprovados As New StringBuilder
        ' Holds the per-item target total expression plus the start of its FROM clause. It must be
        ' complete before it is spliced into sbFiltro.
        Dim sbTotalPrecoMeta As New StringBuilder
        Dim objReader As UAUADODB.Recordset


        Try

            ' Nothing becomes an empty string so the Length checks near the end of the query can
            ' run without a null check.
            If IsNothing(strFiltroInterno) Then
                strFiltroInterno = String.Empty
            End If

            If IsNothing(strFiltroExterno) Then
                strFiltroExterno = String.Empty
            End If

            'Obtém a configuração referente a validação do controle de Preço Meta.
            Dim booControlaPrecoMeta As Boolean = New GerConfiguracoesUAU().ConsultarConfigGerais("ConfGeral", "WValidaPrecoMetaNaSimulacao", "-1").Equals("1")

            'Validação do novo processo, que obtem as cotações gerais selecionadas.
            If booControlaPrecoMeta Then

                ' Only one source feeds the key list, in this order: general quotations, then
                ' company/quotation pairs, then pending simulations. Once an earlier source is
                ' non-empty, the later ones are ignored.
                If strCotacaoGeralSelecionadas <> "" Then

                    'Cria uma conexão para as cotações gerais selecionadas.
                    sbFiltro.AppendLine(String.Format("SELECT * FROM Fn_SplitForTable('{0}',',') AS numcotg", EscapaAspasSql(strCotacaoGeralSelecionadas)))

                    ' This lookup runs immediately. The split function turns the escaped comma
                    ' list into rows, and each row is read through its Item field.
                    objReader = SimulacoesBR.LoadSqlRecordset(sbFiltro.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

                    ' Each general quotation number is passed with the first flag True and zero
                    ' company and number. A comma is added only once the list already has text, so
                    ' two results "a" and "b" yield "a,b".
                    While Not (objReader.EOF())

                        'Monta os numeros das cotacoes para obter as simulacoes.
                        sbAprovados.Append(IIf(sbAprovados.ToString() <> "", ",", "") & CotacaoBR.ConsultaPrecosMetaVigentesDaCotacao(True, 0, 0, CInt(objReader.Fields!Item.Value)))
                        objReader.MoveNext()
                    End While
                ElseIf strEmpresaCotacaoSelecionadas <> "" Then

                    'Cria uma conexão para as cotações gerais selecionadas.
                    sbFiltro.Clear()
                    ' fn_ListEmpObrNum yields Empresa and Numero columns. Each pair is passed with
                    ' the flag False and a zero general number, the reverse of the
                    ' general-quotation call.
                    sbFiltro.Append(String.Format("SELECT * FROM fn_ListEmpObrNum('{0}',',') AS empnum", EscapaAspasSql(strEmpresaCotacaoSelecionadas)))

                    objReader = SimulacoesBR.LoadSqlRecordset(sbFiltro.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

                    While Not (objReader.EOF())
                        'Monta os numeros das cotacoes para obter as simulacoes.
                        sbAprovados.Append(IIf(sbAprovados.ToString() <> "", ",", "") & CotacaoBR.ConsultaPrecosMetaVigentesDaCotacao(False, CInt(objReader.Fields!Numero.Value), CInt(objReader.Fields!Empresa.Value), 0))
                        objReader.MoveNext()
                    End While

                ElseIf strSimulacaoPendente <> "" Then
                    ' The pending simulation text goes to GerCotacao as it is, and its result
                    ' becomes the whole key list.
                    sbAprovados.Append(CotacaoBR.ConsultaPrecosMetaVigentesDasSimulacoes(strSimulacaoPendente))
                End If

            End If

            ' Unless the WPrecoMetaCIF setting reads exactly "Nao", freight types 0, 2 and 3 fall
            ' back from the FOB target, to the plain target, to the simulated price, taking the
            ' first one above zero. Example: TemFrete 2, FOB 0, target 12 and Preco_Sim 15 give 12
            ' per unit.
            If Not New GerConfiguracoesUAU().ConsultarConfigGerais("ConfGeral", "WPrecoMetaCIF", "-1").Equals("Nao") Then
                With sbTotalPrecoMeta
                    .Append("   ((CASE WHEN TemFrete_cfc IN (0,2,3) THEN ")
                    .AppendLine("           CASE WHEN PrecoMeta.PrecoMetaFOB_PrecoMeta >0 THEN PrecoMeta.PrecoMetaFOB_PrecoMeta")
                    .AppendLine("                ELSE CASE WHEN PrecoMeta.PrecoMeta_PrecoMeta > 0 THEN PrecoMeta.PrecoMeta_PrecoMeta ")
                    .AppendLine("                ELSE Preco_Sim END END")
                    .AppendLine("     ELSE CASE WHEN PrecoMeta.PrecoMeta_PrecoMeta > 0 THEN PrecoMeta.PrecoMeta_PrecoMeta ELSE Preco_Sim END")
                    .AppendLine(" END")
                End With
            Else
                ' With the setting "Nao", freight types 0, 2 and 3 take the FOB target with no
                ' fallback, so an FOB target of 0 gives a 0 total for that item. Other freight
                ' types still fall back from the target to the simulated price.
                With sbTotalPrecoMeta
                    .Append("   ((CASE WHEN TemFrete_cfc IN (0,2,3) THEN PrecoMeta.PrecoMetaFOB_PrecoMeta ")
                    .AppendLine("      ELSE CASE WHEN PrecoMeta.PrecoMeta_PrecoMeta > 0  ")
                    .AppendLine("      THEN PrecoMeta.PrecoMeta_PrecoMeta ELSE Preco_Sim END")
                    .AppendLine(" END")
                End With
            End If

            ' Closes the double parenthesis opened before the CASE and multiplies by the simulated
            ' quantity (12 × 10 units = 120), then opens the FROM clause. ComentFornCot supplies
            ' TemFrete_cfc per supplier and payment condition. Items without a row there get a
            ' null TemFrete_cfc and take the ELSE path.
            With sbTotalPrecoMeta
                .AppendLine(" ) * QtdeSimu_Sim) AS TotalMeta ")

                .AppendLine(" FROM ItensSimulados ")
                .AppendLine("      LEFT JOIN ComentFornCot ")
                .AppendLine("            ON Empresa_sim = Empresa_cfc AND ")
                .AppendLine("               cotacao_sim = NumCot_cfc AND ")
                .AppendLine("               CodForn_Sim = CodForn_cfc AND ")
                .AppendLine("               Condicao_Sim = NumCondPgto_cfc ")
            End With


            ' Clears the lookup query left from the target-price step; without this, the lookup
            ' SELECT would precede the main query.
            sbFiltro.Clear()
            With sbFiltro

                ' Every plain column listed here must also appear in the GROUP BY at the end of
                ' this block, because MIN on the installment due date makes the query aggregate.
                .Append(" SELECT Aprovada_sml, Simulacoes.Empresa_Sml, Desc_emp, Simulacoes.NumCot_sml, ")
                .AppendLine("    Simulacoes.Numero_Sml, Simulacoes.Frete_Sml, Simulacoes.ValorTot_Sml, ")
                .AppendLine("    Simulacoes.Desconto_Sml, Simulacoes.ValorTot_Sml AS Total, ISNULL(Transporte.SomaDeValor_trans,0) as ValTransp,")
                .AppendLine("    Simulacoes.Usr_Sml, Simulacoes.Data_Sml, SimulacoesConf.Usr_Smlc , SimulacoesConf.Data_Smlc, ")
                ' A non-empty approval from SimulacoesConf wins. Otherwise Aprovada_Sml is shown,
                ' with a value of 0 shown as empty.
                .AppendLine("    CASE WHEN COALESCE(CAST(SimulacoesConf.Aprovada_Smlc AS VARCHAR), '') = ''  ")
                .AppendLine("         THEN CASE WHEN COALESCE(CAST(Simulacoes.Aprovada_Sml AS VARCHAR), '') = 0 THEN '' ")
                .AppendLine("                   ELSE COALESCE(CAST(Simulacoes.Aprovada_Sml AS VARCHAR), '') END ")
                .AppendLine("         ELSE COALESCE(CAST(SimulacoesConf.Aprovada_Smlc AS VARCHAR), '') END Aprovada_Smlc,")
                ' These correlated subqueries read fields of each simulation's quotation by
                ' company and number. The GROUP BY folds repeated rows with the same value into
                ' one.
                .AppendLine("	 (SELECT Cotacao4.Anexos_cot
									FROM Cotacao AS Cotacao4
									WHERE Cotacao4.Num_Cot = Simulacoes.NumCot_sml
									AND Cotacao4.Empresa_cot = Simulacoes.Empresa_Sml
									GROUP BY Cotacao4.Anexos_cot) AS Anexos_sml,")

                ' A null general simulation number or origin is returned as 0, so callers and the
                ' ordering see 0 instead of null.
                .AppendLine("    COALESCE(Simulacoes.NumSmlG_sml, 0) AS NumSmlG_sml, ")
                .AppendLine("    Simulacoes.NumCotG_Sml, COALESCE(Simulacoes.origem_sml,0) AS origem_sml, ")
                .AppendLine("    (SELECT COALESCE(Cotacao2.Descricao_cot  , '') ")
                .AppendLine("      FROM Cotacao as Cotacao2 ")
                .AppendLine("       WHERE Cotacao2.Num_Cot = Simulacoes.NumCot_sml AND")
                .AppendLine("             Cotacao2.Empresa_cot = Simulacoes.Empresa_Sml ")
                .AppendLine("        GROUP BY Cotacao2.Descricao_cot) AS Descricao_cot, ")

                .AppendLine("    (SELECT COALESCE(Cotacao3.Tipo_cot, 0) ")
                .AppendLine("      FROM Cotacao AS Cotacao3 ")
                .AppendLine("       WHERE Cotacao3.Num_Cot = Simulacoes.NumCot_sml AND ")
                .AppendLine("             Cotacao3.Empresa_cot = Simulacoes.Empresa_Sml ")
                .AppendLine("        GROUP BY  Cotacao3.Tipo_cot) AS  Tipo_cot, ")


                ' Adds four counts of contract and simulation items tied to the same company and
                ' quotation, each 0 when nothing matches. They are included only when
                ' booDisponivelContrato is set.
                If booDisponivelContrato Then

                    .AppendLine(" COALESCE((SELECT COUNT(Cotacao_ItcotServ) AS QtdeItemVincContratoServico ")
                    .AppendLine("           FROM ItensContratoCotServ ")
                    .AppendLine("           WHERE Empresa_ItCotServ = Empresa_sml ")
                    .AppendLine("           AND Cotacao_ItCotServ = numcot_Sml), 0) AS QtdeItemVincContratoServico, ")

                    .AppendLine(" COALESCE((SELECT COUNT(Cotacao_SimServ) AS QtdeItemVincCotacaoServico ")
                    .AppendLine("           FROM itensSimuladosServ ")
                    .AppendLine("           WHERE Empresa_SimServ = Empresa_Sml ")
                    .AppendLine("           AND Cotacao_SimServ = Numcot_Sml), 0) AS QtdeItemVincCotacaoServico, ")

                    .AppendLine(" COALESCE((SELECT COUNT(Cotacao_ItContCot) AS QtdeItemVincContratoMaterial ")
                    .AppendLine("           FROM ItensContratoCotIns ")
                    .AppendLine("           WHERE Empresa_ItContCot = Empresa_Sml ")
                    .AppendLine("           AND Cotacao_ItContCot = Numcot_Sml), 0) AS QtdeItemVincContratoMaterial, ")

                    .AppendLine(" COALESCE((SELECT COUNT(Cotacao_Sim) AS QtdeItemVincCotacaoMaterial ")
                    .AppendLine("           FROM ItensSimulados ")
                    .AppendLine("           WHERE Empresa_Sim = Empresa_Sml ")
                    .AppendLine("           AND Cotacao_Sim = NumCot_sml), 0) AS QtdeItemVincCotacaoMaterial, ")
                End If

                'Totaliza os itens da simulacao.
                .AppendLine("  VlPrecoMeta.TotalMeta AS SubTotalPrecoMeta,")
                ' Subtracts the simulation discount and adds freight. Example: a target subtotal
                ' of 220, discount 20 and freight 30 give 230. With no freight, ISNULL turns it
                ' into 0, giving 200.
                .AppendLine("  (VlPrecoMeta.TotalMeta - Simulacoes.Desconto_Sml + ISNULL(Transporte.SomaDeValor_trans,0)) AS TotalPrecoMeta, ")

                'Soma todas as diferencas do icms, caso ela ja exista.
                .AppendLine("  COALESCE((SELECT SUM(((its.QtdeSimu_Sim * its.Preco_Sim) / 100) * PorcDifICMS_dic) ")
                ' Each item's ICMS difference is PorcDifICMS percent of quantity × price: 10 × 50
                ' = 500, / 100 = 5, × 4 = 20. The NumSimu_sim condition keeps items of other
                ' simulations of the same quotation out. With no difference rows, the sum becomes
                ' 0.
                .AppendLine("             FROM DiferencaICMSCotacao INNER JOIN ItensSimulados AS its")
                .AppendLine("                                              ON its.Empresa_sim   = DiferencaICMSCotacao.Empresa_dic AND ")
                .AppendLine("                                                 its.cotacao_sim   = DiferencaICMSCotacao.NumCot_dic AND ")
                .AppendLine("                                                 its.CodIns_Sim    = DiferencaICMSCotacao.CodIns_dic AND ")
                .AppendLine("                                                 its.Condicao_Sim  = DiferencaICMSCotacao.CondPag_dic AND ")
                .AppendLine("                                                 its.CodForn_Sim   = DiferencaICMSCotacao.CodForn_dic AND ")
                .AppendLine("                                                 its.NumSimu_sim = Numero_sml  ")
                .AppendLine("              WHERE Empresa_dic = Empresa_sml And NumCot_dic = NumCot_sml),0) AS DifAliqICMS, ")


                ' Earliest due date among installments matching the company, quotation, supplier
                ' and payment condition of the simulation's material or service items.
                .AppendLine(" MIN(parcela_cot.Dtvenc_parc) AS Data_Venc ")


                .AppendLine(" FROM Simulacoes  ")
                .AppendLine(" INNER JOIN Empresas ON Empresas.Codigo_emp = Simulacoes.Empresa_sml  ")
                .AppendLine(" INNER JOIN Cotacao  ON Cotacao.Num_Cot = Simulacoes.NumCot_sml   ")

                ' Without booDisponivelContrato, a FULL OUTER join keeps simulations that lack a
                ' SimulacoesConf row. With it, only simulations that have one are listed.
                If Not booDisponivelContrato Then
                    .AppendLine(" FULL OUTER JOIN SimulacoesConf ")
                Else
                    .AppendLine(" INNER JOIN SimulacoesConf ")
                End If

                .AppendLine("       ON Simulacoes.Empresa_sml = SimulacoesConf.Empresa_Smlc AND ")
                .AppendLine("          Simulacoes.Numero_Sml  = SimulacoesConf.Numero_Smlc AND ")
                .AppendLine("          Simulacoes.NumCot_sml  = SimulacoesConf.Numcot_Smlc ")
                ' Joining material items, service items and then installments through OR
                ' conditions can repeat a simulation many times, and the final GROUP BY collapses
                ' those repeats. The target subtotal and freight therefore come from VlPrecoMeta
                ' and Transporte, which are computed per simulation outside these joins.
                .AppendLine(" LEFT JOIN itenssimulados ")
                .AppendLine("       ON ItensSimulados.cotacao_sim = Simulacoes.NumCot_sml AND ")
                .AppendLine("          ItensSimulados.NumSimu_sim = Simulacoes.Numero_Sml AND ")
                .AppendLine("          ItensSimulados.Empresa_sim = Simulacoes.Empresa_sml ")
                .AppendLine("  LEFT JOIN ItensSimuladosServ ")
                .AppendLine("        ON ItensSimuladosServ.Cotacao_SimServ = Simulacoes.NumCot_sml AND ")
                .AppendLine("           ItensSimuladosServ.NumSimu_SimServ = Simulacoes.Numero_Sml AND ")
                .AppendLine("           ItensSimuladosServ.Empresa_SimServ = Simulacoes.Empresa_sml  ")
                .AppendLine(" LEFT JOIN Parcela_cot ")
                .AppendLine("       ON (Parcela_cot.Empresa_parc = itenssimulados.Empresa_sim  OR Parcela_cot.Empresa_parc = ItensSimuladosServ.Empresa_SimServ) AND ")
                .AppendLine("          (Parcela_cot.NumCot_parc  = itenssimulados.cotacao_sim  OR Parcela_cot.NumCot_parc  = ItensSimuladosServ.Cotacao_SimServ) AND  ")
                .AppendLine("          (parcela_cot.CodForn_parc = itenssimulados.CodForn_Sim  OR parcela_cot.CodForn_parc = ItensSimuladosServ.CodForn_SimServ) AND ")
                .AppendLine("          (parcela_cot.CondPag_parc = itenssimulados.Condicao_Sim OR parcela_cot.CondPag_parc = ItensSimuladosServ.Condicao_SimServ) ")

                ' VlPrecoMeta sums, per simulation, one target-priced row per controlled item plus
                ' one row with the plain price total of all other items. Example: a controlled
                ' item at 10 × 12 = 120 and an uncontrolled item at 5 × 20 = 100 give a TotalMeta
                ' of 220.
                .AppendLine(" LEFT JOIN ( SELECT totPreco.Empresa_sim AS Empresa_sim, totPreco.NumSimu_sim AS NumSimu_sim, ")
                .AppendLine("                    totPreco.cotacao_sim AS Cotacao_sim, SUM(totPreco.TotalMeta) AS TotalMeta ")
                .AppendLine("              FROM ( SELECT DISTINCT ItensSimulados.Empresa_sim, ItensSimulados.NumSimu_sim, ")
                .AppendLine("                                     ItensSimulados.cotacao_sim, ")
                .AppendLine("                                     ItensSimulados.CodIns_Sim, ItensSimulados.CodForn_Sim, ItensSimulados.Condicao_Sim, ")
                ' Inserts the CASE expression and its FROM/ComentFornCot clause built earlier,
                ' completing the SELECT of the first union branch.
                .AppendLine(sbTotalPrecoMeta.ToString)
                .AppendLine(" INNER JOIN Cotacao ")
                .AppendLine("        ON Empresa_Sim = Empresa_cot AND ")
                .AppendLine("           Cotacao_Sim = Num_cot ")
                .AppendLine(" INNER JOIN ItensCotacao")
                .AppendLine("        ON ItensSimulados.Empresa_sim = ItensCotacao.Empresa_item AND ")
                .AppendLine("           ItensSimulados.Cotacao_sim = ItensCotacao.NumCot_item AND ")
                .AppendLine("           ItensSimulados.CodIns_sim = ItensCotacao.CodIns_item AND ")
                .AppendLine("           ItensSimulados.CodForn_sim = ItensCotacao.CodForn_item AND ")
                .AppendLine("           ItensSimulados.Condicao_sim = ItensCotacao.CondPag_item ")
                .AppendLine(" INNER JOIN InsumosGeral ")
                .AppendLine("        ON (ItensSimulados.CodIns_Sim = InsumosGeral.Cod_Ins) ")
                .AppendLine(" INNER JOIN Empresas ")
                .AppendLine("        ON Empresas.Codigo_emp = Cotacao.Empresa_cot ")

                ' Calcula apenas o preço meta da cotação geral.
                If booControlaPrecoMeta Then
                    ' With validation on, targets come from the keys in sbAprovados, split into
                    ' company, quotation and target number. Otherwise they come from the
                    ' ItensCotPrecoMeta table. In both cases only items whose insumo has a target
                    ' in that source are priced here.
                    .AppendLine(" INNER JOIN (SELECT Empresa AS Empresa_ItCotMeta , CodChave1 AS NumCot_ItCotMeta, ")
                    .AppendLine("                    CodChave2 AS NumPrecoMeta_ItCotMeta ")
                    .AppendLine("              FROM dbo.fn_ListChaveAprovacao('" & EscapaAspasSql(sbAprovados.ToString) & "', ',')")
                    .AppendLine("            ) AS ItensCotPrecoMeta ")
                    .AppendLine("        ON ItensCotPrecoMeta.Empresa_ItCotMeta = ItensSimulados.Empresa_sim AND ")
                    .AppendLine("           ItensCotPrecoMeta.NumCot_ItCotMeta = ItensSimulados.cotacao_sim")
                    .AppendLine(" INNER JOIN PrecoMeta")
                    .AppendLine("        ON PrecoMeta.Num_PrecoMeta = ItensCotPrecoMeta.NumPrecoMeta_ItCotMeta AND ")
                    .AppendLine("           PrecoMeta.Insumo_PrecoMeta = InsumosGeral.Cod_ins")
                Else
                    .AppendLine(" INNER JOIN ItensCotPrecoMeta")
                    .AppendLine("        ON ItensCotPrecoMeta.Empresa_ItCotMeta = ItensSimulados.Empresa_sim AND ")
                    .AppendLine("           ItensCotPrecoMeta.NumCot_ItCotMeta = ItensSimulados.cotacao_sim")
                    .AppendLine(" INNER JOIN PrecoMeta")
                    .AppendLine("        ON PrecoMeta.Num_PrecoMeta = ItensCotPrecoMeta.NumPrecoMeta_ItCotMeta AND ")
                    .AppendLine("           PrecoMeta.Insumo_PrecoMeta = InsumosGeral.Cod_ins")
                End If

                ' Only insumos flagged 1 use the target price here; the second branch prices the
                ' rest, and UNION drops identical rows.
                .AppendLine("WHERE  InsumosGeral.ControlaPrecoMeta_Ins = 1 ")
                .AppendLine("UNION ")
                ' NULLs fill the insumo, supplier and condition columns so this aggregate row
                ' lines up with the item rows of the first branch.
                .AppendLine(" SELECT ItensSimulados.Empresa_SIM, ItensSimulados.NumSimu_sim, ItensSimulados.cotacao_sim, NULL, NULL, NULL, ")
                .AppendLine("        SUM(Preco_Sim * QtdeSimu_Sim) AS TotalMeta ")
                .AppendLine(" FROM ItensSimulados ")
                .AppendLine(" INNER JOIN Cotacao ")
                .AppendLine("        ON Empresa_Sim = Empresa_cot AND ")
                .AppendLine("           Cotacao_Sim = Num_cot ")
                .AppendLine(" INNER JOIN ItensCotacao ")
                .AppendLine("        ON ItensSimulados.Empresa_sim = ItensCotacao.Empresa_item AND ")
                .AppendLine("           ItensSimulados.Cotacao_sim = ItensCotacao.NumCot_item AND ")
                .AppendLine("           ItensSimulados.CodIns_sim = ItensCotacao.CodIns_item AND ")
                .AppendLine("           ItensSimulados.CodForn_sim = ItensCotacao.CodForn_item AND ")
                .AppendLine("           ItensSimulados.Condicao_sim = ItensCotacao.CondPag_item ")
                .AppendLine(" INNER JOIN InsumosGeral ")
                .AppendLine("        ON (ItensSimulados.CodIns_Sim = InsumosGeral.Cod_Ins) ")
                .AppendLine(" INNER JOIN Empresas ")
                .AppendLine("        ON Empresas.Codigo_emp = Cotacao.Empresa_cot ")

                ' Items whose insumo is flagged 0, or that have no target in the key source, are
                ' priced here at the simulated price. Both branches use the same key source under
                ' the same flag, so a flagged item with a target is counted only in the first
                ' branch.
                If booControlaPrecoMeta Then
                    .AppendLine(" WHERE  (ItensSimulados.CodIns_Sim")
                    .AppendLine("         NOT IN (SELECT Insumo_PrecoMeta ")
                    .AppendLine("                  FROM PrecoMeta INNER JOIN (SELECT Empresa AS Empresa_ItCotMeta , CodChave1 AS NumCot_ItCotMeta, ")
                    .AppendLine("                                                    CodChave2 AS NumPrecoMeta_ItCotMeta  ")
                    .AppendLine("                                              FROM dbo.fn_ListChaveAprovacao('" & EscapaAspasSql(sbAprovados.ToString) & "', ',')) AS ItensCotPrecoMeta  ")
                    .AppendLine("                                        ON ItensCotPrecoMeta.NumPrecoMeta_ItCotMeta = PrecoMeta.Num_PrecoMeta ")
                    .AppendLine("                   WHERE ItensCotPrecoMeta.Empresa_ItCotMeta = ItensSimulados.Empresa_sim AND ")
                    .AppendLine("                         ItensCotPrecoMeta.NumCot_ItCotMeta = ItensSimulados.cotacao_sim) ")
                    .AppendLine("        OR InsumosGeral.ControlaPrecoMeta_Ins = 0) 
                                                   GROUP BY ItensSimulados.Empresa_SIM, ItensSimulados.NumSimu_sim, ItensSimulados.cotacao_sim) totPreco ")

                Else
                    .AppendLine(" WHERE (ItensSimulados.CodIns_Sim")
                    .AppendLine("       NOT IN (SELECT Insumo_PrecoMeta ")
                    .AppendLine("                FROM PrecoMeta ")
                    .AppendLine("                      INNER JOIN ItensCotPrecoMeta ")
                    .AppendLine("                             ON ItensCotPrecoMeta.NumPrecoMeta_ItCotMeta = PrecoMeta.Num_PrecoMeta ")
                    .AppendLine("                 WHERE ItensCotPrecoMeta.Empresa_ItCotMeta = ItensSimulados.Empresa_sim AND ")
                    .AppendLine("                       ItensCotPrecoMeta.NumCot_ItCotMeta = ItensSimulados.cotacao_sim) OR")
                    .AppendLine("                       InsumosGeral.ControlaPrecoMeta_Ins = 0)
                                          GROUP BY ItensSimulados.Empresa_SIM, ItensSimulados.NumSimu_sim, ItensSimulados.cotacao_sim) totPreco ")
                End If
                ' Adds both branches per simulation. A simulation with no matching items gets no
                ' VlPrecoMeta row, so its subtotal and TotalPrecoMeta come out null.
                .AppendLine(" GROUP BY totPreco.Empresa_sim, totPreco.NumSimu_sim, totPreco.cotacao_sim) VlPrecoMeta ")
                .AppendLine(" ON Simulacoes.Empresa_sml = VlPrecoMeta.Empresa_sim AND ")
                .AppendLine("    Simulacoes.Numero_sml  = VlPrecoMeta.NumSimu_sim AND ")
                .AppendLine("    Simulacoes.NumCot_sml  = VlPrecoMeta.Cotacao_sim")

                ' Material-side freight counts only the supplier and payment-condition pairs used
                ' by the simulation's items, service-side freight likewise, and the two sums are
                ' added. OUTER APPLY keeps simulations without freight, which then read 0 through
                ' ISNULL.
                .AppendLine("OUTER APPLY (SELECT SUM(SomaDeValor_trans) AS SomaDeValor_trans
                                       FROM (
	                                       SELECT SUM(Tab.Valor_trans) AS SomaDeValor_trans
	                                       FROM (
		                                       SELECT Transporte.Empresa_trans
			                                       ,Transporte.NumCot_trans
			                                       ,Transporte.CondPag_trans
			                                       ,Transporte.CodForn_trans
			                                       ,SUM(Transporte.Valor_trans) AS Valor_trans
		                                       FROM Transporte
		                                       WHERE Transporte.Empresa_trans = Simulacoes.Empresa_Sml
			                                       AND Transporte.NumCot_trans = Simulacoes.NumCot_sml
			                                       AND EXISTS (
				                                       SELECT 1
				                                       FROM ItensSimulados
				                                       WHERE ItensSimulados.Empresa_Sim = Transporte.Empresa_trans
					                                       AND ItensSimulados.Cotacao_Sim = Transporte.NumCot_trans
					                                       AND ItensSimulados.Condicao_Sim = Transporte.CondPag_trans
					                                       AND ItensSimulados.CodForn_Sim = Transporte.CodForn_trans
					                                       AND ItensSimulados.NumSimu_Sim = Simulacoes.Numero_Sml
				                                       )
		                                       GROUP BY Transporte.Empresa_trans
			                                       ,Transporte.NumCot_trans
			                                       ,Transporte.CondPag_trans
			                                       ,Transporte.CodForn_trans
		                                       ) AS Tab
	
	                                       UNION ALL
	
	                                       SELECT SUM(Transporte.Valor_trans) AS SomaDeValor_trans
	                                       FROM Transporte
	                                       WHERE Transporte.Empresa_trans = Simulacoes.Empresa_Sml
		                                       AND Transporte.NumCot_trans = Simulacoes.NumCot_sml
		                                       AND EXISTS (
			                                       SELECT 1
			                                       FROM ItensSimuladosServ
			                                       WHERE ItensSimuladosServ.Empresa_SimServ = Transporte.Empresa_trans
				                                       AND ItensSimuladosServ.Cotacao_SimServ = Transporte.NumCot_trans
				                                       AND ItensSimuladosServ.Condicao_SimServ = Transporte.CondPag_trans
				                                       AND ItensSimuladosServ.CodForn_SimServ = Transporte.CodForn_trans
				                                       AND ItensSimuladosServ.NumSimu_SimServ = Simulacoes.Numero_Sml
			                                       )
	                                       ) AS TabTransporte ) As Transporte")

                ' Only one row filter is applied: the pending-approval SQL first, then the
                ' empty-result filter, then general quotations, then company/quotation pairs. The
                ' pending SQL is appended raw and must bring its own WHERE or join.
                If strSQLAprovacoesUsuariosPendentes.Length > 0 Then
                    .AppendLine(strSQLAprovacoesUsuariosPendentes)

                ElseIf booRetornarConsultaVazia Then
                    ' Filters on general quotation number -1, so only rows carrying that number
                    ' are returned.
                    .AppendLine(" WHERE Simulacoes.NumCotG_sml = -1 ")

                ElseIf strCotacaoGeralSelecionadas.Length > 0 Then
                    .AppendLine(" WHERE Simulacoes.NumCotG_sml IN (SELECT Item FROM Fn_SplitForTable('" & EscapaAspasSql(strCotacaoGeralSelecionadas) & "',','))")

                ElseIf strEmpresaCotacaoSelecionadas.Length > 0 Then
                    ' This filter is a join, not a WHERE, so a strFiltroInterno added after it
                    ' must start its own WHERE.
                    .AppendLine(" INNER JOIN (SELECT * ")
                    .AppendLine("              FROM fn_ListEmpObrNum('" & EscapaAspasSql(strEmpresaCotacaoSelecionadas) & "',',') )  AS empnum")
                    .AppendLine("        ON Simulacoes.Empresa_sml = empnum.Empresa AND ")
                    .AppendLine("           Simulacoes.NumCot_sml = empnum.Numero")
                End If

                ' Appended raw after the row filter. After a WHERE it needs to start with AND;
                ' after the join, or with no filter, it needs its own WHERE.
                If strFiltroInterno.Length > 0 Then
                    .AppendLine(strFiltroInterno)
                End If

                ' Mirrors the non-aggregate select list. A column added above must be added here
                ' too, or SQL Server rejects the query.
                .AppendLine(" GROUP BY Aprovada_sml, Simulacoes.Empresa_Sml, Desc_emp, Simulacoes.NumCot_sml, Simulacoes.Numero_Sml, ")
                .AppendLine("          Simulacoes.Frete_Sml, Simulacoes.ValorTot_Sml, Simulacoes.Desconto_Sml, Simulacoes.ValorTot_Sml, ")
                .AppendLine("          Simulacoes.Usr_Sml, Simulacoes.Data_Sml, SimulacoesConf.Usr_Smlc , SimulacoesConf.Data_Smlc, ")
                .AppendLine("          COALESCE(CAST(SimulacoesConf.Aprovada_Smlc AS VARCHAR), ''),  Simulacoes.NumSmlG_sml, ")
                .AppendLine("          Simulacoes.NumCotG_Sml, VlPrecoMeta.TotalMeta, Transporte.SomaDeValor_trans, COALESCE(Simulacoes.origem_sml,0) ")

            End With


            ' Wraps the grouped query so the contract number can be joined and the caller's outer
            ' filter can be applied to the grouped output columns.
            With sbSQL
                .AppendLine("SELECT Tabela.*, TabNunCont.NumContServico_temp ")
                .AppendLine(" FROM (")
                .AppendLine(sbFiltro.ToString)
                .AppendLine("      ) Tabela ")
                ' Contract numbers come from the temporary item tables. Type 1, or type 5 with a
                ' non-zero contract, uses ItensCot_temp; type 12, or type 9 with a non-zero
                ' contract, uses ItensCotServ_temp. A simulation repeats once per distinct
                ' contract found and has a null number when none is found.
                .AppendLine("  LEFT JOIN (SELECT DISTINCT Cotacao.Empresa_cot, Cotacao.Num_cot, ItensCot_temp.NumContServico_temp ")
                .AppendLine("              FROM Cotacao ")
                .AppendLine("                  INNER JOIN ItensCot_temp ")
                .AppendLine("                         ON Cotacao.Empresa_cot = ItensCot_temp.Empresa_temp AND ")
                .AppendLine("                                              Cotacao.Num_cot = ItensCot_temp.Cotacao_temp ")
                .AppendLine("            WHERE Cotacao.Tipo_cot = 1 OR (Cotacao.Tipo_cot = 5 AND COALESCE(NumContServico_temp, 0) <> 0)  ")

                .AppendLine("            UNION ")
                .AppendLine("            SELECT DISTINCT Cotacao.Empresa_cot, Cotacao.Num_cot, ItensCotServ_temp.Contrato_ServTemp AS NumContServico_temp ")
                .AppendLine("            FROM Cotacao ")
                .AppendLine("            INNER JOIN ItensCotServ_temp ON Cotacao.Empresa_cot = ItensCotServ_temp.Empresa_ServTemp ")
                .AppendLine("            AND Cotacao.Num_cot = ItensCotServ_temp.Cotacao_ServTemp ")
                .AppendLine("            WHERE Cotacao.Tipo_cot = 12 OR (Cotacao.Tipo_cot = 9 AND COALESCE(Contrato_ServTemp, 0) <> 0)")

                .AppendLine("           ) AS TabNunCont ON  TabNunCont.Empresa_cot = Tabela.Empresa_Sml ")
                .AppendLine(" AND TabNunCont.Num_cot = Tabela.NumCot_sml ")
                ' WHERE 1=1 lets strFiltroExterno always be appended as an AND clause on Tabela's
                ' columns.
                .AppendLine(" WHERE 1=1 ")
                If strFiltroExterno.Length > 0 Then
                    .AppendLine(strFiltroExterno)
                End If
                ' Sorts by general simulation, general quotation, company, quotation and
                ' simulation, in that order.
                .AppendLine(" ORDER BY Tabela.NumSmlG_sml, Tabela.NumCotG_sml, Tabela.Empresa_Sml, Tabela.NumCot_sml, Tabela.Numero_Sml ")
            End With

            ' Only the text is returned; running it is up to the caller.
            RetornaConsultaSimulacoesCotacao = sbSQL.ToString

        Catch ex As Exception
            ' Rethrows the original exception unchanged, keeping its stack trace.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal: a'b becomes a''b.
    ''' Nothing becomes an empty string. It is applied to every parameter value placed between
    ''' quotes, but not to the filter parameters.
    ''' </summary>
    Private Shared Function EscapaAspasSql(ByVal valor As String) As String
        If valor Is Nothing Then
            Return String.Empty
        End If
        Return valor.Replace("'", "''")
    End Function

End Class
