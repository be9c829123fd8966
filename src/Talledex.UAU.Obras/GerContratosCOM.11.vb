' Decides whether a planning month can be closed for one company and site by comparing, for each
' input linked to a contract, the value still linked to contracts against the pending SI totals
' that lie outside the month being closed. A count query gates the whole check, and a list of
' contract-plan links then drives a loop. For each link the loop runs a chain of aggregate queries
' through UAUObras.ConsultarInsumosPL, each built from fresh select, where and join fragments. The
' method finishes with a ResultadoExecucao whose Sucesso flag and accumulated messages tell the
' caller whether closing is blocked.
Imports Talledex.UAU.Obras.MobileIntegration
Imports Talledex.UAU.Obras.MobileIntegration.Utilitarios

Partial Public Class GerContratosCOM

#Region "Contrato de Obra"

#Region ". VerificarVincContratosMesesAbertos"

    ''' <summary>
    ''' Returns one message per blocking link, followed by a closing explanation. FrmtTOTAL is the
    ''' display and comparison format for the linked value. fecharParcial turns on the extra
    ''' deduction that uses closed inputs, and zerandoPl forces the check even when the month has no
    ''' pending SI rows for the link.
    ''' </summary>
    Public Function VerificarVincContratosMesesAbertos(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal mesFechamento As String, ByVal FrmtTOTAL As String, Optional fecharParcial As Boolean = False, Optional zerandoPl As Boolean = False) As Comp.ResultadoExecucao


        Try

            Dim resultado As New Comp.ResultadoExecucao
            ' These string buffers are reused across every query and iteration, so each step
            ' reassigns them fully before use. Mensagem in particular holds a date list in one
            ' step and the user message in another.
            Dim joins, totais, sqlinsumosPL, where, mensagem As String
            joins = "" : totais = "" : sqlinsumosPL = "" : where = "" : mensagem = ""
            Dim pendeSI As Boolean
            pendeSI = False
            Dim vSQL As New DAL.SqlClientEntity
            ' rsAgrupado is reloaded by several successive aggregates, so at any point it reflects
            ' whichever query ran last. The saldo logic after the partial-close block depends on
            ' that.
            Dim rsContratosPE, rsAgrupado, rsAgrupadoFechamento As UAUADODB.Recordset

            ' valorJaVinculado is the contract-linked balance for the current link, and
            ' saldoPendente is the SI amount accumulated to compare against it. Both are reset per
            ' link before use.
            Dim valorJaVinculado, saldoPendente As Decimal
            valorJaVinculado = 0.0
            saldoPendente = 0.0

            Dim objValidacao As New UAU.Obras.ValidacoesContrato

            ' The first count is limited to inputs whose TPagto_insM is 1, the same filter every
            ' later query repeats.
            where = " AND Tpagto_insM = 1"


            ' Counts CompIns rows for the site in mesFechamento with no input, item, service,
            ' product or contract filter. It fetches only Count(*) so the detailed checks run only
            ' when the month has such rows.
            sqlinsumosPL = UAUObras.ConsultarInsumosPL(AplicacaoMaterial.Utilitarios.ENUM_TABINSUMOPL.EnumCompIns, codigoEmpresa, Trim(codigoObra), _
                                                               "", mesFechamento, "", "", _
                                                               0, 0, " Count(*) AS Contador ", where, , , _
                                                               False, False, False, True, AplicacaoMaterial.Utilitarios.EnumJoinType.INNER, "", _
                                                               False, False, False, False, "", "")

            rsContratosPE = vSQL.LoadSqlRecordset(sqlinsumosPL.ToString)

            ' When the count is zero the loop is skipped and resultado is returned without Sucesso
            ' or any message being set here.
            If Comp.MetodosGerais.Dbl(rsContratosPE.Fields("Contador").Value) > 0 Then

                'Verifica se existem serviços vinculados na SI da obra nos contratos vigentes
                sqlinsumosPL = " SELECT DISTINCT Contrato_ContPl, Produto_ContPl, Item_ContPl, Serv_ContPl, Ins_ContPl, 2 as G1G2_ContPl " & _
                               " FROM ContratoPL " & _
                               " INNER JOIN Contratos ON ContratoPL.Empresa_ContPl = Contratos.Empresa_cont " & _
                               "                     AND ContratoPL.CodCont_ContPl = Contratos.Cod_cont " & _
                               " WHERE (Contratos.Empresa_Cont = " & codigoEmpresa & ") " & _
                               " AND (Contratos.Obra_Cont = '" & Replace(codigoObra, "'", "''") & "') " & _
                               " AND (Contratos.Controle_cont <> 2)"

                ' Lists the distinct contract, product, item, service and input combinations
                ' linked to the site's contracts whose Controle_cont is not 2. The query supplies
                ' G1G2_ContPl as the literal 2 for every row, so later G1G2 filters and branches
                ' receive 2.
                rsContratosPE = vSQL.LoadSqlRecordset(sqlinsumosPL.ToString)

                ' Each link is checked on its own, and its messages are appended to resultado, so
                ' one call can report several blocking inputs.
                While Not rsContratosPE.EOF
                    'Monta o where 
                    where = " AND Insumos.Tipo_ins <> 1 AND Insumos.G1G2_ins = " & rsContratosPE.Fields("G1G2_ContPl").Value & _
                            " AND InsumoMes.TPagto_InsM = 1"


                    ' The SiPend join matches on every key column including PlMes_si to Mes_cins.
                    ' Only composition rows with a pending SI in the same planning month survive
                    ' it.
                    joins = " INNER JOIN SiPend  " & _
                            "         ON SiPend.Empresa_si = CompIns.Empresa_cins " & _
                            "        AND SiPend.Obra_si = CompIns.Obra_cins " & _
                            "        AND SiPend.Contrato_si = CompIns.Contrato_cins " & _
                            "        AND SiPend.Prod_si = CompIns.Prod_cins " & _
                            "        AND SiPend.Item_si = CompIns.Item_cins " & _
                            "        AND SiPend.Comp_si = CompIns.Comp_cins " & _
                            "        AND SiPend.PlMes_si = CompIns.Mes_cins " & _
                            "        AND SiPend.Ins_si = CompIns.Ins_cins"

                    'Verifica se existem serviços vinculados na SI da obra nos contratos vigentes
                    sqlinsumosPL = UAUObras.ConsultarInsumosPL(AplicacaoMaterial.Utilitarios.ENUM_TABINSUMOPL.EnumCompIns, codigoEmpresa, Trim(codigoObra), _
                                                                       rsContratosPE.Fields("Ins_ContPl").Value, mesFechamento, rsContratosPE.Fields("Item_ContPl").Value, rsContratosPE.Fields("Serv_ContPl").Value, _
                                                                       rsContratosPE.Fields("Produto_ContPl").Value, rsContratosPE.Fields("Contrato_ContPl").Value, "*", where, , , _
                                                                       False, False, True, True, AplicacaoMaterial.Utilitarios.EnumJoinType.INNER, joins, _
                                                                       False, False, False, False, "", "")


                    ' This detail query uses mesFechamento and Tipo_ins <> 1. Its only role is the
                    ' existence test below, and its rows are not read.
                    rsAgrupado = vSQL.LoadSqlRecordset(sqlinsumosPL.ToString)

                    ' A link with no pending SI rows in the closing month is skipped entirely
                    ' unless zerandoPl is set. In that case the balance comparison runs
                    ' regardless.
                    If Not rsAgrupado.EOF Or zerandoPl Then


                        ' Asks BuscarTotalVinculado for the SaldoVinculado figure of this exact
                        ' contract, product, item, service and input. That figure is the value
                        ' every pending total below is measured against.
                        valorJaVinculado = CDbl(BuscarTotalVinculado(rsContratosPE.Fields("G1G2_ContPl").Value, codigoObra, rsContratosPE.Fields("Serv_ContPl").Value, rsContratosPE.Fields("Ins_ContPl").Value, rsContratosPE.Fields("Item_ContPl").Value, _
                                                              rsContratosPE.Fields("Contrato_ContPl").Value, rsContratosPE.Fields("Produto_ContPl").Value, _
                                                              0, False, EnTipoRetornoValorVincCont.SaldoVinculado, True, codigoEmpresa, , True))

                        ' The Format then Dec round trip limits the linked value to six decimals.
                        ' The pending totals get the same treatment, so comparisons are made at
                        ' equal precision.
                        valorJaVinculado = Comp.MetodosGerais.Dec(Format(valorJaVinculado, "###,###,###,###,##0.000000"))
                        'Select todos insumos do fechamento que estão vínculados à mesmo contrato de planejamento
                        'verifica se o total de valor dos insumos do fechamento é maior que o saldo vinculado à contratos
                        If rsContratosPE.Fields("G1G2_ContPl").Value = 1 Then
                            ' For G1G2 = 1 the pending amount is measured in SI quantity
                            ' (Qdade_si).
                            totais = " SUM(CASE WHEN PlMes_si <> " & Comp.MetodosGerais.FormatarDataBD(CDate(mesFechamento)) & " THEN Qdade_si ELSE 0 END) as TotalSiForaMes "
                        Else
                            ' Otherwise the pending amount is the SI price (Preco_si). In both
                            ' cases only SI rows whose planning month differs from mesFechamento
                            ' are summed.
                            totais = " SUM(CASE WHEN PlMes_si <> " & Comp.MetodosGerais.FormatarDataBD(CDate(mesFechamento)) & " THEN Preco_si ELSE 0 END) as TotalSiForaMes "
                        End If

                        'Monta o where 
                        where = " AND Tipo_ins <> 0 " & _
                                " AND G1G2_ins = " & rsContratosPE.Fields("G1G2_ContPl").Value & _
                                " AND TPagto_insM = 1"

                        ' The where clause just above switches to Tipo_ins <> 0, and that clause
                        ' stays in effect for every later query in this iteration, including the
                        ' one inside the closed-month block.
                        joins = " INNER JOIN SiPend  " & _
                                "         ON SiPend.Empresa_si = CompIns.Empresa_cins " & _
                                "        AND SiPend.Obra_si = CompIns.Obra_cins " & _
                                "        AND SiPend.Contrato_si = CompIns.Contrato_cins " & _
                                "        AND SiPend.Prod_si = CompIns.Prod_cins " & _
                                "        AND SiPend.Item_si = CompIns.Item_cins " & _
                                "        AND SiPend.Comp_si = CompIns.Comp_cins " & _
                                "        AND SiPend.PlMes_si = CompIns.Mes_cins " & _
                                "        AND SiPend.Ins_si = CompIns.Ins_cins"

                        'Verifica se existem serviços vinculados na SI da obra nos contratos vigentes

                        sqlinsumosPL = UAUObras.ConsultarInsumosPL(AplicacaoMaterial.Utilitarios.ENUM_TABINSUMOPL.EnumCompIns, codigoEmpresa, Trim(codigoObra), _
                                                        rsContratosPE.Fields("Ins_ContPl").Value, "", rsContratosPE.Fields("Item_ContPl").Value, rsContratosPE.Fields("Serv_ContPl").Value, _
                                                         rsContratosPE.Fields("Produto_ContPl").Value, rsContratosPE.Fields("Contrato_ContPl").Value, _
                                                         totais, where, , , False, False, True, True, AplicacaoMaterial.Utilitarios.EnumJoinType.INNER, joins, _
                                                         False, False, False, False, "", "")

                        ' This query passes an empty month instead of mesFechamento, so the month
                        ' restriction comes only from the CASE in totais. It yields a single
                        ' TotalSiForaMes for the link.
                        rsAgrupado = vSQL.LoadSqlRecordset(sqlinsumosPL.ToString)

                        ' Reset per link so a balance from the previous link cannot leak into this
                        ' comparison.
                        saldoPendente = 0.0

                        ' The partial-close path runs only when fecharParcial is True and the
                        ' outside-month SI total is below the linked value. Otherwise
                        ' saldoPendente stays 0 and only the plain total is added afterwards.
                        If Comp.MetodosGerais.Dec(Format(Comp.MetodosGerais.Dec(rsAgrupado.Fields("TotalSiForaMes").Value), "###,###,###,###,##0.000000")) < Comp.MetodosGerais.Dec(Format(valorJaVinculado, FrmtTOTAL)) And fecharParcial = True Then

                            ' Starts from the outside-month SI total, for example 300 against a
                            ' linked value of 500.
                            saldoPendente = Comp.MetodosGerais.Dec(Format(Comp.MetodosGerais.Dec(rsAgrupado.Fields("TotalSiForaMes").Value), "###,###,###,###,##0.000000"))

                            'Select todos insumos do fechamento que estão vínculados à mesmo contrato de planejamento
                            'verifica se o total de valor dos insumos com o mesPl diferente do fechamento é maior que o saldo disponivel em planejamento
                            totais = " SUM(CASE WHEN MesPl_sf <> " & Comp.MetodosGerais.FormatarDataBD(CDate(mesFechamento)) & " AND MesPl_if <> " & Comp.MetodosGerais.FormatarDataBD(CDate(mesFechamento)) & " AND (qtde_sf * coef_cins * Valor_if) > 0 THEN " & _
                                     "                (qtde_sf * coef_cins * Valor_if) " & _
                                     "      ELSE CASE WHEN MesPl_sf <> " & Comp.MetodosGerais.FormatarDataBD(CDate(mesFechamento)) & " AND MesPl_if <> " & Comp.MetodosGerais.FormatarDataBD(CDate(mesFechamento)) & " AND qtde_sf = 0 THEN " & _
                                     "                (qdade_pls * coef_cins * Valor_if) " & _
                                     "           ELSE CASE WHEN MesPl_if <> " & Comp.MetodosGerais.FormatarDataBD(CDate(mesFechamento)) & " AND Valor_if > 0 THEN " & _
                                     "                (qdade_pls * coef_cins * Valor_if) " & _
                                     "           ELSE " & _
                                     "                0 " & _
                                     "           END " & _
                                     "      END " & _
                                     " END) AS TotalSiForaMes"


                            ' The totais CASE prices closed services and inputs outside the month.
                            ' It uses qtde_sf * coef_cins * Valor_if when that is positive, and
                            ' falls back to the planned quantity qdade_pls when the closed service
                            ' quantity is 0 or only the input month differs. Because InsumoFechado
                            ' and ServicoFechado are LEFT JOINs, missing rows give NULL
                            ' comparisons, which fall through to 0.
                            joins = " LEFT JOIN InsumoFechado    " & _
                                     "         ON  InsumoFechado.Empresa_if = CompIns.Empresa_cins " & _
                                     "        AND InsumoFechado.Obra_if = CompIns.Obra_cins " & _
                                     "        AND InsumoFechado.Contrato_if = CompIns.Contrato_cins " & _
                                     "        AND InsumoFechado.Prod_if = CompIns.Prod_cins " & _
                                     "        AND InsumoFechado.Item_if = CompIns.Item_cins " & _
                                     "        AND InsumoFechado.Comp_if = CompIns.Comp_cins " & _
                                     "        AND InsumoFechado.MesPl_if = CompIns.Mes_cins " & _
                                     "        AND InsumoFechado.Ins_if = CompIns.Ins_cins " & _
                                     " LEFT JOIN ServicoFechado  " & _
                                     "         ON  ServicoFechado.Empresa_sf = CompIns.Empresa_cins  " & _
                                     "        AND ServicoFechado.Obra_sf = CompIns.Obra_cins  " & _
                                     "        AND ServicoFechado.Contrato_sf = CompIns.Contrato_cins  " & _
                                     "        AND ServicoFechado.Prod_sf = CompIns.Prod_cins  " & _
                                     "        AND ServicoFechado.Item_sf = CompIns.Item_cins  " & _
                                     "        AND ServicoFechado.Comp_sf = CompIns.Comp_cins  " & _
                                     "        AND ServicoFechado.MesPL_sf = CompIns.Mes_cins " & _
                                     "INNER JOIN PlanServ WITH(NOLOCK)  " & _
                                     "           ON PlanServ.Empresa_pls = CompIns.Empresa_cins " & _
                                     "          AND PlanServ.Obra_pls = CompIns.Obra_cins " & _
                                     "          AND PlanServ.Contrato_pls = CompIns.Contrato_cins " & _
                                     "          AND PlanServ.Prod_pls = CompIns.Prod_cins " & _
                                     "          AND PlanServ.Item_pls = CompIns.Item_cins " & _
                                     "          AND PlanServ.Serv_pls = CompIns.Comp_cins " & _
                                     "          AND PlanServ.Mes_pls = CompIns.Mes_cins "

                            ' Same input, item, service, product and contract filters as before,
                            ' now summing closed values through PlanServ instead of pending SI.
                            sqlinsumosPL = UAUObras.ConsultarInsumosPL(AplicacaoMaterial.Utilitarios.ENUM_TABINSUMOPL.EnumCompIns, codigoEmpresa, Trim(codigoObra), _
                                                            rsContratosPE.Fields("Ins_ContPl").Value, "", rsContratosPE.Fields("Item_ContPl").Value, rsContratosPE.Fields("Serv_ContPl").Value, _
                                                             rsContratosPE.Fields("Produto_ContPl").Value, rsContratosPE.Fields("Contrato_ContPl").Value, _
                                                             totais, where, , , False, False, True, True, AplicacaoMaterial.Utilitarios.EnumJoinType.INNER, joins, _
                                                             False, False, False, False, "", "")

                            ' rsAgrupado now holds the closed-value total, which is also what gets
                            ' added to saldoPendente after this block.
                            rsAgrupado = vSQL.LoadSqlRecordset(sqlinsumosPL.ToString)

                            'Se o total de valor dos insumos com o mesPl diferente do fechamento é maior que o saldo disponivel em planejamento
                            'verifica se o total de valor dos insumos com o mesPl igual ao fechamento é armazenado sem vinculo contratual ao planejamento
                            If Comp.MetodosGerais.Dec(Format(Comp.MetodosGerais.Dec(rsAgrupado.Fields("TotalSiForaMes").Value), "###,###,###,###,##0.000000")) < Comp.MetodosGerais.Dec(Format(valorJaVinculado, FrmtTOTAL)) Then

                                ' Collects the planning months of this input's closed rows whose
                                ' MesVo_if equals mesFechamento. The key values come from the
                                ' current link.
                                sqlinsumosPL = " SELECT MesPl_if " & _
                                               " FROM insumofechado " & _
                                               " WHERE InsumoFechado.Empresa_if = " & codigoEmpresa & _
                                               " AND InsumoFechado.Obra_if = '" & Replace(codigoObra, "'", "''") & "' AND InsumoFechado.Contrato_if = " & rsContratosPE.Fields("Contrato_ContPl").Value & _
                                               " AND InsumoFechado.Prod_if = " & rsContratosPE.Fields("Produto_ContPl").Value & _
                                               " AND InsumoFechado.Item_if = '" & rsContratosPE.Fields("Item_ContPl").Value & "'" & _
                                               " AND InsumoFechado.Comp_if = '" & rsContratosPE.Fields("Serv_ContPl").Value & "'" & _
                                               " AND InsumoFechado.MesVo_if = " & Comp.MetodosGerais.FormatarDataBD(CDate(mesFechamento)) & _
                                               " AND InsumoFechado.Ins_if = '" & rsContratosPE.Fields("Ins_ContPl").Value & "'"

                                rsAgrupadoFechamento = vSQL.LoadSqlRecordset(sqlinsumosPL.ToString)


                                ' Mensagem is borrowed here as a comma-separated list of formatted
                                ' dates. It is overwritten with an assignment before any user
                                ' message is built.
                                mensagem = ""
                                While Not rsAgrupadoFechamento.EOF
                                    ' Each date is formatted with the same FormatarDataBD used
                                    ' elsewhere in these queries, so the list can go straight into
                                    ' the IN clause. The first entry gets no leading comma.
                                    mensagem &= IIf(mensagem = "", Comp.MetodosGerais.FormatarDataBD(CDate(rsAgrupadoFechamento.Fields("MesPl_if").Value)), ", " & Comp.MetodosGerais.FormatarDataBD(CDate(rsAgrupadoFechamento.Fields("MesPl_if").Value)))
                                    rsAgrupadoFechamento.MoveNext()
                                End While

                                ' With no closed rows for this closing month there is no list, and
                                ' saldoPendente keeps the outside-month SI total.
                                If Not String.IsNullOrEmpty(mensagem) Then

                                    ' Sums the SI price only for planning months that already have
                                    ' closed rows voted in this closing month.
                                    totais = " SUM(CASE WHEN PlMes_si IN (" & mensagem & ") THEN Preco_si ELSE 0 END) as TotalSiForaMes"

                                    joins = " INNER JOIN SiPend  " & _
                                        "         ON SiPend.Empresa_si = CompIns.Empresa_cins " & _
                                        "        AND SiPend.Obra_si = CompIns.Obra_cins " & _
                                        "        AND SiPend.Contrato_si = CompIns.Contrato_cins " & _
                                        "        AND SiPend.Prod_si = CompIns.Prod_cins " & _
                                        "        AND SiPend.Item_si = CompIns.Item_cins " & _
                                        "        AND SiPend.Comp_si = CompIns.Comp_cins " & _
                                        "        AND SiPend.PlMes_si = CompIns.Mes_cins " & _
                                        "        AND SiPend.Ins_si = CompIns.Ins_cins"

                                    'Verifica se existem serviços vinculados na SI da obra nos contratos vigentes
                                    sqlinsumosPL = UAUObras.ConsultarInsumosPL(AplicacaoMaterial.Utilitarios.ENUM_TABINSUMOPL.EnumCompIns, codigoEmpresa, Trim(codigoObra), _
                                                                       rsContratosPE.Fields("Ins_ContPl").Value, , rsContratosPE.Fields("Item_ContPl").Value, rsContratosPE.Fields("Serv_ContPl").Value, _
                                                                       rsContratosPE.Fields("Produto_ContPl").Value, rsContratosPE.Fields("Contrato_ContPl").Value, totais, where, , , _
                                                                       False, False, True, True, AplicacaoMaterial.Utilitarios.EnumJoinType.INNER, joins, _
                                                                       False, False, False, False, "", "")

                                    ' The month argument is omitted here, so the months are
                                    ' restricted only by the IN list in totais.
                                    rsAgrupadoFechamento = vSQL.LoadSqlRecordset(sqlinsumosPL.ToString)
                                    ' Subtracts the SI already tied to those closed months. For
                                    ' example 300 - 100 leaves 200, and the closed total of 200
                                    ' added below gives 400. That is still under 500, so the link
                                    ' blocks.
                                    saldoPendente -= Comp.MetodosGerais.Dec(Format(Comp.MetodosGerais.Dec(rsAgrupadoFechamento.Fields("TotalSiForaMes").Value), "###,###,###,###,##0.000000"))

                                End If

                            Else
                                ' When closed values already reach the linked value, saldoPendente
                                ' restarts at 0. The closed total added next (for example 600)
                                ' then exceeds 500 and the link passes.
                                saldoPendente = 0.0
                            End If

                        End If


                        ' Adds TotalSiForaMes from whichever aggregate loaded rsAgrupado last: the
                        ' pending SI total on the normal path, or the closed-value total on the
                        ' partial path. With no row, the balance is treated as 0.
                        If Not rsAgrupado.EOF Then
                            saldoPendente += Comp.MetodosGerais.Dec(Format(Comp.MetodosGerais.Dec(rsAgrupado.Fields("TotalSiForaMes").Value), "###,###,###,###,##0.000000"))
                        Else
                            saldoPendente = 0.0
                        End If


                        pendeSI = False
                        ' The link blocks when the accumulated balance is below the linked value
                        ' in FrmtTOTAL format. For example, with fecharParcial False, 300 pending
                        ' against 500 linked sets pendeSI.
                        If Comp.MetodosGerais.Dec(Format(saldoPendente, "")) < Comp.MetodosGerais.Dec(Format(valorJaVinculado, FrmtTOTAL)) Then
                            pendeSI = True
                        End If

                        If pendeSI Then
                            ' The assignment, not an append, discards the date list the variable
                            ' may still hold from the partial-close step.
                            mensagem = "Existe(m) insumo(s) em contrato(s), que está(ão) vinculado(s) à SI ." & vbCrLf & vbCrLf

                            ' Each description comes from
                            ' ValidacoesContrato.RetornaDescricaoDadosPlanejamento with the enum
                            ' for the entity and the keys it needs. The input lookup passes zeros
                            ' for contract and product.
                            mensagem &= "Insumo Vinculado: " & rsContratosPE.Fields("Ins_ContPl").Value & " - " & objValidacao.RetornaDescricaoDadosPlanejamento(ENUM_TABINSUMOPL.CompIns, codigoEmpresa, codigoObra, 0, 0, , , rsContratosPE.Fields("Ins_ContPl").Value) & vbCrLf
                            mensagem &= "Serviço: " & rsContratosPE.Fields("Serv_ContPl").Value & " - " & objValidacao.RetornaDescricaoDadosPlanejamento(ENUM_TABINSUMOPL.CompServ, codigoEmpresa, codigoObra, rsContratosPE.Fields("Contrato_ContPl").Value, rsContratosPE.Fields("Produto_ContPl").Value, rsContratosPE.Fields("Item_ContPl").Value, rsContratosPE.Fields("Serv_ContPl").Value) & vbCrLf
                            mensagem &= "Item: " & rsContratosPE.Fields("Item_ContPl").Value & vbCrLf
                            mensagem &= "Contrato: " & rsContratosPE.Fields("Contrato_ContPl").Value & " - " & objValidacao.RetornaDescricaoDadosPlanejamento(ENUM_TABINSUMOPL.TipoCont, codigoEmpresa, codigoObra, rsContratosPE.Fields("Contrato_ContPl").Value, rsContratosPE.Fields("Produto_ContPl").Value) & vbCrLf
                            mensagem &= "Produto: " & rsContratosPE.Fields("Produto_ContPl").Value & " - " & objValidacao.RetornaDescricaoDadosPlanejamento(ENUM_TABINSUMOPL.TipoProdu, codigoEmpresa, codigoObra, rsContratosPE.Fields("Contrato_ContPl").Value, rsContratosPE.Fields("Produto_ContPl").Value) & vbCrLf & vbCrLf


                            ' Both amounts are shown in FrmtTOTAL so the user sees the same
                            ' figures that were compared.
                            mensagem &= "Saldo de SI Pendente: " & Format(saldoPendente, FrmtTOTAL) & vbCrLf
                            mensagem &= "Valor não aprovado vinculado em contratos: " & Format(valorJaVinculado, FrmtTOTAL) & vbCrLf & vbCrLf
                            ' AddMensagem accumulates the text. The emptiness check after the loop
                            ' relies on this to decide the outcome.
                            resultado.AddMensagem(mensagem)

                        End If

                    End If
                    ' Advancing here is required even when the link was skipped by the existence
                    ' test, or the loop would never end.
                    rsContratosPE.MoveNext()
                End While

                ' Releases the two outer recordsets once all links are processed.
                SharedEnvironment.DisposeRecordset(rsAgrupado)
                SharedEnvironment.DisposeRecordset(rsContratosPE)
                ' Any appended link message makes the close fail, and the general explanation is
                ' appended after the per-link details.
                If Not String.IsNullOrEmpty(resultado.Mensagem) Then
                    resultado.Sucesso = False
                    mensagem = "Não será possível realizar o fechamento deste mês enquanto existir saldo contratual vinculado ao planejamento,"
                    mensagem &= " sendo necessário encerrar o contrato ou planejar vínculo no próximo mês"

                    resultado.Mensagem &= mensagem
                Else
                    ' No link produced a message, so the month may be closed.
                    resultado.Sucesso = True
                End If

            End If

            ' Reached both after the loop and when the initial count was zero.
            Return resultado
        Catch ex As Exception
            ' Rethrows the caught exception unchanged, so callers see the original error and
            ' stack.
            Throw
        End Try

    End Function


#End Region


#End Region

End Class
